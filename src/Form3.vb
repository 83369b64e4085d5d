''' <summary>
''' Lets the user view and change recorder settings kept as one fixed-position line of digits in a
''' settings file at the root of the current drive. On load the form picks the first of four
''' candidate files that exists. It reads which option groups are supported and which values are
''' current, then hides or disables frames and options and checks the matching radio buttons; any
''' unexpected digit shows an error and ends the program. Button1 repeats the file choice and
''' rebuilds the digits from the checked options. It writes them with the current time to
''' date_time.cfg, writes header, digits and tail into the matching .bak file, deletes the .ini it
''' came from and ends the program, while Timer1 keeps a clock label current.
''' </summary>
Public Class Form3
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim FileName_norleto As String
        Dim FileName_norleto_bak As String
        Dim FileName_system As String
        Dim FileName_system_bak As String
        Dim RetFileName As String = ""
        FileName_norleto = "\norleto_setting.ini"
        FileName_norleto_bak = "\norleto_setting.bak"
        FileName_system = "\system_setting.ini"
        FileName_system_bak = "\system_setting.bak"
        Form2.Close()
        ToolTip1.SetToolTip(Option1, "Linear PCM high quality recording")
        ToolTip1.SetToolTip(Option2, "Ultra high quality recording")
        ToolTip1.SetToolTip(Option3, "high quality recording")
        ToolTip1.SetToolTip(Option4, "Long time recording")
        ToolTip1.SetToolTip(Option5, "Very long time recording")
        ToolTip1.SetToolTip(Option7, "Response to very low sound")
        ToolTip1.SetToolTip(Option8, "Response to low sound")
        ToolTip1.SetToolTip(Option9, "Normal setting")
        ToolTip1.SetToolTip(Option10, "Response to loud sound")
        ToolTip1.SetToolTip(Option11, "Response to very loud sound")
        ToolTip1.SetToolTip(Option12, "Microphone high sensitivity")
        ToolTip1.SetToolTip(Option13, "Microphone normal sensitivity")
        ToolTip1.SetToolTip(Option14, "Microphone low sensitivity")
        ToolTip1.SetToolTip(Option15, "Low frequency noise decrease : On")
        ToolTip1.SetToolTip(Option16, "Low frequency noise decrease : Off")
        ToolTip1.SetToolTip(Option34, "Turning off sound detection")
        ToolTip1.SetToolTip(Option35, "Turning on sound detection")
        ToolTip1.SetToolTip(Option41, "Recording LED : Off")
        ToolTip1.SetToolTip(Option42, "Recording LED : Blink with 5 seconds interval")

        ' With 100 ms between ticks, Label1's seconds lag real time by at most a tenth of a second
        ' while the timer runs.
        Timer1.Interval = 100
        ' Files are tried in this order: norleto_setting.ini, its .bak, system_setting.ini, its
        ' .bak. Paths starting with "\" resolve against the root of the current drive. vbHidden
        ' lets Dir find the hidden files.
        If Dir(FileName_norleto, vbHidden) = "" Then
            If Dir(FileName_norleto_bak, vbHidden) = "" Then
                If Dir(FileName_system, vbHidden) = "" Then
                    If Dir(FileName_system_bak, vbHidden) = "" Then
                    Else
                        RetFileName = FileName_system_bak
                    End If
                Else
                    RetFileName = FileName_system
                End If
            Else
                RetFileName = FileName_norleto_bak
            End If
        Else
            RetFileName = FileName_norleto
        End If

        ' If none of the four files exists, RetFileName is still "" here and FileOpen is handed an
        ' empty path.
        FileOpen(1, RetFileName, OpenMode.Input)
        Dim strLine, strVersion As String
        ' Only the first line is read; every setting is taken from a fixed character position in
        ' it.
        strLine = LineInput(1)
        Dim useMode, useVosLevel, useMic, useLowCut, useVos, useRecLed As String
        Dim curMode, curVosLevel, curMic, curLowCut, curVos, curRecLed As String

        ' Mid is 1-based: positions 3-6, 10 and 15 say what the device supports, and positions
        ' 18-21, 25 and 30 hold the current values, each exactly 15 places after its support flag
        ' (3 to 18, 10 to 25, 15 to 30). Characters 33-47 are shown as the version text, and a
        ' shorter line just yields fewer characters.
        strVersion = Mid(strLine, 33, 15)
        useMode = Mid(strLine, 3, 1)
        useVosLevel = Mid(strLine, 4, 1)
        useMic = Mid(strLine, 5, 1)
        useLowCut = Mid(strLine, 6, 1)
        useVos = Mid(strLine, 10, 1)
        useRecLed = Mid(strLine, 15, 1)
        curMode = Mid(strLine, 18, 1)
        curVosLevel = Mid(strLine, 19, 1)
        curMic = Mid(strLine, 20, 1)
        curLowCut = Mid(strLine, 21, 1)
        curVos = Mid(strLine, 25, 1)
        curRecLed = Mid(strLine, 30, 1)

        FileClose(1)

        TextBox1.Text = strVersion

        ' Each one-character string is compared with integer cases, so it is converted to a number
        ' first. A digit with no case goes to Case Else, whose End stops the whole application at
        ' once; for example useMode "3" disables the long and very long recording options.
        Select Case useMode
            Case 0
                Frame1.Visible = False
            Case 1
            ' Value 1 leaves all five recording modes available.
            Case 2
                Option5.Enabled = False
            Case 3
                Option4.Enabled = False
                Option5.Enabled = False
            Case 4
                Option3.Enabled = False
                Option4.Enabled = False
                Option5.Enabled = False
            Case 5
                Option1.Enabled = False
            Case 6
                Option1.Enabled = False
                Option5.Enabled = False
            Case 7
                Option1.Enabled = False
                Option4.Enabled = False
                Option5.Enabled = False
            Case 8
                Option2.Enabled = False
                Option4.Enabled = False
                Option5.Enabled = False
            Case 9
                Option2.Enabled = False
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' For the on/off groups, 0 hides the frame and 1 leaves it as designed.
        Select Case useVos
            Case 0
                Frame8.Visible = False
            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case useVosLevel
            Case 0
                Frame2.Visible = False
            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case useMic
            Case 0
                Frame3.Visible = False
            Case 1
            ' Values 2 and 3 each disable one microphone sensitivity; value 1 keeps all three.
            Case 2
                Option14.Enabled = False
            Case 3
                Option13.Enabled = False
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case useLowCut
            Case 0
                Frame4.Visible = False
            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Frame11 is only disabled here, not hidden, so Button1 still sees it as visible and
        ' writes back whichever LED option this load checked.
        Select Case useRecLed
            Case 0
                Option41.Enabled = False
                Option42.Enabled = False
                Frame11.Enabled = False
                Frame1.Width = 280
            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' The stored current value is checked even if that option was disabled above; useMode 3
        ' with curMode 4 leaves the disabled Option5 checked and it is saved unchanged.
        Select Case curMode
            Case 0
                Option1.Checked = True
            Case 1
                Option2.Checked = True
            Case 2
                Option3.Checked = True
            Case 3
                Option4.Checked = True
            Case 4
                Option5.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case curVos
            Case 0
                Option34.Checked = True
            Case 1
                Option35.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case curVosLevel
            Case 0
                Option7.Checked = True
            Case 1
                Option8.Checked = True
            Case 2
                Option9.Checked = True
            Case 3
                Option10.Checked = True
            Case 4
                Option11.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case curMic
            Case 0
                Option12.Checked = True
            Case 1
                Option13.Checked = True
            Case 2
                Option14.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        Select Case curLowCut
            Case 0
                Option15.Checked = True
            Case 1
                Option16.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case curRecLed
            Case 0
                Option41.Checked = True
            Case 1
                Option42.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select



    End Sub
    ''' <summary>
    ''' Works out the source file again so the new settings go back to the same family (norleto or
    ''' system) that Load read.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim FileName_norleto As String
        Dim FileName_norleto_bak As String
        Dim FileName_system As String
        Dim FileName_system_bak As String
        Dim RetFileName As String = ""
        FileName_norleto = "\norleto_setting.ini"
        FileName_norleto_bak = "\norleto_setting.bak"
        FileName_system = "\system_setting.ini"
        FileName_system_bak = "\system_setting.bak"
        If Dir(FileName_norleto, vbHidden) = "" Then
            If Dir(FileName_norleto_bak, vbHidden) = "" Then
                If Dir(FileName_system, vbHidden) = "" Then
                    If Dir(FileName_system_bak, vbHidden) = "" Then
                    Else
                        RetFileName = FileName_system_bak
                    End If
                Else
                    RetFileName = FileName_system
                End If
            Else
                RetFileName = FileName_norleto_bak
            End If
        Else
            RetFileName = FileName_norleto
        End If

        FileOpen(1, RetFileName, OpenMode.Input)
        Dim strLine, strHead, strTail As String
        strLine = LineInput(1)
        ' Characters 1-17 (support flags and anything before them) and 32-47 (including the
        ' version text) are kept verbatim. Only positions 18-31 are replaced by the new
        ' 14-character settings string, so the rewritten line keeps its original layout.
        strHead = Mid(strLine, 1, 17)
        strTail = Mid(strLine, 32, 16)
        FileClose(1)

        Dim curMode, curVosLevel, curMic, curLowCut, notSet1, notSet2, notSet3, curVos, notSet4, notSet5, notSet6, notSet7, notSet8, settings, curRecLed As String
        Dim bytHandle As Integer
        Dim strFileName As String

        ' A hidden frame writes "0". A visible frame with nothing checked writes "9", which Load
        ' does not accept and would answer with its error message and End.
        If Frame1.Visible = True Then
            If Option1.Checked = True Then
                curMode = "0"
            ElseIf Option2.Checked = True Then
                curMode = "1"
            ElseIf Option3.Checked = True Then
                curMode = "2"
            ElseIf Option4.Checked = True Then
                curMode = "3"
            ElseIf Option5.Checked = True Then
                curMode = "4"
            Else
                curMode = "9"
            End If
        Else
            curMode = "0"
        End If

        If Frame8.Visible = True Then
            If Option34.Checked = True Then
                curVos = "0"
            ElseIf Option35.Checked = True Then
                curVos = "1"
            Else
                curVos = "9"
            End If
        Else
            curVos = "0"
        End If

        If Frame2.Visible = True Then
            If Option7.Checked = True Then
                curVosLevel = "0"
            ElseIf Option8.Checked = True Then
                curVosLevel = "1"
            ElseIf Option9.Checked = True Then
                curVosLevel = "2"
            ElseIf Option10.Checked = True Then
                curVosLevel = "3"
            ElseIf Option11.Checked = True Then
                curVosLevel = "4"
            Else
                curVosLevel = "9"
            End If
        Else
            curVosLevel = "0"
        End If

        If Frame3.Visible = True Then
            If Option12.Checked = True Then
                curMic = "0"
            ElseIf Option13.Checked = True Then
                curMic = "1"
            ElseIf Option14.Checked = True Then
                curMic = "2"
            Else
                curMic = "9"
            End If
        Else
            curMic = "0"
        End If

        If Frame4.Visible = True Then
            If Option15.Checked = True Then
                curLowCut = "0"
            ElseIf Option16.Checked = True Then
                curLowCut = "1"
            Else
                curLowCut = "9"
            End If
        Else
            curLowCut = "0"
        End If

        If Frame11.Visible = True Then
            If Option41.Checked = True Then
                curRecLed = "0"
            ElseIf Option42.Checked = True Then
                curRecLed = "1"
            Else
                curRecLed = "9"
            End If
        Else
            curRecLed = "0"
        End If

        ' Positions 22-24, 26-29 and 31 are always written as "0", whatever the read line held
        ' there.
        notSet1 = "0"
        notSet2 = "0"
        notSet3 = "0"
        notSet4 = "0"
        notSet5 = "0"
        notSet6 = "0"
        notSet7 = "0"
        notSet8 = "0"

        ' Concatenation order matches Load's positions 18-31. For example, with Option2, Option9,
        ' Option13, Option15, Option35 and Option42 checked, this gives "12100001000010".
        settings = curMode & curVosLevel & curMic & curLowCut & notSet1 & notSet2 & notSet3 & curVos & notSet4 & notSet5 & notSet6 & notSet7 & curRecLed & notSet8

        strFileName = "\date_time.cfg"
        ' No file is open at this point, so FreeFile returns 1, the same number that FileOpen
        ' uses; every Print below goes through bytHandle and relies on that match.
        bytHandle = FreeFile()
        FileOpen(1, strFileName, OpenMode.Output)
        ' Print adds no line ending. The file gets the date and time as six space-separated
        ' fields, then "E", then the 14 setting digits.
        Print(bytHandle, Format(Now(), "yyyy MM dd HH mm ss") & "E" & settings)
        FileClose(1)

        ' When the .ini file was read, the new line goes to its .bak and the .ini is deleted, so
        ' the next Load falls through to that .bak; when a .bak was read, it is overwritten in
        ' place. The application ends after this block either way.
        Select Case RetFileName
            Case (FileName_norleto)
                ' A new .bak is created normally and then marked hidden to match the other
                ' settings files.
                If Dir(FileName_norleto_bak, vbHidden) = "" Then
                    FileOpen(1, FileName_norleto_bak, OpenMode.Output)
                    Print(bytHandle, strHead & settings & strTail)
                    FileClose(1)
                    SetAttr(FileName_norleto_bak, vbHidden)
                Else
                    ' Clearing the hidden attribute before opening for Output is needed because
                    ' Windows refuses to overwrite a hidden file in create mode; the attribute is
                    ' restored after closing.
                    SetAttr(FileName_norleto_bak, vbNormal)
                    FileOpen(1, FileName_norleto_bak, OpenMode.Output)
                    Print(bytHandle, strHead & settings & strTail)
                    FileClose(1)
                    SetAttr(FileName_norleto_bak, vbHidden)
                End If
                If Dir(FileName_norleto, vbHidden) = "" Then
                Else
                    ' Attributes are reset to normal so a hidden or read-only .ini can be removed
                    ' by Kill.
                    SetAttr(FileName_norleto, vbNormal)
                    Kill(FileName_norleto)

                End If
            Case (FileName_norleto_bak)
                SetAttr(FileName_norleto_bak, vbNormal)
                FileOpen(1, FileName_norleto_bak, OpenMode.Output)
                Print(bytHandle, strHead & settings & strTail)
                FileClose(1)
                SetAttr(FileName_norleto_bak, vbHidden)
            ' Same steps as the norleto case, applied to the system_setting pair.
            Case (FileName_system)
                If Dir(FileName_system_bak, vbHidden) = "" Then
                    FileOpen(1, FileName_system_bak, OpenMode.Output)
                    Print(bytHandle, strHead & settings & strTail)
                    FileClose(1)
                    SetAttr(FileName_system_bak, vbHidden)
                Else
                    SetAttr(FileName_system_bak, vbNormal)
                    FileOpen(1, FileName_system_bak, OpenMode.Output)
                    Print(bytHandle, strHead & settings & strTail)
                    FileClose(1)
                    SetAttr(FileName_system_bak, vbHidden)
                End If
                If Dir(FileName_system, vbHidden) = "" Then
                Else
                    SetAttr(FileName_system, vbNormal)
                    Kill(FileName_system)

                End If
            Case (FileName_system_bak)
                SetAttr(FileName_system_bak, vbNormal)
                FileOpen(1, FileName_system_bak, OpenMode.Output)
                Print(bytHandle, strHead & settings & strTail)
                FileClose(1)
                SetAttr(FileName_system_bak, vbHidden)
            ' Reached only when RetFileName is empty, and the program then ends without writing a
            ' settings file.
            Case Else
                End
        End Select

        End

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The slashes and colons in this pattern are format separators, so the label shows the
        ' date and time with the system's separators.
        Label1.Text = Format(Now(), ("yyyy/MM/dd HH:mm:ss"))
    End Sub
End Class
