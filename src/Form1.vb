Public Class Form1
    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Each path below starts with a backslash, so it resolves from the root of the current
        ' drive rather than from the program's folder. VoiceDir is handled first, before any
        ' settings file is looked at.
        Dim VoiceDir As String = "\VOICE"
        Dim norletoCfgName1 As String = "\norleto_setting.ini"
        Dim norletoCfgName2 As String = "\norleto_setting.bak"
        Dim systemCfgName1 As String = "\system_setting.ini"
        Dim systemCfgName2 As String = "\system_setting.bak"

        '   Read Timer Clock Mode1  : Last Option (norleto_setting.ini)
        If Dir(VoiceDir, vbReadOnly + vbHidden + vbSystem + vbDirectory) = "" Then
        Else
            ' The attribute mask on the Dir call adds up to 23 (read-only 1, hidden 2, system 4,
            ' directory 16), so Dir finds VOICE even when it carries any of those flags. When it
            ' is found, SetAttr with vbNormal clears the read-only, hidden and system flags, so
            ' VOICE is no longer hidden or read-only for the rest of the run.
            SetAttr(VoiceDir, vbNormal)
        End If

        ' An empty name here means no settings file was found. Each branch of the lookup below
        ' assigns at most one name, and only when its file exists.
        Dim readFileName As String = ""
        ' Lookup order is the norleto .ini, its .bak, then the system .ini and its .bak. The first
        ' one that exists is read and the others are ignored. Passing vbHidden lets hidden files
        ' count as existing.
        If Dir(norletoCfgName1, vbHidden) = "" Then
            If Dir(norletoCfgName2, vbHidden) = "" Then
                If Dir(systemCfgName1, vbHidden) = "" Then
                    If Dir(systemCfgName2, vbHidden) = "" Then
                        '''' nothing exist -> timer interval set very small...
                    Else
                        readFileName = systemCfgName2
                    End If
                Else
                    readFileName = systemCfgName1
                End If
            Else
                readFileName = norletoCfgName2
            End If
        Else
            readFileName = norletoCfgName1
        End If

        ' With no settings file, Form1 stays on screen and nothing is opened or read.
        ' Timer1.Interval becomes 100 ms, so whenever the timer runs, Timer1_Tick refreshes Label1
        ' ten times a second and the seconds never visibly lag.
        If readFileName = "" Then
            Timer1.Interval = 100
            Exit Sub
        End If
        '''' Last Label reading (3 m 4 A 0 0)
        FileOpen(1, readFileName, OpenMode.Input)          ' 변경 파일 오픈
        ' m_label picks the branch in the Select below. m_option matters only for labels 7, 8, 9
        ' and the letter labels, where it is checked against exact two-character codes.
        Dim m_label As String
        Dim aline As String = ""
        Dim m_option As String
        '''' Read First_Level from norleto_setting.ini(system_setting.ini)
        If Not EOF(1) Then aline = LineInput(1)
        ' Only the first line is used. For example, a line starting "70" gives m_label "7" and
        ' m_option "70", which opens Form16. A one-character line puts the same string in both
        ' variables, and an empty line or an empty file gives "" to both.
        m_label = Mid(aline, 1, 1)
        m_option = Mid(aline, 1, 2)
        ' File number 1 is closed before any form is shown. This leaves number 1 free again for
        ' Button1_Click, which opens the same number.
        FileClose(1)

        ' m_label is a String, but the cases for 0 to 9 are Integer literals, so those tests
        ' compare m_label as a number. The letter cases further down are String literals and
        ' compare as text.
        Select Case m_label
            ' Labels 0 and 1 both hide Form1 and show Form2. The second character is never looked
            ' at, so "0", "05" and "1x" all lead to Form2.
            Case 0
                Me.Hide()
                Form2.Show()
            ' Hiding rather than closing keeps Form1 and its Timer1 alive behind the form that
            ' replaces it.
            Case 1
                Me.Hide()
                Form2.Show()
            Case 2
                Me.Hide()
                Form10.Show()
            Case 3
                Me.Hide()
                Form11.Show()
            Case 4
                Me.Hide()
                Form12.Show()
            Case 5
                Me.Hide()
                Form13.Show()
            ' Label 6 opens Form15 whatever follows it. Labels 8, 9 and the letters also reach
            ' Form15, but only when the second character is "0".
            Case 6
                Me.Hide()
                Form15.Show()
            Case 7
                ' "71" and "72" lead to the same form, Form17, and "70" leads to Form16. A line of
                ' just "7", or "73" and above, matches no inner case.
                Select Case m_option
                    Case "70"
                        Me.Hide()
                        Form16.Show()
                    Case "71"
                        Me.Hide()
                        Form17.Show()
                    Case "72"
                        Me.Hide()
                        Form17.Show()
                    ' Each empty inner Case Else leaves Form1 visible and no other form open.
                    ' Timer1.Interval keeps whatever value it already had, because only the
                    ' no-file path sets it.
                    Case Else
                End Select
            ' Labels 8 and 9 behave alike: only the exact codes "80" and "90" hide Form1 and show
            ' Form15. Any other second character, or none at all, does nothing.
            Case 8
                Select Case m_option
                    Case "80"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case 9
                Select Case m_option
                    Case "90"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            ' From here to the end, each lowercase letter and then each uppercase letter follows
            ' one pattern. Form15 is shown only when m_option is that same letter followed by "0",
            ' as in "a0" for "a".
            Case "a"
                Select Case m_option
                    Case "a0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "b"
                Select Case m_option
                    Case "b0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "c"
                Select Case m_option
                    Case "c0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "d"
                Select Case m_option
                    Case "d0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "e"
                Select Case m_option
                    Case "e0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "f"
                Select Case m_option
                    Case "f0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "g"
                Select Case m_option
                    Case "g0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "h"
                Select Case m_option
                    Case "h0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "i"
                Select Case m_option
                    Case "i0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            ' The pattern holds for every letter: a different second character, such as "j1", or a
            ' one-letter line matches the inner Case Else and opens nothing.
            Case "j"
                Select Case m_option
                    Case "j0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "k"
                Select Case m_option
                    Case "k0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "l"
                Select Case m_option
                    Case "l0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "m"
                Select Case m_option
                    Case "m0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "n"
                Select Case m_option
                    Case "n0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "o"
                Select Case m_option
                    Case "o0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "p"
                Select Case m_option
                    Case "p0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "q"
                Select Case m_option
                    Case "q0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "r"
                Select Case m_option
                    Case "r0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "s"
                Select Case m_option
                    Case "s0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "t"
                Select Case m_option
                    Case "t0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "u"
                Select Case m_option
                    Case "u0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "v"
                Select Case m_option
                    Case "v0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "w"
                Select Case m_option
                    Case "w0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "x"
                Select Case m_option
                    Case "x0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "y"
                Select Case m_option
                    Case "y0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "z"
                Select Case m_option
                    Case "z0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            ' The uppercase letters repeat the lowercase block and send their "0" codes to Form15.
            ' The lowercase and uppercase forms of a letter are listed as separate cases, and both
            ' lead to the same form.
            Case "A"
                Select Case m_option
                    Case "A0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "B"
                Select Case m_option
                    Case "B0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "C"
                Select Case m_option
                    Case "C0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "D"
                Select Case m_option
                    Case "D0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "E"
                Select Case m_option
                    Case "E0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "F"
                Select Case m_option
                    Case "F0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "G"
                Select Case m_option
                    Case "G0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "H"
                Select Case m_option
                    Case "H0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "I"
                Select Case m_option
                    Case "I0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "J"
                Select Case m_option
                    Case "J0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "K"
                Select Case m_option
                    Case "K0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "L"
                Select Case m_option
                    Case "L0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "M"
                Select Case m_option
                    Case "M0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "N"
                Select Case m_option
                    Case "N0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "O"
                Select Case m_option
                    Case "O0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "P"
                Select Case m_option
                    Case "P0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "Q"
                Select Case m_option
                    Case "Q0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "R"
                Select Case m_option
                    Case "R0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "S"
                Select Case m_option
                    Case "S0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "T"
                Select Case m_option
                    Case "T0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "U"
                Select Case m_option
                    Case "U0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "V"
                Select Case m_option
                    Case "V0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "W"
                Select Case m_option
                    Case "W0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "X"
                Select Case m_option
                    Case "X0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "Y"
                Select Case m_option
                    Case "Y0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            Case "Z"
                Select Case m_option
                    Case "Z0"
                        Me.Hide()
                        Form15.Show()
                    Case Else
                End Select
            ' Falling through to here has the same effect as the inner Case Else branches: Form1
            ' is neither hidden nor replaced.
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Writes the current local time to a file at the drive root and then stops the whole
    ''' application. Because it uses file number 1, it depends on Form1_Load having already closed
    ''' that number.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim save_file As String
        ' The leading backslash places date_time.cfg at the root of the current drive, beside the
        ' settings files Form1_Load looks for.
        save_file = "\date_time.cfg"
        Dim save As Integer
        save = FreeFile()            '현재 열려있는 파일의 번호를 가져옴
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        FileOpen(1, save_file, OpenMode.Output)                 '파일을 연다
        ' OpenMode.Output creates the file or empties an existing one, so the file only ever holds
        ' the latest timestamp. Print adds no line ending. The text is six space-separated fields:
        ' a four-digit year, then two-digit month, day, 24-hour hour, minute and second, so a time
        ' of 9:05:07 in the evening gives "21 05 07" as its last three fields.
        Print(save, Format(Now, "yyyy MM dd HH mm ss"))         '파일에 현재 시간을 적는다
        ' Closing the file writes the timestamp out before the End statement below ends the
        ' process. End stops execution at once, without raising FormClosing or FormClosed on any
        ' open form.
        FileClose(1)                      '사용한 파일 닫기
        End
    End Sub

    ''' <summary>
    ''' Runs only while Timer1 is enabled, at its current Interval. That interval is 100 ms after
    ''' Form1_Load finds no settings file, and otherwise whatever value the timer already had.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' In this format string, "/" and ":" are the culture's date and time separators, not fixed
        ' characters. HH is a 24-hour hour, so under a culture that uses "/" and ":" the label
        ' reads like yyyy/MM/dd 21:05:07.
        Label1.Text = Format(Now, "yyyy/MM/dd HH:mm:ss")          '데이터 업데이트
    End Sub
End Class
