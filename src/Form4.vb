''' <summary>
''' Lets the user view and change a recorder's settings, which are stored as single-character codes
''' on one line of a hidden settings file at the drive root. On load it finds the first settings
''' file that exists, in a fixed order of preference. It uses one part of that line to decide which
''' option groups are shown or which options are enabled. It uses another part to decide which
''' option is checked. The button handler reads the same file again, rebuilds the value part from
''' the checked options, writes a timestamped copy to date_time.cfg, saves the line back into the
''' matching .bak file and then ends the application, while a timer keeps a clock label current.
''' </summary>
Public Class Form4
    ''' <summary>
    ''' Runs all setup in a fixed order: tooltips, the file search, parsing of the line, the
    ''' availability codes and then the stored values. Any code that matches none of its cases shows
    ''' the error box and then End terminates the whole application, so one bad character in the
    ''' file stops the program before the form appears.
    ''' </summary>
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        'Buttonset Application Close
        Form2.Close()
        'ToolTip Setting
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

        ToolTip1.SetToolTip(Option17, "LCD display time : Always on")
        ToolTip1.SetToolTip(Option18, "LCD display time : 60 seconds")
        ToolTip1.SetToolTip(Option19, "LCD display time : 30 seconds")
        ToolTip1.SetToolTip(Option20, "LCD display time : 10 seconds")
        ToolTip1.SetToolTip(Option21, "LCD display time : 3 seconds")

        ToolTip1.SetToolTip(Option22, "Repeat play : Off")
        ToolTip1.SetToolTip(Option23, "Repeat play : 1 file")
        ToolTip1.SetToolTip(Option24, "Repeat play : Folder")
        ToolTip1.SetToolTip(Option25, "Repeat play : All file")

        ToolTip1.SetToolTip(Option26, "Playback Equalizer Flat")
        ToolTip1.SetToolTip(Option27, "Playback Equalizer Rock")
        ToolTip1.SetToolTip(Option28, "Playback Equalizer House")
        ToolTip1.SetToolTip(Option29, "Playback Equalizer Dance")
        ToolTip1.SetToolTip(Option30, "Playback Equalizer Jazz")
        ToolTip1.SetToolTip(Option31, "Playback Equalizer Ballad")
        ToolTip1.SetToolTip(Option32, "Playback Equalizer R&B")
        ToolTip1.SetToolTip(Option33, "Playback Equalizer Classic")

        ToolTip1.SetToolTip(Option34, "Turning off sound detection")
        ToolTip1.SetToolTip(Option35, "Turning on sound detection")

        ToolTip1.SetToolTip(Option36, "Save the recording file in A folder")
        ToolTip1.SetToolTip(Option37, "Save the recording file in B folder")
        ToolTip1.SetToolTip(Option38, "Save the recording file in C folder")
        ToolTip1.SetToolTip(Option39, "Save the recording file in D folder")

        ToolTip1.SetToolTip(Option41, "Recording LED : Off")
        ToolTip1.SetToolTip(Option42, "Recording LED : Blink with 5 seconds interval")

        'Set the timer Interval 100mS
        Timer1.Interval = 100

        'Setting file Check
        Dim strRead, strWrite, sys_strRead, sys_strWrite As String
        ' Stays empty when none of the four candidate files exists, and the FileOpen below then
        ' receives this empty name.
        Dim system_set_file_on As String = ""
        Dim strRead_check As String
        ' A path beginning with a backslash resolves against the root of the current drive, so all
        ' four names refer to files in the root folder, not the program folder.
        strRead = "\norleto_setting.ini"
        strWrite = "\norleto_setting.bak"
        sys_strRead = "\system_setting.ini"
        sys_strWrite = "\system_setting.bak"
        '파일 예외체크
        strRead_check = Dir(strRead, FileAttribute.Hidden)
        ' Dir with FileAttribute.Hidden also matches hidden files and returns "" when nothing
        ' matches, so the nested checks pick the first file that exists in this order: norleto
        ' ini, norleto bak, system ini, system bak.
        If strRead_check = "" Then
            strRead_check = Dir(strWrite, FileAttribute.Hidden)
            If strRead_check = "" Then
                strRead_check = Dir(sys_strRead, FileAttribute.Hidden)
                If strRead_check = "" Then
                    strRead_check = Dir(sys_strWrite, FileAttribute.Hidden)
                    If strRead_check = "" Then
                    Else
                        system_set_file_on = sys_strWrite
                    End If
                Else
                    system_set_file_on = sys_strRead
                End If
            Else
                system_set_file_on = strWrite
            End If
        Else
            system_set_file_on = strRead
        End If
        ' File number 1 is opened here and closed just after the first line is read; nothing else
        ' in the file is used.
        FileOpen(1, system_set_file_on, OpenMode.Input)
        Dim strLineA, Mode_on, LCD_on, repeat_on, EQ_on As String
        Dim version_text As String
        Dim VOS_level_on, Mic_level_on, lowcut_state, VOS_onoff As String
        Dim Mode_set_on, VOS_level_set_on, Mic_level_set_on, repeat_set_on, REC_Folder_on As String
        Dim lowcut_set_on, REC_LED_on, LCD_set_on As String
        Dim EQ_set_on, VOS_set_on, REC_Folder_set_on, REC_LED_set_on As String
        strLineA = LineInput(1)

        ' Mid is 1-based, so this takes characters 33 to 47; Button1 copies characters 32 onward
        ' back unchanged, which keeps this text intact when saving.
        version_text = Mid(strLineA, 33, 15)
        ' Characters 3 to 11 and 15 are availability codes, one for each option group; Button1
        ' copies them back unchanged as part of the first 17 characters.
        Mode_on = Mid(strLineA, 3, 1)
        VOS_level_on = Mid(strLineA, 4, 1)
        Mic_level_on = Mid(strLineA, 5, 1)
        lowcut_state = Mid(strLineA, 6, 1)
        LCD_on = Mid(strLineA, 7, 1)
        repeat_on = Mid(strLineA, 8, 1)
        EQ_on = Mid(strLineA, 9, 1)
        VOS_onoff = Mid(strLineA, 10, 1)
        REC_Folder_on = Mid(strLineA, 11, 1)
        REC_LED_on = Mid(strLineA, 15, 1)

        ' Characters 18 to 26 and 30 hold the currently selected values, in the same order in
        ' which Button1 concatenates strline_bak, so a value saved there lands on the position
        ' read here.
        Mode_set_on = Mid(strLineA, 18, 1)
        VOS_level_set_on = Mid(strLineA, 19, 1)
        Mic_level_set_on = Mid(strLineA, 20, 1)
        lowcut_set_on = Mid(strLineA, 21, 1)
        LCD_set_on = Mid(strLineA, 22, 1)
        repeat_set_on = Mid(strLineA, 23, 1)
        EQ_set_on = Mid(strLineA, 24, 1)
        VOS_set_on = Mid(strLineA, 25, 1)
        REC_Folder_set_on = Mid(strLineA, 26, 1)
        REC_LED_set_on = Mid(strLineA, 30, 1)

        FileClose(1)
        ' Shows the 15-character text taken from the tail of the line.
        TextBox1.Text = version_text

        '//////Mode Set//////////
        Select Case Mode_on
            ' Each code is a one-character String compared against Integer cases, so VB converts
            ' it to a number first; the character "3" matches Case 3.
            Case 0
                Frame1.Visible = False
            ' Code 1 leaves the whole group visible with every option enabled; 0 hides the group
            ' entirely.
            Case 1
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
            ' Worked example: a mode code of 7 disables Option1, Option4 and Option5, so only
            ' Option2 and Option3 remain selectable.
            Case 7 '//PCM, SP,LP
                Option1.Enabled = False
                Option4.Enabled = False
                Option5.Enabled = False
            Case 8
                Option2.Enabled = False
                Option4.Enabled = False
                Option5.Enabled = False
            Case 9
                Option2.Enabled = False
            ' Any mode code outside 0 to 9 ends up here; End closes the application at once and
            ' runs no further code in this handler.
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '//////Vos On/Off Set//////////

        Select Case VOS_onoff
            ' A VOS on/off code of 0 hides Frame8, and Button1 then writes "0" for that value
            ' because the frame is not visible.
            Case 0 'Vos Off
                Frame8.Visible = False

            Case 1 '//VOS On
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select


        '////////////VOS_level_on
        Select Case VOS_level_on
            Case 0
                Frame2.Visible = False
            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '///////////Mic_level_on
        Select Case Mic_level_on
            Case 0
                Frame3.Visible = False

            Case 1
            ' Codes 2 and 3 keep the microphone group visible but each disables one sensitivity
            ' option.
            Case 2 '//Low Level 
                Option14.Enabled = False
            Case 3 ' // Mid Level
                Option13.Enabled = False
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '////////////////Low Cut
        Select Case lowcut_state
            Case 0
                Frame4.Visible = False

            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '///////////////LCD_ON
        Select Case LCD_on
            Case 0
                Frame5.Visible = False

            Case 1
            ' Code 2 removes only the 3-second LCD choice and leaves the other four enabled.
            Case 2 ' 3s
                Option21.Enabled = False
            Case Else

                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '////////////////////////repeat_on
        Select Case repeat_on
            Case 0
                Frame6.Visible = False

            Case 1
            Case 2
                Option25.Enabled = False
            Case 3 'folder
                Option24.Enabled = False
            ' Code 4 disables both the Folder and All file repeat choices, so only Off and 1 file
            ' remain.
            Case 4 ' 폴더 파일 선택 금지
                Option24.Enabled = False
                Option25.Enabled = False
            Case 5 ' 1프로 선택 금지
                Option23.Enabled = False

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '////////////////////////////EQ_on
        Select Case EQ_on
            Case 0
                Frame7.Visible = False

            Case 1
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '///////////////////////REC_Folder_on
        Select Case REC_Folder_on
            Case 0
                Frame9.Visible = False

            Case 1
            ' Code 2 leaves only folders A and B selectable.
            Case 2
                Option38.Enabled = False
                Option39.Enabled = False
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '///////////////////////REC LED

        Select Case REC_LED_on
            ' Unlike the other groups, code 0 disables Frame11 instead of hiding it and narrows
            ' Frame1 to 280. The LED options therefore stay visible, and Button1's Visible test
            ' still reads them.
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

        '//////// Mode Check
        Select Case Mode_set_on
            ' The value section starts here and runs after the availability section. A stored
            ' value whose option was disabled above is still checked, but a hidden frame's options
            ' get checked without being seen.
            Case 0
                ' Mode value 0 to 4 maps in order to Option1 to Option5, matching the order
                ' Button1 uses when encoding.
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

        '/////////VOS On/Off
        Select Case VOS_set_on
            ' Value 0 checks the Off button, Option34, and 1 checks the On button, Option35.
            Case 0
                Option34.Checked = True
            Case 1
                Option35.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '/////////VOS Level


        Select Case VOS_level_set_on
            ' Sensitivity values 0 to 4 map to Option7 through Option11, from very low sound to
            ' very loud sound.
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
        '//////////////Mic Level
        Select Case Mic_level_set_on

            ' Mic values 0 to 2 map to high, normal and low sensitivity.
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

        '/////////////////Low Cut
        Select Case lowcut_set_on
            ' For low cut, 0 means On (Option15) and 1 means Off (Option16), the reverse of the
            ' on/off order used for VOS.
            Case 0
                Option15.Checked = True
            Case 1
                Option16.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        '/////////////////LCD
        Select Case LCD_set_on
            ' LCD values 0 to 4 map to Always on, 60, 30, 10 and 3 seconds.
            Case 0
                Option17.Checked = True
            Case 1
                Option18.Checked = True
            Case 2
                Option19.Checked = True
            Case 3
                Option20.Checked = True
            Case 4
                Option21.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '//////////////////Repeat
        Select Case repeat_set_on
            ' Repeat values 0 to 3 map to Off, 1 file, Folder and All file.
            Case 0
                Option22.Checked = True
            Case 1
                Option23.Checked = True
            Case 2
                Option24.Checked = True
            Case 3
                Option25.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select


        '///////////////////////////////////////////////////////////////EQ

        Select Case EQ_set_on
            ' EQ values 0 to 7 cover the eight presets from Flat to Classic, in tooltip order.
            Case 0
                Option26.Checked = True
            Case 1
                Option27.Checked = True
            Case 2
                Option28.Checked = True
            Case 3
                Option29.Checked = True
            Case 4
                Option30.Checked = True
            Case 5
                Option31.Checked = True
            Case 6
                Option32.Checked = True
            Case 7
                Option33.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End

        End Select

        '////////////////Folder
        Select Case REC_Folder_set_on
            ' Folder values 0 to 3 map to folders A to D.
            Case 0
                Option36.Checked = True
            Case 1
                Option37.Checked = True
            Case 2
                Option38.Checked = True
            Case 3
                Option39.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End

        End Select
        '/////////////////////REC LED
        Select Case REC_LED_set_on
            ' LED value 0 is Off and 1 is blink every 5 seconds.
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
    ''' Saves the form's choices, then ends the application. It re-runs the same file search as Load
    ''' to learn which file is active. It re-reads that file's line so that everything other than
    ''' positions 18 to 31 can be carried over unchanged, and it encodes the checked options into
    ''' those 14 characters.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'Setting file Check
        Dim strRead, strWrite, sys_strRead, sys_strWrite, system_set_file_on As String
        Dim strRead_check As String
        system_set_file_on = ""
        strRead = "\norleto_setting.ini"
        strWrite = "\norleto_setting.bak"
        sys_strRead = "\system_setting.ini"
        sys_strWrite = "\system_setting.bak"
        '파일 예외체크
        strRead_check = Dir(strRead, FileAttribute.Hidden)
        ' Uses the same preference order as Load, so both handlers agree on which file is active
        ' as long as nothing changes the files in between.
        If strRead_check = "" Then
            strRead_check = Dir(strWrite, FileAttribute.Hidden)
            If strRead_check = "" Then
                strRead_check = Dir(sys_strRead, FileAttribute.Hidden)
                If strRead_check = "" Then
                    strRead_check = Dir(sys_strWrite, FileAttribute.Hidden)
                    If strRead_check = "" Then
                    Else
                        system_set_file_on = sys_strWrite
                    End If
                Else
                    system_set_file_on = sys_strRead
                End If
            Else
                system_set_file_on = strWrite
            End If
        Else
            system_set_file_on = strRead

        End If
        FileOpen(1, system_set_file_on, OpenMode.Input)
        Dim strWriteB As String
        Dim intB As Integer
        Dim strLineA, Mode_on, LCD_on, repeat_on, EQ_on As String
        Dim line_head, red_bluetooth_on, VOS_level_on, Mic_level_on, lowcut_state, VOS_onoff As String
        Dim REC_Folder_on, strline_bak, line_tail As String
        Dim Not_set_on, Not_set2_on, REC_LED_on, Not_set4_on As String

        strLineA = LineInput(1)
        ' line_head keeps characters 1 to 17, including the availability codes; line_tail keeps
        ' characters 32 to 47, including the 15-character text shown on load. Together with the 14
        ' new characters, the rebuilt line keeps the same positions.
        line_head = Mid(strLineA, 1, 17)
        line_tail = Mid(strLineA, 32, 16)

        FileClose(1)

        ' Each group follows one pattern: if its frame is visible, the checked option's index
        ' becomes the digit, and if it is hidden, "0" is written whatever is checked.
        If Frame1.Visible = True Then
            If Option1.Checked = True Then
                Mode_on = "0"
            ElseIf Option2.Checked = True Then
                Mode_on = "1"
            ElseIf Option3.Checked = True Then
                Mode_on = "2"
            ElseIf Option4.Checked = True Then
                Mode_on = "3"
            ElseIf Option5.Checked = True Then
                Mode_on = "4"
            Else
                ' "9" is written only when the frame is visible but none of its options is
                ' checked. Load has no case for 9, so reading it back ends with the error box.
                Mode_on = "9"
            End If
        Else
            Mode_on = "0"
        End If
        '//////////////////////////////////////////

        If Frame8.Visible = True Then
            If Option34.Checked = True Then
                VOS_onoff = "0"
            ElseIf Option35.Checked = True Then
                VOS_onoff = "1"
            Else
                VOS_onoff = "9"
            End If
        Else
            VOS_onoff = "0"
        End If
        '/////////////////////////////////////////
        If Frame2.Visible = True Then
            If Option7.Checked = True Then
                VOS_level_on = "0"
            ElseIf Option8.Checked = True Then
                VOS_level_on = "1"

            ElseIf Option9.Checked = True Then
                VOS_level_on = "2"

            ElseIf Option10.Checked = True Then
                VOS_level_on = "3"

            ElseIf Option11.Checked = True Then
                VOS_level_on = "4"
            Else
                VOS_level_on = "9"
            End If
        Else
            VOS_level_on = "0"
        End If
        '/////////////////////////////////////////
        If Frame3.Visible = True Then
            If Option12.Checked = True Then
                Mic_level_on = "0"
            ElseIf Option13.Checked = True Then
                Mic_level_on = "1"
            ElseIf Option14.Checked = True Then
                Mic_level_on = "2"

            Else
                Mic_level_on = "9"
            End If
        Else
            Mic_level_on = "0"
        End If

        '//////////////////////////////////////////
        If Frame4.Visible = True Then
            If Option15.Checked = True Then
                lowcut_state = "0"
            ElseIf Option16.Checked = True Then
                lowcut_state = "1"
            Else
                lowcut_state = "9"
            End If
        Else
            lowcut_state = "0"
        End If
        '//////////////////////////////////////////////////////
        If Frame5.Visible = True Then
            If Option17.Checked = True Then
                LCD_on = "0"
            ElseIf Option18.Checked = True Then
                LCD_on = "1"

            ElseIf Option19.Checked = True Then
                LCD_on = "2"
            ElseIf Option20.Checked = True Then
                LCD_on = "3"

            ElseIf Option21.Checked = True Then
                LCD_on = "4"
            Else
                LCD_on = "9"
            End If
        Else
            LCD_on = "0"
        End If
        '///////////////////////////////////////////////

        If Frame6.Visible = True Then
            If Option22.Checked = True Then
                repeat_on = "0"
            ElseIf Option23.Checked = True Then
                repeat_on = "1"
            ElseIf Option24.Checked = True Then
                repeat_on = "2"
            ElseIf Option25.Checked = True Then
                repeat_on = "3"

            Else
                repeat_on = "9"
            End If
        Else
            repeat_on = "0"
        End If


        '////////////////////////////////////////////////////////


        If Frame7.Visible = True Then
            If Option26.Checked = True Then
                EQ_on = "0"
            ElseIf Option27.Checked = True Then
                EQ_on = "1"
            ElseIf Option28.Checked = True Then
                EQ_on = "2"
            ElseIf Option29.Checked = True Then
                EQ_on = "3"
            ElseIf Option30.Checked = True Then
                EQ_on = "4"
            ElseIf Option31.Checked = True Then
                EQ_on = "5"
            ElseIf Option32.Checked = True Then
                EQ_on = "6"
            ElseIf Option33.Checked = True Then
                EQ_on = "7"
            Else
                EQ_on = "9"
            End If
        Else
            EQ_on = "0"
        End If

        If Frame9.Visible = True Then
            If Option36.Checked = True Then
                REC_Folder_on = "0"
            ElseIf Option37.Checked = True Then
                REC_Folder_on = "1"
            ElseIf Option38.Checked = True Then
                REC_Folder_on = "2"
            ElseIf Option39.Checked = True Then
                REC_Folder_on = "3"
            Else
                REC_Folder_on = "9"
            End If
        Else
            REC_Folder_on = "0"
        End If

        ' Frame11 is only disabled, never hidden, by Load, so this branch is taken even when the
        ' LED options are disabled, and their checked state is still encoded.
        If Frame11.Visible = True Then
            If Option41.Checked = True Then
                REC_LED_on = "0"
            ElseIf Option42.Checked = True Then
                REC_LED_on = "1"

            Else
                REC_LED_on = "9"
            End If
        Else
            REC_LED_on = "0"

        End If
        ' Characters 27, 28, 29 and 31 of the saved line are always written as "0"; Load reads
        ' none of them.
        red_bluetooth_on = "0"

        Not_set_on = "0"
        Not_set2_on = "0"
        Not_set4_on = "0"
        ' Worked example: Option3, Option9, Option13, Option15, Option17, Option22, Option26,
        ' Option35, Option36 and Option41 give "22100001 0" style digits in order:
        ' 2,2,1,0,0,0,0,1,0 then 0,0,0,0,0, i.e. "22100001000000".
        strline_bak = Mode_on & VOS_level_on & Mic_level_on & lowcut_state & LCD_on & repeat_on & EQ_on & VOS_onoff & REC_Folder_on & red_bluetooth_on & Not_set_on & Not_set2_on & REC_LED_on & Not_set4_on

        strWriteB = "\date_time.cfg"
        ' FreeFile returns the next unused file number, and the Print calls below write to that
        ' number while FileOpen uses 1.
        intB = FreeFile() 'provides the next free file number.

        FileOpen(1, strWriteB, OpenMode.Output)
        ' The record is the current time as six space-separated fields (year, month, day, hour,
        ' minute, second), then the letter "E", then the 14 value characters.
        Print(intB, Format(Now, "yyyy MM dd HH mm ss") & "E" & strline_bak)

        FileClose(1)



        ' The save target depends on which file was read. An .ini source is rewritten into its
        ' .bak and the .ini is deleted, so the next Load falls through to the .bak. A .bak source
        ' is rewritten in place. The End after this block closes the application once the save is
        ' done.
        Select Case system_set_file_on
            ' Each file of the norleto pair is handled the same way as the system pair below, and
            ' only the file names differ.
            Case strRead
                '''''sys 화일에 date_time에 추가

                strRead_check = Dir(strWrite, FileAttribute.Hidden)
                ' A new .bak is created and then marked hidden so that it looks like the other
                ' settings files.
                If strRead_check = "" Then
                    FileOpen(1, strWrite, OpenMode.Output)
                    Print(intB, line_head & strline_bak & line_tail)
                    FileClose(1)
                    SetAttr(strWrite, FileAttribute.Hidden)
                Else
                    ' An existing .bak has its hidden attribute cleared before it is opened for
                    ' output, and it is hidden again afterwards.
                    SetAttr(strWrite, FileAttribute.Normal)
                    FileOpen(1, strWrite, OpenMode.Output)
                    Print(intB, line_head & strline_bak & line_tail)
                    FileClose(1)
                    SetAttr(strWrite, FileAttribute.Hidden)
                End If
                strRead_check = Dir(strRead, FileAttribute.Hidden)
                If strRead_check = "" Then
                Else
                    ' The attribute is reset to Normal before Kill, so the .ini is removed even
                    ' though it was hidden.
                    SetAttr(strRead, FileAttribute.Normal)
                    Kill(strRead)
                End If
            ' Here the .bak is already the active file, so it is simply rewritten in place, again
            ' clearing and restoring the hidden attribute around the write.
            Case strWrite
                SetAttr(strWrite, FileAttribute.Normal)
                FileOpen(1, strWrite, OpenMode.Output)
                Print(intB, line_head & strline_bak & line_tail)
                FileClose(1)
                SetAttr(strWrite, FileAttribute.Hidden)

                '''''system_setting에 date_time에 추가
            Case sys_strRead
                ' Same handling as the norleto ini case: write or overwrite system_setting.bak,
                ' then delete system_setting.ini.
                strRead_check = Dir(sys_strWrite, FileAttribute.Hidden)
                If strRead_check = "" Then
                    FileOpen(1, sys_strWrite, OpenMode.Output)
                    Print(intB, line_head & strline_bak & line_tail)
                    FileClose(1)
                    SetAttr(sys_strWrite, FileAttribute.Hidden)
                Else
                    SetAttr(sys_strWrite, FileAttribute.Normal)
                    FileOpen(1, sys_strWrite, OpenMode.Output)
                    Print(intB, line_head & strline_bak & line_tail)
                    FileClose(1)
                    SetAttr(sys_strWrite, FileAttribute.Hidden)
                End If
                strRead_check = Dir(sys_strRead, FileAttribute.Hidden)
                If strRead_check = "" Then
                Else
                    SetAttr(sys_strRead, FileAttribute.Normal)
                    Kill(sys_strRead)
                End If
            ' The active system .bak is rewritten in place with its hidden attribute restored
            ' afterwards.
            Case sys_strWrite
                SetAttr(sys_strWrite, FileAttribute.Normal)
                FileOpen(1, sys_strWrite, OpenMode.Output)
                Print(intB, line_head & strline_bak & line_tail)
                FileClose(1)
                SetAttr(sys_strWrite, FileAttribute.Hidden)
            ' Reached when no settings file was found earlier, and the application ends without
            ' writing a settings file.
            Case Else
                End
        End Select
        '////////////////////////////////////////////////////////////////////
        End

    End Sub
    

    ''' <summary>
    ''' Refreshes the clock label with the current time each time the timer ticks; Load sets the
    ''' tick interval to 100 milliseconds.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label1.Text = Format(Now, "yyyy/MM/dd HH:mm:ss")

    End Sub

    ''' <summary>
    ''' Has no body, so clicking Label3 does nothing.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub
End Class
