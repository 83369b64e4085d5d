Imports System.Diagnostics
Imports System.Globalization
Imports System.Reflection

''' <summary>
''' Runs the built timesetup.exe through its own entry point, one child process a run, since Start
''' ends the process. The parent lays a settings file at the drive root; the child finds the form
''' that opened, prints what it shows, makes the given choices as a user would, and presses Start;
''' the parent then reads \date_time.cfg and the settings files.
''' </summary>
Module TimesetupTests
    ''' <summary>
    ''' Drives the built program in a child process and checks what it shows and what it writes.
    ''' Main either runs the test list or, given "--child", hands the remaining arguments to
    ''' RunProgram. Each test lays settings files at Root, calls RunChild to relaunch this same
    ''' assembly, and compares printed lines and the files left behind. In the child, OnIdle waits
    ''' for the first visible form, prints its state, applies the choices and clicks Button1. Test
    ''' gives each body a fresh problems list, which Expect, ExpectShown and RunChild fill.
    ''' </summary>
    Const Root As String = "/"
    ReadOnly SettingsFiles As String() = {"norleto_setting.ini", "norleto_setting.bak", "system_setting.ini", "system_setting.bak"}
    ''' <summary>
    ''' Totals across every Test call; Main returns 1 when failed is above zero.
    ''' </summary>
    Dim passed, failed As Integer
    Dim problems As List(Of String)

    ''' <summary>
    ''' The same executable is both runner and child: a first argument of "--child" skips the test
    ''' list entirely.
    ''' </summary>
    Function Main(ByVal args As String()) As Integer
        If args.Length > 0 AndAlso args(0) = "--child" Then
            RunProgram(args.Skip(1).ToArray())
            Return 0
        End If

        ' Each test lays or clears its own files before running, so no test depends on files left
        ' by an earlier one.
        Test("no settings file: Form1 writes the clock line", AddressOf NoSettingsFile)
        Test("a code with no form: Form1 stays", AddressOf CodeWithNoForm)
        Test("a read-only \VOICE folder is made normal", AddressOf VoiceFolderMadeNormal)
        Test("Form15 for codes 6 and a0: round trip through the .bak", AddressOf Form15RoundTrip)
        Test("Form16 for code 70: round trip through system_setting.bak", AddressOf Form16RoundTrip)
        Test("a value out of range in Form15 and Form4: file error, nothing written", AddressOf ValueOutOfRange)
        Test("code 0: Form2 opens Form3", AddressOf Form3Code0)
        Test("code 1: Form2 opens Form4, hidden and disabled options", AddressOf Form4Code1)
        Test("codes 2 to 5 open Form10 to Form13", AddressOf Codes2To5)
        Test("code 72: Form17 shows and writes the line", AddressOf Form17Code72)
        Test("Form17: schedule On moves PCM and VOS On", AddressOf Form17ScheduleRule)
        Test("code 71: REC indicator and 12h/24h hidden", AddressOf Form17Code71)

        ' Removes whatever the last test left at Root.
        Clear()
        Console.WriteLine("{0} passed, {1} failed", passed, failed)
        Return If(failed = 0, 0, 1)
    End Function

    Sub Test(ByVal name As String, ByVal body As Action)
        ' A new list per test, so problems from one test never fail the next.
        problems = New List(Of String)
        Try
            body()
        Catch ex As Exception
            ' Any exception in the body, including a failed Find or cast, counts as one problem
            ' with its full text.
            problems.Add(ex.ToString())
        End Try
        If problems.Count = 0 Then
            passed += 1
            Console.WriteLine("ok - " & name)
        Else
            failed += 1
            Console.WriteLine("FAIL - " & name & ": " & String.Join("; ", problems))
        End If
    End Sub

    Sub Expect(ByVal what As String, ByVal expected As Object, ByVal actual As Object)
        ' The shared Equals handles Nothing on either side, so Expect(x, Nothing, Read(name))
        ' passes exactly when the file is absent.
        If Not Equals(expected, actual) Then problems.Add(String.Format("{0}: expected [{1}], got [{2}]", what, expected, actual))
    End Sub

    Sub ExpectShown(ByVal seen As String, ByVal ParamArray lines As String())
        ' RunChild has already removed CR, so splitting on LF gives whole printed lines; each
        ' expected line must equal one of them exactly, in any order, and extra lines are ignored.
        Dim shown As String() = seen.Split(New String() {vbLf}, StringSplitOptions.RemoveEmptyEntries)
        For Each line As String In lines
            If Array.IndexOf(shown, line) < 0 Then problems.Add("not shown: " & line)
        Next
    End Sub

    ' ---- the parent's side ----

    Sub Clear()
        For Each name As String In SettingsFiles.Concat({"date_time.cfg"})
            If File.Exists(Root & name) Then File.Delete(Root & name)
        Next
    End Sub

    Sub Lay(ByVal name As String, ByVal line As String)
        ' Clearing first means the named file is the only settings file the program can find.
        Clear()
        File.WriteAllText(Root & name, line & vbCrLf)
    End Sub

    ''' <summary>Runs the program once with the given choices; returns what the child printed.</summary>
    Function RunChild(ByVal ParamArray choices As String()) As String
        Dim host As String = Assembly.GetExecutingAssembly().Location
        ' Launches this same assembly under mono; each choice is wrapped in quotes so a value with
        ' spaces, such as "Combo7=  Jazz", stays one argument.
        Dim info As New ProcessStartInfo("mono", """" & host & """ --child " & String.Join(" ", choices.Select(Function(c) """" & c & """")))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        info.RedirectStandardError = True
        info.WorkingDirectory = Path.GetDirectoryName(host)
        ' MONO_IOMAP=all asks Mono to map Windows-style paths and letter case onto the Unix file
        ' system.
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using child As Process = Process.Start(info)
            ' Both pipes are read asynchronously before waiting, so a child that fills one pipe
            ' cannot stall; standard error is drained but never checked.
            Dim output = child.StandardOutput.ReadToEndAsync()
            Dim drained = child.StandardError.ReadToEndAsync()
            ' After 60 seconds the child is killed and a problem recorded; whatever output had
            ' been read is still returned.
            If Not child.WaitForExit(60000) Then
                child.Kill()
                problems.Add("the program did not end")
            End If
            Return output.Result.Replace(vbCr, "")
        End Using
    End Function

    Function Read(ByVal name As String) As String
        If File.Exists(Root & name) Then Return File.ReadAllText(Root & name)
        Return Nothing
    End Function

    ''' <summary>The settings part of date_time.cfg, after its "yyyy MM dd HH mm ss" clock.</summary>
    Function CfgSettings() As String
        Dim cfg As String = Read("date_time.cfg")
        If cfg Is Nothing Then Return "(no date_time.cfg)"
        ' A file shorter than 19 characters gives Left the whole text, which fails the parse and
        ' is reported.
        If Not Clock(Left(cfg, 19)).HasValue Then Return "(no clock): " & cfg
        ' The settings part starts at character 20, e.g. "E12101140012110" after a Form15 run.
        Return Mid(cfg, 20)
    End Function

    ''' <summary>The time in a "yyyy MM dd HH mm ss" clock line, or Nothing if it is not one.</summary>
    Function Clock(ByVal text As String) As Date?
        Dim stamp As Date
        ' The exact format rejects any trailing text, so passing a whole file succeeds only when
        ' the file holds nothing but the clock.
        If Date.TryParseExact(text, "yyyy MM dd HH mm ss", CultureInfo.InvariantCulture, DateTimeStyles.None, stamp) Then Return stamp
        Return Nothing
    End Function

    ' ---- the jobs ----

    Sub ExpectClockOnly()
        Dim before As Date = Now
        ' The clock has whole-second resolution, so before is cut to the second; a start at
        ' 10:00:00.700 becomes 10:00:00, and a stamp of 10:00:00 then passes.
        before = before.AddTicks(-(before.Ticks Mod TimeSpan.TicksPerSecond))
        Dim seen As String = RunChild()
        Dim after As Date = Now
        ExpectShown(seen, "OPEN Form1")
        Dim cfg As String = Read("date_time.cfg")
        Dim stamp As Date? = Clock(cfg)
        ' Exactly 19 characters: the clock with no settings part.
        Expect("cfg length", 19, If(cfg, "").Length)
        If stamp.HasValue Then
            If stamp < before OrElse stamp > after Then problems.Add("clock off: " & cfg)
        Else
            problems.Add("not a clock line: " & cfg)
        End If
    End Sub

    Sub NoSettingsFile()
        Clear()
        ExpectClockOnly()
        For Each name As String In SettingsFiles
            Expect(name, Nothing, Read(name))
        Next
    End Sub

    Sub CodeWithNoForm()
        ' Code "75" opens no setup form, so only the clock is written and no .bak appears.
        Lay("norleto_setting.ini", "7511111111111110_12101120012110_NR-750 V2.00   ")
        ExpectClockOnly()
        Expect("norleto_setting.bak", Nothing, Read("norleto_setting.bak"))
    End Sub

    Sub VoiceFolderMadeNormal()
        Clear()
        Dim voice As New DirectoryInfo(Root & "VOICE")
        voice.Create()
        ' The program is expected to leave the folder with only the Directory attribute.
        voice.Attributes = FileAttributes.Directory Or FileAttributes.ReadOnly
        Try
            ExpectClockOnly()
            voice.Refresh()
            Expect("VOICE attributes", FileAttributes.Directory, voice.Attributes)
        Finally
            ' Runs even on failure, so no read-only folder is left behind.
            voice.Attributes = FileAttributes.Directory
            voice.Delete()
        End Try
    End Sub

    Sub Form15RoundTrip()
        For Each code As String In {"60", "a0"}
            Lay("norleto_setting.ini", code & "11111111111110_12101120012110_NR-600 V2.00   ")
            ' Combo7 drives the seventh settings character: House is 2, Jazz is 4, so
            ' "12101120012110" becomes "12101140012110".
            Dim seen As String = RunChild("Combo7=  Jazz")
            ExpectShown(seen, "OPEN Form15", "Combo1=  XHQ", "Combo2=   0 (Normal)", "Combo3=  Normal", "Combo4=  On",
                        "Combo5=  60 second", "Combo6=  Folder", "Combo7=  House", "Combo8=  VOS Off", "Combo10=  English",
                        "Combo11=  10 minute", "Combo12=  MIC External", "Combo13=  LED On", "TextBox1=NR-600 V2.00   ")
            Expect(code & " cfg", "E12101140012110", CfgSettings())
            Expect(code & " bak", code & "11111111111110_12101140012110_NR-600 V2.00   ", Read("norleto_setting.bak"))
            ' The .ini is gone and the .bak holds the new line, so the next run must fall back to
            ' the .bak.
            Expect(code & " ini", Nothing, Read("norleto_setting.ini"))

            ' The second run reads that .bak and must still show Jazz; Combo1 set to LP turns the
            ' first character from 1 to 4.
            seen = RunChild("Combo1=  LP")
            ExpectShown(seen, "OPEN Form15", "Combo7=  Jazz")
            Expect(code & " next cfg", "E42101140012110", CfgSettings())
            Expect(code & " next bak", code & "11111111111110_42101140012110_NR-600 V2.00   ", Read("norleto_setting.bak"))
        Next
    End Sub

    Sub Form16RoundTrip()
        Lay("system_setting.ini", "7011111111111110_12101120012110_NR-700 V2.00   ")
        ' Combo6 is the sixth character: Folder is 1, All is 3, giving "12101320012110".
        Dim seen As String = RunChild("Combo6=  All")
        ExpectShown(seen, "OPEN Form16", "Combo1=  XHQ", "Combo6=  Folder", "Combo7=  House", "Combo13=  LED On")
        Expect("cfg", "E12101320012110", CfgSettings())
        Expect("bak", "7011111111111110_12101320012110_NR-700 V2.00   ", Read("system_setting.bak"))
        Expect("ini", Nothing, Read("system_setting.ini"))

        ' Combo3 set to Low turns the third character from 1 to 2, while All from the first run
        ' survives.
        seen = RunChild("Combo3=  Low")
        ExpectShown(seen, "OPEN Form16", "Combo6=  All")
        Expect("next cfg", "E12201320012110", CfgSettings())
        Expect("next bak", "7011111111111110_12201320012110_NR-700 V2.00   ", Read("system_setting.bak"))
    End Sub

    Sub ValueOutOfRange()
        ' Mode 7 in a Form15 line; VOS 8 in a Form4 line.
        For Each line As String In {"6011111111111110_72101120012110_NR-600 V2.00   ", "1011111111100010_22110008100010_NR-100 V1.00   "}
            Lay("norleto_setting.ini", line)
            ' The child prints the message box text and closes it without pressing Start.
            ExpectShown(RunChild(), "MSGBOX Norleto_setting.ini File Error")
            Expect("date_time.cfg", Nothing, Read("date_time.cfg"))
            Expect("norleto_setting.bak", Nothing, Read("norleto_setting.bak"))
        Next
    End Sub

    Sub Form3Code0()
        Lay("norleto_setting.ini", "0011110001000010_21100001000010_NR-000 V1.00   ")
        ' A .bak left from before is read after the .ini, and overwritten.
        File.WriteAllText(Root & "norleto_setting.bak", "0011110001000010_00000000000000_NR-000 V0.90   ")
        ' Clicking Option14 turns the third settings character from 1 to 2.
        Dim seen As String = RunChild("Option14")
        ExpectShown(seen, "OPEN Form3", "Option3 checked", "Option8 checked", "Option13 checked", "Option15 checked",
                    "Option35 checked", "Option42 checked", "TextBox1=NR-000 V1.00   ")
        Expect("cfg", "E21200001000010", CfgSettings())
        Expect("bak", "0011110001000010_21200001000010_NR-000 V1.00   ", Read("norleto_setting.bak"))
        Expect("ini", Nothing, Read("norleto_setting.ini"))
    End Sub

    Sub Form4Code1()
        ' Flag 7 = 0 hides the LCD group (its value 3 is written back as 0); flag 8 = 2 disables
        ' repeat All.
        Lay("norleto_setting.ini", "1011110211100010_22113000100010_NR-100 V1.00   ")
        ' Option30 sets the seventh character to 4, while the hidden LCD value in the fifth turns
        ' from 3 to 0.
        Dim seen As String = RunChild("Option30")
        ExpectShown(seen, "OPEN Form4", "Frame5 hidden", "Option25 disabled", "Option3 checked", "Option9 checked",
                    "Option13 checked", "Option16 checked", "Option22 checked", "Option26 checked", "Option34 checked",
                    "Option37 checked", "Option42 checked")
        Expect("cfg", "E22110040100010", CfgSettings())
        Expect("bak", "1011110211100010_22110040100010_NR-100 V1.00   ", Read("norleto_setting.bak"))
        Expect("ini", Nothing, Read("norleto_setting.ini"))
    End Sub

    Sub Codes2To5()
        For code As Integer = 2 To 5
            Dim line As String = code & "011111111111110_12101120012110_NR-600 V2.00   "
            Lay("norleto_setting.ini", line)
            ' The form number is the code plus 8, so code 2 opens Form10 and code 5 opens Form13.
            ExpectShown(RunChild(), "OPEN Form" & (code + 8))
            Expect(code & " cfg", "E12101120012110", CfgSettings())
            ' With no choices made, the .bak is the laid line unchanged.
            Expect(code & " bak", line, Read("norleto_setting.bak"))
        Next
    End Sub

    Sub Form17Code72()
        ' Fixed width, no underscores: 32 settings characters, then the 8-character text
        ' "NR72V1.0", then the 10-character time part "0730000000", whose first two pairs are the
        ' hour 07 and the minute 30.
        Dim line As String = "72111010010000011121000000000074NR72V1.00730000000"
        Lay("norleto_setting.ini", line)
        Dim seen As String = RunChild()
        ExpectShown(seen, "OPEN Form17", "Option2 checked", "Option9 checked", "Option16 checked", "Option18 checked",
                    "Option34 checked", "Option42 checked", "Combo1=07", "Combo2=30", "Combo3=10", "Option13 checked",
                    "Option21 checked", "TextBox1=NR72V1.0")
        ' The cfg is "E" plus settings characters 18 to 32, then " T" and the time part.
        Expect("cfg", "E121000000000074 T0730000000", CfgSettings())
        Expect("bak", line, Read("norleto_setting.bak"))

        ' A line that ends before the start time: no hour is listed, and "00" is written.
        Lay("norleto_setting.ini", Left(line, 40))
        RunChild()
        Expect("no time cfg", "E121000000000074 T0000000000", CfgSettings())
        Expect("no time bak", Left(line, 40) & "0000000000", Read("norleto_setting.bak"))
    End Sub

    Sub Form17ScheduleRule()
        ' PCM, VOS On and the schedule Off; the user turns the schedule On.
        Lay("norleto_setting.ini", "72111010010000011021000010000064NR72V1.00730000000")
        ' The schedule choice is clicked and the state printed again with the "after " prefix.
        Dim seen As String = RunChild("Option42")
        ExpectShown(seen, "Option1 checked", "Option35 checked", "after Option2 checked", "after Option1 disabled",
                    "after Option34 checked", "after Option35 disabled")
        Expect("cfg", "E121000000000074 T0730000000", CfgSettings())
        Expect("bak", "72111010010000011121000000000074NR72V1.00730000000", Read("norleto_setting.bak"))
    End Sub

    Sub Form17Code71()
        Lay("norleto_setting.ini", "71111010010000011121050000000074NR71V1.00730000000")
        Dim seen As String = RunChild()
        ' Code 71 hides two frames; their lowercase and uppercase names are matched exactly as
        ' printed.
        ExpectShown(seen, "OPEN Form17", "frame14 hidden", "Frame15 hidden")
        Expect("cfg", "E121000000000074 T0730000000", CfgSettings())
    End Sub

    ' ---- the child's side ----

    Dim choicesToMake As String()
    Dim acted As Boolean

    ''' <summary>Starts the program at its entry point, as its own process would.</summary>
    Sub RunProgram(ByVal choices As String())
        ' Kept in a field because the Idle handler's signature cannot carry the choices.
        choicesToMake = choices
        ' Loads the program into this process so its forms are reachable through
        ' Application.OpenForms.
        Dim program As Assembly = Assembly.LoadFrom(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "timesetup.exe"))
        ' Hooked before the entry point is invoked, so the handler is in place when the program's
        ' first form goes idle.
        AddHandler Application.Idle, AddressOf OnIdle
        program.EntryPoint.Invoke(Nothing, New Object() {New String() {}})
    End Sub

    Sub OnIdle(ByVal sender As Object, ByVal e As EventArgs)
        ' Only the first idle moment with a visible form is handled; every later Idle event
        ' returns here.
        If acted Then Return
        Dim shown As Form() = Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).ToArray()
        ' Idle events before any form is visible are skipped.
        If shown.Length = 0 Then Return
        acted = True
        Dim box As Form = shown.FirstOrDefault(Function(f) f.GetType().Name.Contains("MessageBox"))
        If box IsNot Nothing Then
            ' A message box is recognised by its type name, and its text is read by reflection
            ' from the private field "msgbox_text".
            Dim text = box.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(field) field.Name = "msgbox_text")
            Console.WriteLine("MSGBOX " & CStr(text.GetValue(box)))
            box.Close()
            Return
        End If
        ' ExpectShown compares whole lines, so "OPEN Form15" passes only when Form15 is the one
        ' visible form.
        Console.WriteLine("OPEN " & String.Join(" ", shown.Select(Function(f) f.GetType().Name)))
        ' The last visible form in OpenForms is taken as the one to drive.
        Dim form As Form = shown.Last()
        Show(form, "")
        For Each choice As String In choicesToMake
            ' "Name=text" sets the control's Text, splitting once so an "=" inside the value
            ' survives; a bare name is clicked as a radio button.
            Dim parts As String() = choice.Split({"="c}, 2)
            Dim control As Control = form.Controls.Find(parts(0), True)(0)
            If parts.Length = 2 Then
                control.Text = parts(1)
            Else
                CType(control, RadioButton).PerformClick()
            End If
        Next
        ' Printing again with "after " lets tests tell the state after the choices from the state
        ' before them.
        Show(form, "after ")
        ' Button1 is pressed as the user's Start.
        CType(form.Controls.Find("Button1", True)(0), Button).PerformClick()
    End Sub

    ''' <summary>Prints what the form shows: texts, checked and disabled options, hidden groups.</summary>
    Sub Show(ByVal parent As Control, ByVal prefix As String)
        For Each control As Control In parent.Controls
            ' A hidden control is reported once and its children are skipped, whereas a disabled
            ' one is reported and still searched.
            If Not control.Visible Then
                Console.WriteLine(prefix & control.Name & " hidden")
                Continue For
            End If
            If TypeOf control Is ComboBox OrElse TypeOf control Is TextBox Then Console.WriteLine(prefix & control.Name & "=" & control.Text)
            If TypeOf control Is RadioButton AndAlso CType(control, RadioButton).Checked Then Console.WriteLine(prefix & control.Name & " checked")
            If Not control.Enabled Then Console.WriteLine(prefix & control.Name & " disabled")
            Show(control, prefix)
        Next
    End Sub
End Module
