''' <summary>
''' Loads a settings record from the first of four fixed files at the drive root, shows it in a set
''' of combo boxes, and writes the edited choices back. Form16_Load reads one line. It takes chars
''' 18-31 as current values, chars 3-16 as flags that hide a control or trim its item list, and
''' chars 33-47 as a version string. Button1_Click reads the same line again, keeps its head and
''' tail, swaps in codes rebuilt from the combo texts, writes a timestamped copy and the record,
''' then ends the program. The exact item texts, leading spaces included, are the shared key between
''' loading, saving and tooltips.
''' </summary>
Public Class Form16

    Private Sub Form16_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Form1.Close()
        ' When the timer runs, this 100 ms interval makes Timer1_Tick refresh the clock label ten
        ' times a second, so the shown seconds change within a tenth of a second of the real
        ' clock.
        Timer1.Interval = 100

        Dim str As String

        Dim where As String = ""
        ' Chr(92) is a backslash, so each name is rooted at the current drive rather than the
        ' working folder, for example \norleto_setting.ini on whichever drive is current.
        Dim f_PathName0 As String = Chr(92) & "norleto_setting.ini"
        Dim f_PathName1 As String = Chr(92) & "norleto_setting.bak"
        Dim f_PathName2 As String = Chr(92) & "system_setting.ini"
        Dim f_PathName3 As String = Chr(92) & "system_setting.bak"

        ' The lookup order is norleto_setting.ini, norleto_setting.bak, system_setting.ini,
        ' system_setting.bak, and the first one that exists wins. FileAttribute.Hidden makes Dir
        ' match hidden files as well as normal ones. Button1_Click repeats this search and must
        ' keep the same order.
        If Dir(f_PathName0, FileAttribute.Hidden) = "" Then
            If Dir(f_PathName1, FileAttribute.Hidden) = "" Then
                If Dir(f_PathName2, FileAttribute.Hidden) = "" Then
                    If Dir(f_PathName3, FileAttribute.Hidden) = "" Then
                    Else
                        where = f_PathName3
                    End If
                Else
                    where = f_PathName2
                End If
            Else
                where = f_PathName1
            End If
        Else
            where = f_PathName0
        End If

        ' File number 1 is fixed here and in Button1_Click; it is closed again before any control
        ' is filled, so the two handlers never hold it open at the same time.
        FileOpen(1, where, OpenMode.Input) '파일열기

        Dim use_mode, use_vos_level, use_mic_sens, use_low_cut, use_screen, use_repeat, use_equl, use_vos, use_lock, use_lang, use_pwr_timer, use_mic_num, use_led, use_face, cur_mode, vos_level, mic_sens, low_cut, screen, repeat, equl, vos, lock, lang, pwr_timer, mic_num, led, face, version As String
        ' Only the first line of the file is read. The layout is fixed-width and 1-based: chars
        ' 3-16 are per-setting flags, 18-31 the current values, and 33-47 the version text.
        str = LineInput(1) '해당위치로부터 1줄을 읽어와서 str에 저장
        ' Mid returns a shorter or empty string when the line ends before the requested range, so
        ' a short line gives a short or blank version.
        version = Mid(str, 33, 15)
        use_mode = Mid(str, 3, 1)
        use_vos_level = Mid(str, 4, 1)
        use_mic_sens = Mid(str, 5, 1)
        use_low_cut = Mid(str, 6, 1)
        use_screen = Mid(str, 7, 1)
        use_repeat = Mid(str, 8, 1)
        use_equl = Mid(str, 9, 1)
        use_vos = Mid(str, 10, 1)
        use_lock = Mid(str, 11, 1)
        use_lang = Mid(str, 12, 1)
        use_pwr_timer = Mid(str, 13, 1)
        use_mic_num = Mid(str, 14, 1)
        use_led = Mid(str, 15, 1)
        use_face = Mid(str, 16, 1)
        ' Each value sits 15 characters after its flag, in the same order; for example the lang
        ' flag is char 12 and its value char 27, and mic_num goes from 14 to 29.
        cur_mode = Mid(str, 18, 1)
        vos_level = Mid(str, 19, 1)
        mic_sens = Mid(str, 20, 1)
        low_cut = Mid(str, 21, 1)
        screen = Mid(str, 22, 1)
        repeat = Mid(str, 23, 1)
        equl = Mid(str, 24, 1)
        vos = Mid(str, 25, 1)
        lock = Mid(str, 26, 1)
        lang = Mid(str, 27, 1)
        pwr_timer = Mid(str, 28, 1)
        mic_num = Mid(str, 29, 1)
        led = Mid(str, 30, 1)
        face = Mid(str, 31, 1)
        FileClose(1) '파일을 닫습니다

        ' The version is shown as read; Button1_Click copies chars 32-47 back unchanged, so
        ' editing this box has no effect on the saved file.
        TextBox1.Text = version

        ' Item positions must equal the digit codes: the Select Case blocks below pick Items(n)
        ' for code n, and Button1_Click maps the same texts back to digits. Adding, reordering or
        ' renaming an item, leading spaces included, needs the same change in Button1_Click and
        ' Form16_MouseMove.
        Combo10.Items.Insert(0, "  Korean")  '콤보박스에 항목추가
        Combo10.Items.Insert(1, "  English")  '콤보박스에 항목추가
        Combo10.Items.Insert(2, "  Japanese")  '콤보박스에 항목추가

        Combo1.Items.Insert(0, "  PCM")  '콤보박스에 항목추가
        Combo1.Items.Insert(1, "  XHQ")  '콤보박스에 항목추가
        Combo1.Items.Insert(2, "  HQ")  '콤보박스에 항목추가
        Combo1.Items.Insert(3, "  SP")  '콤보박스에 항목추가
        Combo1.Items.Insert(4, "  LP")  '콤보박스에 항목추가

        Combo8.Items.Insert(0, "  VOS Off")  '콤보박스에 항목추가
        Combo8.Items.Insert(1, "  VOS On")  '콤보박스에 항목추가

        Combo2.Items.Insert(0, "  +2 (Sensitivity Max)")  '콤보박스에 항목추가
        Combo2.Items.Insert(1, "  +1 (Sensitivity High)")  '콤보박스에 항목추가
        Combo2.Items.Insert(2, "   0 (Normal)")      '콤보박스에 항목추가
        Combo2.Items.Insert(3, "  -1 (Sensitivity Low)")  '콤보박스에 항목추가
        Combo2.Items.Insert(4, "  -2 (Sensitivity Min)")  '콤보박스에 항목추가

        Combo3.Items.Insert(0, "  High")  '콤보박스에 항목추가
        Combo3.Items.Insert(1, "  Normal")  '콤보박스에 항목추가
        Combo3.Items.Insert(2, "  Low")  '콤보박스에 항목추가

        Combo4.Items.Insert(0, "  On")  '콤보박스에 항목추가
        Combo4.Items.Insert(1, "  Off")  '콤보박스에 항목추가

        Combo7.Items.Insert(0, "  Default")  '콤보박스에 항목추가
        Combo7.Items.Insert(1, "  Rock")  '콤보박스에 항목추가
        Combo7.Items.Insert(2, "  House")  '콤보박스에 항목추가
        Combo7.Items.Insert(3, "  Dance")  '콤보박스에 항목추가
        Combo7.Items.Insert(4, "  Jazz")  '콤보박스에 항목추가
        Combo7.Items.Insert(5, "  Ballad")  '콤보박스에 항목추가
        Combo7.Items.Insert(6, "  R & B")  '콤보박스에 항목추가
        Combo7.Items.Insert(7, "  Classic")  '콤보박스에 항목추가

        Combo6.Items.Insert(0, "  Off")  '콤보박스에 항목추가
        Combo6.Items.Insert(1, "  1")  '콤보박스에 항목추가
        Combo6.Items.Insert(2, "  Folder")  '콤보박스에 항목추가
        Combo6.Items.Insert(3, "  All")  '콤보박스에 항목추가

        Combo5.Items.Insert(0, "  On")  '콤보박스에 항목추가
        Combo5.Items.Insert(1, "  60 second")  '콤보박스에 항목추가
        Combo5.Items.Insert(2, "  30 second")  '콤보박스에 항목추가
        Combo5.Items.Insert(3, "  10 second")  '콤보박스에 항목추가
        Combo5.Items.Insert(4, "  3 second")  '콤보박스에 항목추가

        Combo11.Items.Insert(0, "  60 minute")  '콤보박스에 항목추가
        Combo11.Items.Insert(1, "  30 minute")  '콤보박스에 항목추가
        Combo11.Items.Insert(2, "  10 minute")  '콤보박스에 항목추가
        Combo11.Items.Insert(3, "  3 minute")  '콤보박스에 항목추가
        Combo11.Items.Insert(4, "  1 minute")  '콤보박스에 항목추가

        Combo12.Items.Insert(0, "  MIC Internal")  '콤보박스에 항목추가
        Combo12.Items.Insert(1, "  MIC External")  '콤보박스에 항목추가

        Combo13.Items.Insert(0, "  LED Off")  '콤보박스에 항목추가
        Combo13.Items.Insert(1, "  LED On")  '콤보박스에 항목추가

        ' Each one-character string is matched against the numeric cases. A digit outside the
        ' listed codes shows a message and End stops the whole application, so one bad value keeps
        ' the form from opening. The message names Norleto_setting.ini even when another of the
        ' four files was read.
        Select Case lang
            Case 0
                Combo10.Text = Combo10.Items(0)
            Case 1
                Combo10.Text = Combo10.Items(1)
            Case 2
                Combo10.Text = Combo10.Items(2)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Values are selected before the use_mode block trims Combo1, so these index lookups
        ' always see the full five-item list; moving the trimming above this would shift the
        ' indices.
        Select Case cur_mode
            Case 0
                Combo1.Text = Combo1.Items(0)
            Case 1
                Combo1.Text = Combo1.Items(1)
            Case 2
                Combo1.Text = Combo1.Items(2)
            Case 3
                Combo1.Text = Combo1.Items(3)
            Case 4
                Combo1.Text = Combo1.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case vos
            Case 0
                Combo8.Text = Combo8.Items(0)
            Case 1
                Combo8.Text = Combo8.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' The saved code is the list position, not the signed level shown: code 0 is +2 (maximum)
        ' and code 4 is -2 (minimum).
        Select Case vos_level
            Case 0
                Combo2.Text = Combo2.Items(0)
            Case 1
                Combo2.Text = Combo2.Items(1)
            Case 2
                Combo2.Text = Combo2.Items(2)
            Case 3
                Combo2.Text = Combo2.Items(3)
            Case 4
                Combo2.Text = Combo2.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case mic_sens
            Case 0
                Combo3.Text = Combo3.Items(0)
            Case 1
                Combo3.Text = Combo3.Items(1)
            Case 2
                Combo3.Text = Combo3.Items(2)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case low_cut
            Case 0
                Combo4.Text = Combo4.Items(0)
            Case 1
                Combo4.Text = Combo4.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case equl
            Case 0
                Combo7.Text = Combo7.Items(0)
            Case 1
                Combo7.Text = Combo7.Items(1)
            Case 2
                Combo7.Text = Combo7.Items(2)
            Case 3
                Combo7.Text = Combo7.Items(3)
            Case 4
                Combo7.Text = Combo7.Items(4)
            Case 5
                Combo7.Text = Combo7.Items(5)
            Case 6
                Combo7.Text = Combo7.Items(6)
            Case 7
                Combo7.Text = Combo7.Items(7)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Repeat codes are not in list order: code 1 selects Items(2) "Folder" and code 2 selects
        ' Items(1) "1"; Button1_Click writes the same swapped codes back.
        Select Case repeat
            Case 0
                Combo6.Text = Combo6.Items(0)
            Case 1
                Combo6.Text = Combo6.Items(2)
            Case 2
                Combo6.Text = Combo6.Items(1)
            Case 3
                Combo6.Text = Combo6.Items(3)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Code 0 keeps the display always on, and codes 1 to 4 are decreasing times from 60 down
        ' to 3 seconds.
        Select Case screen
            Case 0
                Combo5.Text = Combo5.Items(0)
            Case 1
                Combo5.Text = Combo5.Items(1)
            Case 2
                Combo5.Text = Combo5.Items(2)
            Case 3
                Combo5.Text = Combo5.Items(3)
            Case 4
                Combo5.Text = Combo5.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Code 0 is the longest timer, 60 minutes, and code 4 the shortest, 1 minute.
        Select Case pwr_timer
            Case 0
                Combo11.Text = Combo11.Items(0)
            Case 1
                Combo11.Text = Combo11.Items(1)
            Case 2
                Combo11.Text = Combo11.Items(2)
            Case 3
                Combo11.Text = Combo11.Items(3)
            Case 4
                Combo11.Text = Combo11.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case mic_num
            Case 0
                Combo12.Text = Combo12.Items(0)
            Case 1
                Combo12.Text = Combo12.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case led
            Case 0
                Combo13.Text = Combo13.Items(0)
            Case 1
                Combo13.Text = Combo13.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' The use_ flags are applied only after every value is selected. For this flag and for
        ' use_vos, use_vos_level, use_pwr_timer, use_mic_num and use_led, 0 hides the combo and
        ' its label, 1 keeps it, and any other value ends the program without a message.
        Select Case use_lang
            Case 0
                Combo10.Visible = False
                Label14.Visible = False
            Case 1
            Case Else
                End
        End Select

        ' use_mode decides which recording modes remain. Removals go from the highest index down,
        ' so an earlier RemoveAt never shifts a later one; code 8 removes LP (4), SP (3) and then
        ' XHQ (1), leaving PCM and HQ. Code 0 empties and hides the list, and Button1_Click then
        ' writes mode 0.
        Select Case use_mode
            Case 0
                Combo1.Items.Clear()
                Combo1.Visible = False
                Label5.Visible = False
            Case 1
            Case 2
                Combo1.Items.RemoveAt(4)
            Case 3
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
            Case 4
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
                Combo1.Items.RemoveAt(2)
            Case 5
                Combo1.Items.RemoveAt(0)
            Case 6
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(0)
            Case 7
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
                Combo1.Items.RemoveAt(0)
            Case 8
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
                Combo1.Items.RemoveAt(1)
            Case 9
                Combo1.Items.RemoveAt(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case use_vos
            Case 0
                Combo8.Visible = False
                Label12.Visible = False
            Case 1
            Case Else
                End
        End Select

        Select Case use_vos_level
            Case 0
                Combo2.Visible = False
                Label6.Visible = False
            Case 1
            Case Else
                End
        End Select

        ' Code 2 drops Low (index 2) and code 3 drops Normal (index 1), each leaving two
        ' sensitivities; 0 hides the row.
        Select Case use_mic_sens
            Case 0
                Combo3.Visible = False
                Label7.Visible = False
            Case 1
            Case 2
                Combo3.Items.RemoveAt(2)
            Case 3
                Combo3.Items.RemoveAt(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Code 2 keeps Combo4 but relabels it ALC and moves the label. The same On/Off codes are
        ' saved, and Form16_MouseMove picks Combo4's tooltip wording from this label text.
        Select Case use_low_cut
            Case 0
                Combo4.Visible = False
                Label8.Visible = False
            Case 1
            Case 2
                Label8.Text = "ALC(Auto Level Contol)"
                Label8.Left = 265
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case use_equl
            Case 0
                Combo7.Visible = False
                Label11.Visible = False
            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' These indices are list positions, not file codes: 2 removes All, 3 removes Folder, 4
        ' removes both (index 3 first so index 2 is still Folder), and 5 removes the "1" item.
        Select Case use_repeat
            Case 0
                Combo6.Visible = False
                Label10.Visible = False
            Case 1
            Case 2
                Combo6.Items.RemoveAt(3)
            Case 3
                Combo6.Items.RemoveAt(2)
            Case 4
                Combo6.Items.RemoveAt(3)
                Combo6.Items.RemoveAt(2)
            Case 5
                Combo6.Items.RemoveAt(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Code 2 removes the 3 second item, the last of the five.
        Select Case use_screen
            Case 0
                Combo5.Visible = False
                Label9.Visible = False
            Case 1
            Case 2
                Combo5.Items.RemoveAt(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case use_pwr_timer
            Case 0
                Combo11.Visible = False
                Label15.Visible = False
            Case 1
            Case Else
                End
        End Select

        Select Case use_mic_num
            Case 0
                Combo12.Visible = False
                Label13.Visible = False
            Case 1
            Case Else
                End
        End Select

        Select Case use_led
            Case 0
                Combo13.Visible = False
                Label16.Visible = False
            Case 1
            Case Else
                End
        End Select


        ' When both the microphone and LED rows are hidden, Frame10 and Button1 move up and the
        ' form is shortened to close the gap; every other combination keeps the designer layout.
        If use_mic_num = 0 Then
            If use_led = 0 Then
                Frame10.Top = 367
                Button1.Top = 482
                Height = 594
            Else
            End If
        Else
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the settings record from the combo boxes and ends the application. It finds the
    ''' file by the same search as Form16_Load. A hidden control contributes 0; a visible control
    ''' whose text matches none of its items contributes 9, a code Form16_Load rejects on the next
    ''' start.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As System.EventArgs) Handles Button1.Click
        Dim str As String
        Dim where As String = ""
        Dim f_PathName0 As String = Chr(92) & "norleto_setting.ini"
        Dim f_PathName1 As String = Chr(92) & "norleto_setting.bak"
        Dim f_PathName2 As String = Chr(92) & "system_setting.ini"
        Dim f_PathName3 As String = Chr(92) & "system_setting.bak"

        If Dir(f_PathName0, FileAttribute.Hidden) = "" Then
            If Dir(f_PathName1, FileAttribute.Hidden) = "" Then
                If Dir(f_PathName2, FileAttribute.Hidden) = "" Then
                    If Dir(f_PathName3, FileAttribute.Hidden) = "" Then
                    Else
                        where = f_PathName3
                    End If
                Else
                    where = f_PathName2
                End If
            Else
                where = f_PathName1
            End If
        Else
            where = f_PathName0
        End If

        FileOpen(1, where, OpenMode.Input) '파일열기
        str = LineInput(1) '해당위치로부터 1줄을 읽어와서 str에 저장
        Dim line_head, line_tail As String
        ' Chars 1-17 and 32-47 are kept as they are. Together with the 14-character setting_data
        ' they rebuild a 47-character line in which only chars 18-31 are replaced.
        line_head = Mid(str, 1, 17)
        line_tail = Mid(str, 32, 16)
        FileClose(1) '파일을 닫습니다

        ' All are Strings; integer assignments such as lang = 0 become "0", so each holds one
        ' character and setting_data is always 14 characters long.
        Dim lang, cur_mode, face, vos, vos_level, mic_sens, low_cut, repeat, equl, screen, lock, mic_num, led, pwr_timer As String

        If Combo10.Visible Then
            If Combo10.Text = "  Korean" Then
                lang = 0
            ElseIf Combo10.Text = "  English" Then
                lang = 1
            ElseIf Combo10.Text = "  Japanese" Then
                lang = 2
            Else
                lang = 9
            End If
        Else
            lang = "0"
        End If

        ' Matching is by text, so the codes follow the full insert order in Form16_Load (PCM 0 to
        ' LP 4) whichever items use_mode removed.
        If Combo1.Visible Then
            If Combo1.Text = "  PCM" Then
                cur_mode = 0
            ElseIf Combo1.Text = "  XHQ" Then
                cur_mode = 1
            ElseIf Combo1.Text = "  HQ" Then
                cur_mode = 2
            ElseIf Combo1.Text = "  SP" Then
                cur_mode = 3
            ElseIf Combo1.Text = "  LP" Then
                cur_mode = 4
            Else
                cur_mode = 9
            End If
        Else
            cur_mode = "0"
        End If

        If Combo8.Visible Then
            If Combo8.Text = "  VOS Off" Then
                vos = "0"
            ElseIf Combo8.Text = "  VOS On" Then
                vos = "1"
            Else
                vos = "9"
            End If
        Else
            vos = "0"
        End If

        ' The saved digit is the list position; for example "   0 (Normal)", with three leading
        ' spaces, saves as 2.
        If Combo2.Visible Then
            If Combo2.Text = "  +2 (Sensitivity Max)" Then
                vos_level = "0"
            ElseIf Combo2.Text = "  +1 (Sensitivity High)" Then
                vos_level = "1"
            ElseIf Combo2.Text = "   0 (Normal)" Then
                vos_level = "2"
            ElseIf Combo2.Text = "  -1 (Sensitivity Low)" Then
                vos_level = "3"
            ElseIf Combo2.Text = "  -2 (Sensitivity Min)" Then
                vos_level = "4"
            Else
                vos_level = "9"
            End If
        Else
            vos_level = "0"
        End If

        If Combo3.Visible Then
            If Combo3.Text = "  High" Then
                mic_sens = "0"
            ElseIf Combo3.Text = "  Normal" Then
                mic_sens = "1"
            ElseIf Combo3.Text = "  Low" Then
                mic_sens = "2"
            Else
                mic_sens = "9"
            End If
        Else
            mic_sens = "0"
        End If

        ' On saves as 0 and Off as 1 whichever caption Label8 shows.
        If Combo4.Visible Then
            If Combo4.Text = "  On" Then
                low_cut = "0"
            ElseIf Combo4.Text = "  Off" Then
                low_cut = "1"
            Else
                low_cut = "9"
            End If
        Else
            low_cut = "0"
        End If

        If Combo7.Visible Then
            If Combo7.Text = "  Default" Then
                equl = "0"
            ElseIf Combo7.Text = "  Rock" Then
                equl = "1"
            ElseIf Combo7.Text = "  House" Then
                equl = "2"
            ElseIf Combo7.Text = "  Dance" Then
                equl = "3"
            ElseIf Combo7.Text = "  Jazz" Then
                equl = "4"
            ElseIf Combo7.Text = "  Ballad" Then
                equl = "5"
            ElseIf Combo7.Text = "  R & B" Then
                equl = "6"
            ElseIf Combo7.Text = "  Classic" Then
                equl = "7"
            Else
                equl = "9"
            End If
        Else
            equl = "0"
        End If

        ' Here "1" is saved as 2 and "Folder" as 1, the inverse of the swap in Form16_Load.
        If Combo6.Visible Then
            If Combo6.Text = "  Off" Then
                repeat = "0"
            ElseIf Combo6.Text = "  1" Then
                repeat = "2"
            ElseIf Combo6.Text = "  Folder" Then
                repeat = "1"
            ElseIf Combo6.Text = "  All" Then
                repeat = "3"
            Else
                repeat = "9"
            End If
        Else
            repeat = "0"
        End If

        If Combo5.Visible Then
            If Combo5.Text = "  On" Then
                screen = "0"
            ElseIf Combo5.Text = "  60 second" Then
                screen = "1"
            ElseIf Combo5.Text = "  30 second" Then
                screen = "2"
            ElseIf Combo5.Text = "  10 second" Then
                screen = "3"
            ElseIf Combo5.Text = "  3 second" Then
                screen = "4"
            Else
                screen = "9"
            End If
        Else
            screen = "0"
        End If

        If Combo11.Visible Then
            If Combo11.Text = "  60 minute" Then
                pwr_timer = "0"
            ElseIf Combo11.Text = "  30 minute" Then
                pwr_timer = "1"
            ElseIf Combo11.Text = "  10 minute" Then
                pwr_timer = "2"
            ElseIf Combo11.Text = "  3 minute" Then
                pwr_timer = "3"
            ElseIf Combo11.Text = "  1 minute" Then
                pwr_timer = "4"
            Else
                pwr_timer = "9"
            End If
        Else
            pwr_timer = "0"
        End If

        If Combo12.Visible Then
            If Combo12.Text = "  MIC Internal" Then
                mic_num = "0"
            ElseIf Combo12.Text = "  MIC External" Then
                mic_num = "1"
            Else
                mic_num = "9"
            End If
        Else
            mic_num = "0"
        End If

        If Combo13.Visible Then
            If Combo13.Text = "  LED Off" Then
                led = "0"
            ElseIf Combo13.Text = "  LED On" Then
                led = "1"
            Else
                led = "9"
            End If
        Else
            led = "0"
        End If

        ' lock and face have no control on this form, so their positions, chars 26 and 31, are
        ' written as 0 whatever the file held.
        lock = "0"
        face = "0"

        Dim cfg_path, setting_data As String
        Dim file_free As Integer

        ' The order must match positions 18-31 read by Form16_Load; for example lang is the 10th
        ' character here, so it lands at 17 + 10 = char 27 of the rebuilt line.
        setting_data = cur_mode & vos_level & mic_sens & low_cut & screen & repeat & equl & vos & lock & lang & pwr_timer & mic_num & led & face

        ' date_time.cfg at the drive root is overwritten on each save with a 19-character
        ' timestamp of space-separated fields, the letter E and then the 14 setting digits, 34
        ' characters in all.
        cfg_path = Chr(92) & "date_time.cfg"
        file_free = FreeFile()
        FileOpen(1, cfg_path, OpenMode.Output)
        Print(file_free, Format(Now, "yyyy MM dd HH mm ss") & "E" & setting_data)
        FileClose(1)

        ' Saving alternates between .ini and .bak. A loaded .ini is written to its .bak and then
        ' deleted, so the next search finds the .bak; a loaded .bak is rewritten in place. The
        ' saved file is left hidden, which is why every search passes FileAttribute.Hidden.
        Select Case where

            Case f_PathName0

                ' An existing hidden .bak is set to normal before Output mode truncates it; a new
                ' file needs no attribute change before writing.
                If Dir(f_PathName1, FileAttribute.Hidden) = "" Then
                    FileOpen(1, f_PathName1, OpenMode.Output)
                    ' line_head and line_tail come from the .ini that was read, so its flags and
                    ' version carry over into the .bak unchanged.
                    Print(file_free, line_head & setting_data & line_tail)
                    FileClose(1)
                    SetAttr(f_PathName1, vbHidden)
                Else
                    SetAttr(f_PathName1, vbNormal)
                    FileOpen(1, f_PathName1, OpenMode.Output)
                    Print(file_free, line_head & setting_data & line_tail)
                    FileClose(1)
                    SetAttr(f_PathName1, vbHidden)
                End If

                ' The .ini is deleted only after the .bak has been written and hidden; if writing
                ' throws, this step is never reached and the .ini is still found first next time.
                If Dir(f_PathName0, FileAttribute.Hidden) = "" Then
                Else
                    ' The hidden attribute is cleared first so Kill deletes the file.
                    SetAttr(f_PathName0, vbNormal)
                    Kill(f_PathName0)
                End If

            Case f_PathName1

                SetAttr(f_PathName1, vbNormal)
                FileOpen(1, f_PathName1, OpenMode.Output)
                Print(file_free, line_head & setting_data & line_tail)
                FileClose(1)
                SetAttr(f_PathName1, vbHidden)

            ' The system_setting pair follows the same .ini-to-.bak steps as the norleto pair
            ' above.
            Case f_PathName2

                If Dir(f_PathName3, FileAttribute.Hidden) = "" Then
                    FileOpen(1, f_PathName3, OpenMode.Output)
                    Print(file_free, line_head & setting_data & line_tail)
                    FileClose(1)
                    SetAttr(f_PathName3, vbHidden)
                Else
                    SetAttr(f_PathName3, vbNormal)
                    FileOpen(1, f_PathName3, OpenMode.Output)
                    Print(file_free, line_head & setting_data & line_tail)
                    FileClose(1)
                    SetAttr(f_PathName3, vbHidden)
                End If

                If Dir(f_PathName2, FileAttribute.Hidden) = "" Then
                Else
                    SetAttr(f_PathName2, vbNormal)
                    Kill(f_PathName2)
                End If

            Case f_PathName3

                SetAttr(f_PathName3, vbNormal)
                FileOpen(1, f_PathName3, OpenMode.Output)
                Print(file_free, line_head & setting_data & line_tail)
                FileClose(1)
                SetAttr(f_PathName3, vbHidden)

            ' where matched none of the four names, so the program ends without writing a settings
            ' file.
            Case Else
                End

        End Select

        End

    End Sub

    ''' <summary>
    ''' The slashes and colons are for display only; the saved timestamp in date_time.cfg uses
    ''' spaces between its fields.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Label1.Text = Format(Now, "yyyy/MM/dd HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Tooltips are rebuilt on each mouse move over the form itself, so each combo's tooltip
    ''' follows its current text. A combo whose text matches no case keeps the tooltip it had
    ''' before.
    ''' </summary>
    Private Sub Form16_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        '툴팁 설정
        If Combo10.Text = "  Korean" Then
            ToolTip1.SetToolTip(Combo10, "Korean language")
        ElseIf Combo10.Text = "  English" Then
            ToolTip1.SetToolTip(Combo10, "English language")
        ElseIf Combo10.Text = "  Japanese" Then
            ToolTip1.SetToolTip(Combo10, "Japanese language")
        End If

        If Combo1.Text = "  PCM" Then
            ToolTip1.SetToolTip(Combo1, "Linear PCM high quality recording")
        ElseIf Combo1.Text = "  XHQ" Then
            ToolTip1.SetToolTip(Combo1, "Ultra high quality recording")
        ElseIf Combo1.Text = "  HQ" Then
            ToolTip1.SetToolTip(Combo1, "high quality recording")
        ElseIf Combo1.Text = "  SP" Then
            ToolTip1.SetToolTip(Combo1, "Long time recording")
        ElseIf Combo1.Text = "  LP" Then
            ToolTip1.SetToolTip(Combo1, "Very long time recording")
        End If

        If Combo8.Text = "  VOS Off" Then
            ToolTip1.SetToolTip(Combo8, "Turning off sound detection")
        ElseIf Combo8.Text = "  VOS On" Then
            ToolTip1.SetToolTip(Combo8, "Turning on sound detection")
        End If

        If Combo2.Text = "  +2 (Sensitivity Max)" Then
            ToolTip1.SetToolTip(Combo2, "Response to very low sound")
        ElseIf Combo2.Text = "  +1 (Sensitivity High)" Then
            ToolTip1.SetToolTip(Combo2, "Response to low sound")
        ElseIf Combo2.Text = "   0 (Normal)" Then
            ToolTip1.SetToolTip(Combo2, "Basic setting")
        ElseIf Combo2.Text = "  -1 (Sensitivity Low)" Then
            ToolTip1.SetToolTip(Combo2, "Response to loud sound")
        ElseIf Combo2.Text = "  -2 (Sensitivity Min)" Then
            ToolTip1.SetToolTip(Combo2, "Response to very loud sound")
        End If

        If Combo3.Text = "  High" Then
            ToolTip1.SetToolTip(Combo3, "Microphone high sensitivity")
        ElseIf Combo3.Text = "  Normal" Then
            ToolTip1.SetToolTip(Combo3, "Microphone normal sensitivity")
        ElseIf Combo3.Text = "  Low" Then
            ToolTip1.SetToolTip(Combo3, "Microphone low sensitivity")
        End If

        ' Label8's caption decides the wording for Combo4. Form16_Load switches it to ALC for
        ' use_low_cut code 2, and any other caption leaves Combo4's tooltip unchanged.
        If Label8.Text = "Low Cut (Low Frequency Cut)" Then
            If Combo4.Text = "  On" Then
                ToolTip1.SetToolTip(Combo4, "Low frequency noise decrease : On")
            ElseIf Combo4.Text = "  Off" Then
                ToolTip1.SetToolTip(Combo4, "Low frequency noise decrease : Off")
            End If
        ElseIf Label8.Text = "ALC(Auto Level Contol)" Then
            If Combo4.Text = "  On" Then
                ToolTip1.SetToolTip(Combo4, "Microphone auto level contol : On")
            ElseIf Combo4.Text = "  Off" Then
                ToolTip1.SetToolTip(Combo4, "Microphone auto level contol : Off")
            End If
        End If

        If Combo7.Text = "  Default" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer Flat")
        ElseIf Combo7.Text = "  Rock" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer Rock")
        ElseIf Combo7.Text = "  House" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer House")
        ElseIf Combo7.Text = "  Dance" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer Dance")
        ElseIf Combo7.Text = "  Jazz" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer Jazz")
        ElseIf Combo7.Text = "  Ballad" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer Ballad")
        ElseIf Combo7.Text = "  R & B" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer R&B")
        ElseIf Combo7.Text = "  Classic" Then
            ToolTip1.SetToolTip(Combo7, "Playback Equalizer Classic")
        End If

        If Combo6.Text = "  Off" Then
            ToolTip1.SetToolTip(Combo6, "Repeat play : Off")
        ElseIf Combo6.Text = "  1" Then
            ToolTip1.SetToolTip(Combo6, "Repeat play : 1 file")
        ElseIf Combo6.Text = "  Folder" Then
            ToolTip1.SetToolTip(Combo6, "Repeat play : Folder")
        ElseIf Combo6.Text = "  All" Then
            ToolTip1.SetToolTip(Combo6, "Repeat play : All file")
        End If

        If Combo5.Text = "  On" Then
            ToolTip1.SetToolTip(Combo5, "LCD display time : Always on")
        ElseIf Combo5.Text = "  60 second" Then
            ToolTip1.SetToolTip(Combo5, "LCD display time : 60 seconds")
        ElseIf Combo5.Text = "  30 second" Then
            ToolTip1.SetToolTip(Combo5, "LCD display time : 30 seconds")
        ElseIf Combo5.Text = "  10 second" Then
            ToolTip1.SetToolTip(Combo5, "LCD display time : 10 seconds")
        ElseIf Combo5.Text = "  3 second" Then
            ToolTip1.SetToolTip(Combo5, "LCD display time : 3 seconds")
        End If

        If Combo11.Text = "  60 minute" Then
            ToolTip1.SetToolTip(Combo11, "Auto Power Off Timer : 60 minute")
        ElseIf Combo11.Text = "  30 minute" Then
            ToolTip1.SetToolTip(Combo11, "Auto Power Off Timer : 30 minute")
        ElseIf Combo11.Text = "  10 minute" Then
            ToolTip1.SetToolTip(Combo11, "Auto Power Off Timer : 10 minute")
        ElseIf Combo11.Text = "  3 minute" Then
            ToolTip1.SetToolTip(Combo11, "Auto Power Off Timer : 3 minute")
        ElseIf Combo11.Text = "  1 minute" Then
            ToolTip1.SetToolTip(Combo11, "Auto Power Off Timer : 1 minute")
        End If

        If Combo12.Text = "  MIC Internal" Then
            ToolTip1.SetToolTip(Combo12, "Internal micorphone")
        ElseIf Combo12.Text = "  MIC External" Then
            ToolTip1.SetToolTip(Combo12, "External micorphone")
        End If

        If Combo13.Text = "  LED Off" Then
            ToolTip1.SetToolTip(Combo13, "Recording LED : Off")
        ElseIf Combo13.Text = "  LED On" Then
            ToolTip1.SetToolTip(Combo13, "Recording LED : Blink with 5 seconds interval")
        End If
    End Sub

End Class
