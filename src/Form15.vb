''' <summary>
''' Builds a device-settings dialog from a single text line read from the first settings file found,
''' and writes that line back with the user's choices. The line uses fixed 1-based character
''' positions. Positions 3 to 15 are support flags that hide combo boxes or trim their items.
''' Positions 18 to 30 are value digits that pick each combo's selection, and positions 33 to 47
''' hold the model ID. On load, the combos are filled, set to the stored values, and then trimmed by
''' the flags. Button1 turns each combo's text back into a digit, writes a timestamped copy to
''' date_time.cfg, rewrites the hidden .bak file, and ends the program. The combo item strings, the
''' Button1 mapping and the mouse-move tooltips all compare exact text, including two leading
''' spaces.
''' </summary>
Public Class Form15
    ''' <summary>
    ''' The order of steps matters. The file is read and closed first, then every list is filled and
    ''' its stored value selected, and only then are items removed or hidden. Any bad digit ends the
    ''' whole application through End, not just this form.
    ''' </summary>
    Private Sub Form15_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Closes the default Form1 instance as this form loads.
        Form1.Close()
        ' Sets a 100 ms period, so each Tick, while the timer runs, refreshes the clock label at
        ' most ten times a second.
        Timer1.Interval = 100

        Dim file_name As String = ""
        ' Each path starts with a backslash, so it resolves against the root of the current drive,
        ' not the working folder. Button1_Click repeats the same four names, and both lookups must
        ' stay in the same order.
        Dim Norleto_ini As String = "\norleto_setting.ini"
        Dim Norleto_bak As String = "\norleto_setting.bak"
        Dim System_ini As String = "\system_setting.ini"
        Dim System_bak As String = "\system_setting.bak"

        ' Holds only the first line of the chosen file; every setting below is sliced from it by
        ' position.
        Dim buffer As String


        ' Lookup order is norleto .ini, norleto .bak, system .ini, system .bak, and the first one
        ' found wins. The Hidden flag is needed because the .bak files are written hidden. If none
        ' exists, file_name stays empty and the open below throws.
        If Dir$(Norleto_ini, FileAttribute.Hidden) = "" Then
            If Dir$(Norleto_bak, FileAttribute.Hidden) = "" Then
                If Dir$(System_ini, FileAttribute.Hidden) = "" Then
                    If Dir$(System_bak, FileAttribute.Hidden) = "" Then
                    Else
                        file_name = System_bak
                    End If
                Else
                    file_name = System_ini
                End If
            Else
                file_name = Norleto_bak
            End If
        Else
            file_name = Norleto_ini
        End If

        ' File number 1 is fixed here and is released right after slicing, before any message box
        ' or End can run.
        FileOpen(1, file_name, OpenMode.Input)
        ' Only the first line matters; any further lines in the file are never read.
        buffer = LineInput(1)


        Dim Mode As String
        Dim Vos_level As String
        Dim Mic_sense As String
        Dim Low_cut As String
        Dim Screen_off_timer As String
        Dim Repeat As String
        Dim EQ As String
        Dim VOS As String
        Dim Language As String
        Dim Auto_power_off As String
        Dim Mic As String
        Dim LED As String
        Dim Vos_level_value As String
        Dim Mic_sense_value As String
        Dim Low_cut_value As String
        Dim Screen_off_timer_value As String
        Dim Repeat_value As String
        Dim EQ_value As String
        Dim VOS_value As String
        Dim Language_value As String
        Dim Auto_power_off_value As String
        Dim Mic_value As String
        Dim LED_value As String
        Dim Model_ID As String
        Dim Mode_value As String


        ' Mid is 1-based, so this takes characters 33 to 47. When the line is shorter, Mid returns
        ' only what exists, or "" when the start is past the end. Short fields then fall into the
        ' Case Else branches below and end the program.
        Model_ID = Mid(buffer, 33, 15)

        ' The flags sit at positions 3 to 10 and 12 to 15. Position 11 is skipped, and positions
        ' 1, 2, 16 and 17 are not read here at all.
        Mode = Mid(buffer, 3, 1)
        Vos_level = Mid(buffer, 4, 1)
        Mic_sense = Mid(buffer, 5, 1)
        Low_cut = Mid(buffer, 6, 1)
        Screen_off_timer = Mid(buffer, 7, 1)
        Repeat = Mid(buffer, 8, 1)
        EQ = Mid(buffer, 9, 1)
        VOS = Mid(buffer, 10, 1)
        Language = Mid(buffer, 12, 1)
        Auto_power_off = Mid(buffer, 13, 1)
        Mic = Mid(buffer, 14, 1)
        LED = Mid(buffer, 15, 1)
        ' Each value digit is its flag's position plus 15: Mode's flag at 3 pairs with its value
        ' at 18, and Language's at 12 pairs with 27. Position 26 is skipped, just as 11 is.
        ' Button1_Click writes back to these same positions.
        Mode_value = Mid(buffer, 18, 1)
        Vos_level_value = Mid(buffer, 19, 1)
        Mic_sense_value = Mid(buffer, 20, 1)
        Low_cut_value = Mid(buffer, 21, 1)
        Screen_off_timer_value = Mid(buffer, 22, 1)
        Repeat_value = Mid(buffer, 23, 1)
        EQ_value = Mid(buffer, 24, 1)
        VOS_value = Mid(buffer, 25, 1)
        Language_value = Mid(buffer, 27, 1)
        Auto_power_off_value = Mid(buffer, 28, 1)
        Mic_value = Mid(buffer, 29, 1)
        LED_value = Mid(buffer, 30, 1)

        ' Closing here frees number 1 before any End below, and before Button1_Click opens the
        ' file again with that same number.
        FileClose(1)

        ' The model ID is shown exactly as sliced, trailing spaces included, and it is never
        ' written from this box; Button1_Click copies it from the file instead.
        TextBox1.Text = Model_ID

        ' For every list, an item's insertion index is the digit stored in the file, with the
        ' Repeat list as the one exception. Changing any item text or its leading spaces also
        ' requires changing the string comparisons in Button1_Click and Form15_MouseMove.
        Combo10.Items.Insert(0, "  Korean")
        Combo10.Items.Insert(1, "  English")
        Combo10.Items.Insert(2, "  Japanese")
      
        Combo1.Items.Insert(0, "  PCM")
        Combo1.Items.Insert(1, "  XHQ")
        Combo1.Items.Insert(2, "  HQ")
        Combo1.Items.Insert(3, "  SP")
        Combo1.Items.Insert(4, "  LP")

        Combo8.Items.Insert(0, "  VOS Off")
        Combo8.Items.Insert(1, "  VOS On")

        Combo2.Items.Insert(0, "  +2 (Sensitivity Max)")
        Combo2.Items.Insert(1, "  +1 (Sensitivity High)")
        Combo2.Items.Insert(2, "   0 (Normal)")
        Combo2.Items.Insert(3, "  -1 (Sensitivity Low)")
        Combo2.Items.Insert(4, "  -2 (Sensitivity Min)")

        Combo3.Items.Insert(0, "  High")
        Combo3.Items.Insert(1, "  Normal")
        Combo3.Items.Insert(2, "  Low")

        Combo4.Items.Insert(0, "  On")
        Combo4.Items.Insert(1, "  Off")
        
        Combo7.Items.Insert(0, "  Default")
        Combo7.Items.Insert(1, "  Rock")
        Combo7.Items.Insert(2, "  House")
        Combo7.Items.Insert(3, "  Dance")
        Combo7.Items.Insert(4, "  Jazz")
        Combo7.Items.Insert(5, "  Ballad")
        Combo7.Items.Insert(6, "  R & B")
        Combo7.Items.Insert(7, "  Classic")


        ' The list order here is Off, 1, Folder, All. The stored codes are 0 Off, 1 Folder, 2 "1",
        ' 3 All, so the value Select and the save mapping both swap the middle pair.
        Combo6.Items.Insert(0, "  Off")
        Combo6.Items.Insert(1, "  1")
        Combo6.Items.Insert(2, "  Folder")
        Combo6.Items.Insert(3, "  All")

        Combo5.Items.Insert(0, "  On")
        Combo5.Items.Insert(1, "  60 second")
        Combo5.Items.Insert(2, "  30 second")
        Combo5.Items.Insert(3, "  10 second")
        Combo5.Items.Insert(4, "  3 second")

        Combo11.Items.Insert(0, "  60 minute")
        Combo11.Items.Insert(1, "  30 minute")
        Combo11.Items.Insert(2, "  10 minute")
        Combo11.Items.Insert(3, "  3 minute")
        Combo11.Items.Insert(4, "  1 minute")

        Combo12.Items.Insert(0, "  MIC Internal")
        Combo12.Items.Insert(1, "  MIC External")

        Combo13.Items.Insert(0, "  LED Off")
        Combo13.Items.Insert(1, "  LED On")

        ' Values are applied while every list still holds its full item set, so Items(n) lines up
        ' with code n. The flag-based removals come only after all selections are made.
        Select Case Language_value
            Case "0"
                Combo10.Text = Combo10.Items(0)
            Case "1"
                Combo10.Text = Combo10.Items(1)
            Case "2"
                Combo10.Text = Combo10.Items(2)
            Case Else
                ' The message names the norleto file even when one of the system files was the one
                ' read. End then stops the process at once.
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select


        ' Mode digits 0 to 4 map to PCM, XHQ, HQ, SP, LP. A digit such as 5 shows the message and
        ' ends the program.
        Select Case Mode_value
            Case "0"
                Combo1.Text = Combo1.Items(0)
            Case "1"
                Combo1.Text = Combo1.Items(1)
            Case "2"
                Combo1.Text = Combo1.Items(2)
            Case "3"
                Combo1.Text = Combo1.Items(3)
            Case "4"
                Combo1.Text = Combo1.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case VOS_value
            Case "0"
                Combo8.Text = Combo8.Items(0)
            Case "1"
                Combo8.Text = Combo8.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case Vos_level_value
            Case "0"
                Combo2.Text = Combo2.Items(0)
            Case "1"
                Combo2.Text = Combo2.Items(1)
            Case "2"
                Combo2.Text = Combo2.Items(2)
            Case "3"
                Combo2.Text = Combo2.Items(3)
            Case "4"
                Combo2.Text = Combo2.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case Mic_sense_value
            Case "0"
                Combo3.Text = Combo3.Items(0)
            Case "1"
                Combo3.Text = Combo3.Items(1)
            Case "2"
                Combo3.Text = Combo3.Items(2)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case Low_cut_value
            Case "0"
                Combo4.Text = Combo4.Items(0)
            Case "1"
                Combo4.Text = Combo4.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case EQ_value
            Case "0"
                Combo7.Text = Combo7.Items(0)
            Case "1"
                Combo7.Text = Combo7.Items(1)
            Case "2"
                Combo7.Text = Combo7.Items(2)
            Case "3"
                Combo7.Text = Combo7.Items(3)
            Case "4"
                Combo7.Text = Combo7.Items(4)
            Case "5"
                Combo7.Text = Combo7.Items(5)
            Case "6"
                Combo7.Text = Combo7.Items(6)
            Case "7"
                Combo7.Text = Combo7.Items(7)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Repeat codes are not in list order. Code 1 selects Folder at index 2, and code 2 selects
        ' "1" at index 1.
        Select Case Repeat_value
            Case "0"
                Combo6.Text = Combo6.Items(0)
            Case "1"
                Combo6.Text = Combo6.Items(2)
            Case "2"
                Combo6.Text = Combo6.Items(1)
            Case "3"
                Combo6.Text = Combo6.Items(3)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Codes 0 to 4 pick "On" through "3 second", in the order the list was filled.
        Select Case Screen_off_timer_value
            Case "0"
                Combo5.Text = Combo5.Items(0)
            Case "1"
                Combo5.Text = Combo5.Items(1)
            Case "2"
                Combo5.Text = Combo5.Items(2)
            Case "3"
                Combo5.Text = Combo5.Items(3)
            Case "4"
                Combo5.Text = Combo5.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        
        ' Codes 0 to 4 pick "60 minute" down to "1 minute", in the order the list was filled.
        Select Case Auto_power_off_value
            Case "0"
                Combo11.Text = Combo11.Items(0)
            Case "1"
                Combo11.Text = Combo11.Items(1)
            Case "2"
                Combo11.Text = Combo11.Items(2)
            Case "3"
                Combo11.Text = Combo11.Items(3)
            Case "4"
                Combo11.Text = Combo11.Items(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case Mic_value
            Case "0"
                Combo12.Text = Combo12.Items(0)
            Case "1"
                Combo12.Text = Combo12.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case LED_value
            Case "0"
                Combo13.Text = Combo13.Items(0)
            Case "1"
                Combo13.Text = Combo13.Items(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' For Language, VOS, Vos_level, Auto_power_off, Mic and LED, any value other than 0
        ' or 1 ends the program with no message.
        Select Case Language
            Case "0"
                ' A hidden combo is later written back as "0" by Button1_Click, whatever value it
                ' was given here.
                Combo10.Visible = False
                Label14.Visible = False
            Case "1"
            Case Else
                End
        End Select

        ' The Mode flag decides which quality items remain. Items are removed from the highest
        ' index down, so the indices still to be removed stay valid. For example, flag 4 removes
        ' LP, SP and HQ and leaves PCM and XHQ, while flag 7 removes LP, SP and then PCM and
        ' leaves XHQ and HQ. Flag 1 keeps all five, and flag 0 empties and hides the list.
        Select Case Mode
            Case "0"
                Combo1.Items.Clear()
                Combo1.Visible = False
                Label5.Visible = False
            Case "1"
            Case "2"
                Combo1.Items.RemoveAt(4)
            Case "3"
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
            Case "4"
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
                Combo1.Items.RemoveAt(2)
            Case "5"
                Combo1.Items.RemoveAt(0)
            Case "6"
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(0)
            Case "7"
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
                Combo1.Items.RemoveAt(0)
            ' Flag 8 leaves PCM and HQ; flag 9 removes only XHQ.
            Case "8"
                Combo1.Items.RemoveAt(4)
                Combo1.Items.RemoveAt(3)
                Combo1.Items.RemoveAt(1)
            Case "9"
                Combo1.Items.RemoveAt(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case VOS
            Case "0"
                Combo8.Visible = False
                Label12.Visible = False
            Case "1"
            Case Else
                End
        End Select

        Select Case Vos_level
            Case "0"
                Combo2.Visible = False
                Label6.Visible = False
            Case "1"
            Case Else
                End
        End Select

        ' Flag 2 drops Low (index 2), and flag 3 drops Normal (index 1). Flag 1 keeps all three
        ' items.
        Select Case Mic_sense
            Case "0"
                Combo3.Visible = False
                Label7.Visible = False
            Case "1"
            Case "2"
                Combo3.Items.RemoveAt(2)
            Case "3"
                Combo3.Items.RemoveAt(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select


        ' Flag 2 keeps the combo but relabels it and moves the label to x = 265. Form15_MouseMove
        ' chooses its Combo4 tooltip wording by this exact caption, so both strings must change
        ' together.
        Select Case Low_cut
            Case "0"
                Combo4.Visible = False
                Label8.Visible = False
            Case "1"
            Case "2"
                Label8.Text = "ALC(Auto Level Contol)"
                Label8.Left = 265
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case EQ
            Case "0"
                Combo7.Visible = False
                Label11.Visible = False
            Case "1"
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Flag 2 drops All, flag 3 drops Folder, and flag 5 drops "1". Flag 4 removes All before
        ' Folder, so that Folder is still at index 2 when it is removed.
        Select Case Repeat
            Case "0"
                Combo6.Visible = False
                Label10.Visible = False
            Case "1"
            Case "2"
                Combo6.Items.RemoveAt(3)
            Case "3"
                Combo6.Items.RemoveAt(2)
            Case "4"
                Combo6.Items.RemoveAt(3)
                Combo6.Items.RemoveAt(2)
            Case "5"
                Combo6.Items.RemoveAt(1)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Flag 2 removes only the "3 second" choice. Flag 1 keeps all five items.
        Select Case Screen_off_timer
            Case "0"
                Combo5.Visible = False
                Label9.Visible = False
            Case "1"
            Case "2"
                Combo5.Items.RemoveAt(4)
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case Auto_power_off
            Case "0"
                Combo11.Visible = False
                Label15.Visible = False
            Case "1"
            Case Else
                End
        End Select

        Select Case Mic
            Case "0"
                Combo12.Visible = False
                Label13.Visible = False
            Case "1"
            Case Else
                End
        End Select

        Select Case LED
            Case "0"
                Combo13.Visible = False
                Label16.Visible = False
            Case "1"
            Case Else
                End
        End Select

        ' By this point Mic and LED can only be "0" or "1", because any other value has
        ' already ended the program. So the numeric compare is well defined.
        If Mic = 0 Then
            If LED = 0 Then

                ' This runs only when both the microphone and LED rows are hidden. It moves the
                ' frame and the button up and shortens the form to 594 pixels. Every other
                ' combination of hidden rows keeps the designer layout.
                Frame10.Top = 367
                Button1.Top = 482
                Me.Height = 594

            End If
        End If




    End Sub

    ''' <summary>
    ''' Repeats the file lookup from Form15_Load on its own, so the file rewritten is whichever of
    ''' the four exists now. It keeps the head and tail of that file's first line, rebuilds the 14
    ''' value characters from the combos, and writes the result out. The program then ends,
    ''' whichever branch runs.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Dim file_name As String = ""

        Dim Norleto_ini As String = "\norleto_setting.ini"
        Dim Norleto_bak As String = "\norleto_setting.bak"
        Dim System_ini As String = "\system_setting.ini"
        Dim System_bak As String = "\system_setting.bak"
        Dim buffer As String

        Dim Language_setting As String
        Dim Mode_setting As String
        Dim VOS_setting As String
        Dim Vos_level_setting As String
        Dim Mic_sense_setting As String
        Dim Low_cut_setting As String
        Dim EQ_setting As String
        Dim Repeat_setting As String
        Dim Screen_off_timer_setting As String
        Dim Mic_setting As String
        Dim LED_setting As String
        Dim Not_set_setting As String
        Dim Not_set2_setting As String
        Dim Auto_power_off_setting As String
        Dim Line_tail As String
        Dim Line_head As String


        Dim Setting As String
        Dim File As String
        Dim File_num As Integer


        ' The order must match Form15_Load. Once a save has deleted the .ini, the next lookup
        ' falls through to the hidden .bak.
        If Dir$(Norleto_ini, FileAttribute.Hidden) = "" Then
            If Dir$(Norleto_bak, FileAttribute.Hidden) = "" Then
                If Dir$(System_ini, FileAttribute.Hidden) = "" Then
                    If Dir$(System_bak, FileAttribute.Hidden) = "" Then
                    Else
                        file_name = System_bak
                    End If
                Else

                    file_name = System_ini
                End If
            Else
                file_name = Norleto_bak
            End If
        Else
            file_name = Norleto_ini
        End If

        FileOpen(1, file_name, OpenMode.Input)

        buffer = LineInput(1)
        ' Positions 1 to 17 are carried over unchanged, so the support flags at 3 to 16 stay as
        ' read. Line_tail starts at 32, one char before the Model_ID that Form15_Load shows, so
        ' position 32 is also kept in the backup.
        Line_head = Mid(buffer, 1, 17)
        ' The 16 characters are position 32 plus the 15 model characters. The rebuilt line is
        ' therefore 17 + 14 + 16 = 47 characters, and anything past position 47 in the old line is
        ' dropped.
        Line_tail = Mid(buffer, 32, 16)
        FileClose(1)

        ' Each block follows the same rule. A visible combo whose text matches an item gives that
        ' item's code. Unmatched text, such as typed or empty text, gives "9", which every value
        ' Select in Form15_Load rejects on the next load. A hidden combo always gives "0".
        If Combo10.Visible = True Then
            If Combo10.Text = "  Korean" Then
                Language_setting = "0"
            ElseIf Combo10.Text = "  English" Then
                Language_setting = "1"
            ElseIf Combo10.Text = "  Japanese" Then
                Language_setting = "2"
            Else
                Language_setting = "9"
            End If

        Else
            Language_setting = "0"
        End If


        ' The PCM to LP codes 0 to 4 follow the original list order. Removing items in Form15_Load
        ' does not change them, because matching is by text, not by index.
        If Combo1.Visible = True Then

            If Combo1.Text = "  PCM" Then
                Mode_setting = "0"
            ElseIf Combo1.Text = "  XHQ" Then
                Mode_setting = "1"
            ElseIf Combo1.Text = "  HQ" Then
                Mode_setting = "2"
            ElseIf Combo1.Text = "  SP" Then
                Mode_setting = "3"
            ElseIf Combo1.Text = "  LP" Then
                Mode_setting = "4"
            Else
                Mode_setting = "9"
            End If
        Else
            Mode_setting = "0"
        End If

        If Combo8.Visible = True Then

            If Combo8.Text = "  VOS Off" Then
                VOS_setting = "0"
            ElseIf Combo8.Text = "  VOS On" Then
                VOS_setting = "1"
            Else
                VOS_setting = "9"
            End If

        Else

            VOS_setting = "0"
        End If

        If Combo2.Visible = True Then
           

            If Combo2.Text = "  +2 (Sensitivity Max)" Then
                Vos_level_setting = "0"
            ElseIf Combo2.Text = "  +1 (Sensitivity High)" Then
                Vos_level_setting = "1"
            ElseIf Combo2.Text = "   0 (Normal)" Then
                Vos_level_setting = "2"
            ElseIf Combo2.Text = "  -1 (Sensitivity Low)" Then
                Vos_level_setting = "3"
            ElseIf Combo2.Text = "  -2 (Sensitivity Min)" Then
                Vos_level_setting = "4"
            Else
                Vos_level_setting = "9"
            End If
        Else

            Vos_level_setting = "0"

        End If

        If Combo3.Visible = True Then
           

            If Combo3.Text = "  High" Then
                Mic_sense_setting = "0"
            ElseIf Combo3.Text = "  Normal" Then
                Mic_sense_setting = "1"
            ElseIf Combo3.Text = "  Low" Then
                Mic_sense_setting = "2"
            Else
                Mic_sense_setting = "9"
            End If
        Else

            Mic_sense_setting = "0"
        End If

        If Combo4.Visible = True Then

            If Combo4.Text = "  On" Then
                Low_cut_setting = "0"
            ElseIf Combo4.Text = "  Off" Then
                Low_cut_setting = "1"
            Else
                Low_cut_setting = "9"

            End If
        Else
            Low_cut_setting = "0"
        End If


        If Combo7.Visible = True Then
            

            If Combo7.Text = "  Default" Then
                EQ_setting = "0"
            ElseIf Combo7.Text = "  Rock" Then
                EQ_setting = "1"
            ElseIf Combo7.Text = "  House" Then
                EQ_setting = "2"
            ElseIf Combo7.Text = "  Dance" Then
                EQ_setting = "3"
            ElseIf Combo7.Text = "  Jazz" Then
                EQ_setting = "4"
            ElseIf Combo7.Text = "  Ballad" Then
                EQ_setting = "5"
            ElseIf Combo7.Text = "  R & B" Then
                EQ_setting = "6"
            ElseIf Combo7.Text = "  Classic" Then
                EQ_setting = "7"
            Else
                EQ_setting = "9"
            End If
        Else

            EQ_setting = "0"
        End If


        ' "1" maps to 2 and Folder maps to 1, which mirrors the swap made when Form15_Load applied
        ' the stored value.
        If Combo6.Visible = True Then
            

            If Combo6.Text = "  Off" Then
                Repeat_setting = "0"
            ElseIf Combo6.Text = "  1" Then
                Repeat_setting = "2"
            ElseIf Combo6.Text = "  Folder" Then
                Repeat_setting = "1"
            ElseIf Combo6.Text = "  All" Then
                Repeat_setting = "3"
            Else
                Repeat_setting = "9"
            End If
        Else

            Repeat_setting = "0"
        End If

        ' "On" through "3 second" map to 0 to 4, the same order Form15_Load used to select the
        ' stored value.
        If Combo5.Visible = True Then
            

            If Combo5.Text = "  On" Then
                Screen_off_timer_setting = "0"
            ElseIf Combo5.Text = "  60 second" Then
                Screen_off_timer_setting = "1"
            ElseIf Combo5.Text = "  30 second" Then
                Screen_off_timer_setting = "2"
            ElseIf Combo5.Text = "  10 second" Then
                Screen_off_timer_setting = "3"
            ElseIf Combo5.Text = "  3 second" Then
                Screen_off_timer_setting = "4"
            Else
                Screen_off_timer_setting = "9"
            End If
        Else

            Screen_off_timer_setting = "0"
        End If

        If Combo11.Visible = True Then
            

            If Combo11.Text = "  60 minute" Then
                Auto_power_off_setting = "0"
            ElseIf Combo11.Text = "  30 minute" Then
                Auto_power_off_setting = "1"
            ElseIf Combo11.Text = "  10 minute" Then
                Auto_power_off_setting = "2"
            ElseIf Combo11.Text = "  3 minute" Then
                Auto_power_off_setting = "3"
            ElseIf Combo11.Text = "  1 minute" Then
                Auto_power_off_setting = "4"
            Else
                Auto_power_off_setting = "9"
            End If
        Else

            Auto_power_off_setting = "0"
        End If

        ' The numeric Mic comparison in Form15_Load relies on this field holding a digit. Here it
        ' can only be 0, 1 or 9.
        If Combo12.Visible = True Then
           

            If Combo12.Text = "  MIC Internal" Then
                Mic_setting = "0"
            ElseIf Combo12.Text = "  MIC External" Then
                Mic_setting = "1"
            Else
                Mic_setting = "9"
            End If
        Else

            Mic_setting = "0"
        End If

        If Combo13.Visible = True Then
            

            If Combo13.Text = "  LED Off" Then
                LED_setting = "0"
            ElseIf Combo13.Text = "  LED On" Then
                LED_setting = "1"
            Else
                LED_setting = "9"
            End If
        Else

            LED_setting = "0"
        End If
        ' These fill positions 26 and 31 with "0". Form15_Load never reads either position.
        Not_set_setting = "0"
        Not_set2_setting = "0"

        ' The order of this concatenation must match the positions read in Form15_Load. Line_head
        ' is 17 chars, so these 14 land at positions 18 to 31: Combo1 at 18, Combo2 at 19, and so
        ' on to Combo8 at 25, then the fixed "0" at 26, Combo10 at 27, Combo11 to Combo13 at 28 to
        ' 30, and the fixed "0" at 31.
        Setting = Mode_setting + Vos_level_setting + Mic_sense_setting + Low_cut_setting + Screen_off_timer_setting + _
                  Repeat_setting + EQ_setting + VOS_setting + Not_set_setting + Language_setting + _
                  Auto_power_off_setting + Mic_setting + LED_setting + Not_set2_setting

        ' The path is root-relative, like the settings files. Opening for Output truncates it, so
        ' each save replaces the previous content.
        File = "\date_time.cfg"
        ' Print is given File_num, while FileOpen uses the literal 1. The text reaches the opened
        ' file when FreeFile returns 1, which it does while no other file number is in use.
        File_num = FreeFile()

        FileOpen(1, File, OpenMode.Output)
        ' The timestamp uses spaces as separators (19 characters), followed by a literal E and the
        ' 14 value characters, so the file holds 34 characters. Print adds no line terminator.
        Print(File_num, Format(Now, "yyyy MM dd HH mm ss") + "E" + Setting)
        FileClose(1)

        ' Writing depends on which file was read. An .ini source writes the matching .bak and then
        ' deletes the .ini. A .bak source is overwritten in place. In both cases the next load
        ' finds the .bak.
        Select Case file_name
            Case Norleto_ini
                If Dir$(Norleto_bak, FileAttribute.Hidden) = "" Then
                    ' This branch runs only when no .bak exists yet, so the new file can be
                    ' created directly and then hidden.
                    FileOpen(1, Norleto_bak, OpenMode.Output)
                    Print(File_num, Line_head + Setting + Line_tail)
                    FileClose(1)
                    SetAttr(Norleto_bak, FileAttribute.Hidden)

                Else

                    ' Windows refuses to overwrite an existing hidden file, so the attribute is
                    ' cleared first and restored after writing.
                    SetAttr(Norleto_bak, FileAttribute.Normal)
                    FileOpen(1, Norleto_bak, OpenMode.Output)
                    Print(File_num, Line_head + Setting + Line_tail)
                    FileClose(1)
                    SetAttr(Norleto_bak, FileAttribute.Hidden)

                End If

                ' The .ini is deleted only after the .bak has been written. If the write fails,
                ' the .ini is still there for the next lookup.
                If Dir$(Norleto_ini, FileAttribute.Hidden) = "" Then

                Else
                    ' Attributes are reset before Kill, so a read-only or hidden .ini can still be
                    ' deleted.
                    SetAttr(Norleto_ini, FileAttribute.Normal)
                    Kill(Norleto_ini)
                End If

            Case Norleto_bak

                ' The .bak that was read is hidden, so its attribute is cleared before it is
                ' reopened for output and hidden again afterwards.
                SetAttr(Norleto_bak, FileAttribute.Normal)
                FileOpen(1, Norleto_bak, OpenMode.Output)
                Print(File_num, Line_head + Setting + Line_tail)
                FileClose(1)
                SetAttr(Norleto_bak, FileAttribute.Hidden)


            ' This follows the same pattern as the norleto .ini branch, using the system file
            ' names.
            Case System_ini
                If Dir$(System_bak, FileAttribute.Hidden) = "" Then
                    FileOpen(1, System_bak, OpenMode.Output)
                    Print(File_num, Line_head + Setting + Line_tail)
                    FileClose(1)
                    SetAttr(System_bak, FileAttribute.Hidden)

                Else
                    SetAttr(System_bak, FileAttribute.Normal)
                    FileOpen(1, System_bak, OpenMode.Output)
                    Print(File_num, Line_head + Setting + Line_tail)
                    FileClose(1)
                    SetAttr(System_bak, FileAttribute.Hidden)

                End If

                If Dir$(System_ini, FileAttribute.Hidden) = "" Then

                Else
                    SetAttr(System_ini, FileAttribute.Normal)
                    Kill(System_ini)
                End If

            Case System_bak

                ' The attribute is cleared before the rewrite and restored afterwards, just as for
                ' the norleto .bak.
                SetAttr(System_bak, FileAttribute.Normal)
                FileOpen(1, System_bak, OpenMode.Output)
                Print(File_num, Line_head + Setting + Line_tail)
                FileClose(1)
                SetAttr(System_bak, FileAttribute.Hidden)


            ' This branch runs when file_name matches none of the four names. date_time.cfg has
            ' already been written at that point, but no settings file is touched.
            Case Else
                End
        End Select
        End
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The display format, with slashes and colons, differs from the space-separated timestamp
        ' that Button1_Click stores.
        Label1.Text = Format(Now, "yyyy/MM/dd HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Tooltips are rebuilt on every mouse move over the form, so they follow the current
    ''' selections without any change handlers on the combos. A combo whose text matches none of its
    ''' strings keeps whatever tooltip it had before.
    ''' </summary>
    Private Sub Form15_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Combo10.Text = "  Korean" Then
            ToolTip1.SetToolTip(Me.Combo10, "Korean language")
        ElseIf Combo10.Text = "  English" Then
            ToolTip1.SetToolTip(Me.Combo10, "English language")
        ElseIf Combo10.Text = "  Japanese" Then
            ToolTip1.SetToolTip(Me.Combo10, "Japanese language")
        End If
        '모드(녹음품질)
        If Combo1.Text = "  PCM" Then
            ToolTip1.SetToolTip(Me.Combo1, "Linear PCM high quality recording")
        ElseIf Combo1.Text = "  XHQ" Then
            ToolTip1.SetToolTip(Me.Combo1, "Ultra high quality recording")
        ElseIf Combo1.Text = "  HQ" Then
            ToolTip1.SetToolTip(Me.Combo1, "high quality recording")
        ElseIf Combo1.Text = "  SP" Then
            ToolTip1.SetToolTip(Me.Combo1, "Long time recording")
        ElseIf Combo1.Text = "  LP" Then
            ToolTip1.SetToolTip(Me.Combo1, "Very long time recording")

        End If
        'VOSON
        If Combo8.Text = "  VOS Off" Then
            ToolTip1.SetToolTip(Me.Combo8, "Turning off sound detection")
        ElseIf Combo8.Text = "  VOS On" Then
            ToolTip1.SetToolTip(Me.Combo8, "Turning on sound detection")

        End If
        'VOS_Level
        If Combo2.Text = "  +2 (Sensitivity Max)" Then
            ToolTip1.SetToolTip(Me.Combo2, "Response to very low sound")
        ElseIf Combo2.Text = "  +1 (Sensitivity High)" Then
            ToolTip1.SetToolTip(Me.Combo2, "Response to low sound")
        ElseIf Combo2.Text = "   0 (Normal)" Then
            ToolTip1.SetToolTip(Me.Combo2, "Basic setting")
        ElseIf Combo2.Text = "  -1 (Sensitivity Low)" Then
            ToolTip1.SetToolTip(Me.Combo2, "Response to loud sound")
        ElseIf Combo2.Text = "  -2 (Sensitivity Min)" Then
            ToolTip1.SetToolTip(Me.Combo2, "Response to very loud sound")

        End If
        '마이크 감도
        If Combo3.Text = "  High" Then
            ToolTip1.SetToolTip(Me.Combo3, "Microphone high sensitivity")
        ElseIf Combo3.Text = "  Normal" Then
            ToolTip1.SetToolTip(Me.Combo3, "Microphone normal sensitivity")
        ElseIf Combo3.Text = "  Low" Then
            ToolTip1.SetToolTip(Me.Combo3, "Microphone low sensitivity")


        End If
        'LOW-CUT
        If Label8.Text = "Low Cut (Low Frequency Cut)" Then
            If Combo4.Text = "  On" Then
                ToolTip1.SetToolTip(Me.Combo4, "Low frequency noise decrease : On")
            ElseIf Combo4.Text = "  Off" Then
                ToolTip1.SetToolTip(Me.Combo4, "Low frequency noise decrease : Off")
            End If
        ElseIf Label8.Text = "ALC(Auto Level Contol)" Then
            If Combo4.Text = "  On" Then
                ToolTip1.SetToolTip(Me.Combo4, "Microphone auto level contol : On")
            ElseIf Combo4.Text = "  Off" Then
                ToolTip1.SetToolTip(Me.Combo4, "Microphone auto level contol : Off")
            End If

        End If
        'EQ
        If Combo7.Text = "  Default" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer Flat")
        ElseIf Combo7.Text = "  Rock" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer Rock")
        ElseIf Combo7.Text = "  House" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer House")
        ElseIf Combo7.Text = "  Dance" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer Dance")
        ElseIf Combo7.Text = "  Jazz" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer Jazz")
        ElseIf Combo7.Text = "  Ballad" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer Ballad")
        ElseIf Combo7.Text = "  R & B" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer R&B")
        ElseIf Combo7.Text = "  Classic" Then
            ToolTip1.SetToolTip(Me.Combo7, "Playback Equalizer Classic")

        End If
        ' Each tooltip is keyed to the same item text that Button1_Click maps to codes, so the
        ' displayed meaning and the stored digit stay tied to one label.
        If Combo6.Text = "  Off" Then
            ToolTip1.SetToolTip(Me.Combo6, "Repeat play : Off")
        ElseIf Combo6.Text = "  1" Then
            ToolTip1.SetToolTip(Me.Combo6, "Repeat play : 1 file")
        ElseIf Combo6.Text = "  Folder" Then
            ToolTip1.SetToolTip(Me.Combo6, "Repeat play : Folder")
        ElseIf Combo6.Text = "  All" Then
            ToolTip1.SetToolTip(Me.Combo6, "Repeat play : All file")
        End If
        If Combo5.Text = "  On" Then
            ToolTip1.SetToolTip(Me.Combo5, "LCD display time : Always on")
        ElseIf Combo5.Text = "  60 second" Then
            ToolTip1.SetToolTip(Me.Combo5, "LCD display time : 60 seconds")
        ElseIf Combo5.Text = "  30 second" Then
            ToolTip1.SetToolTip(Me.Combo5, "LCD display time : 30 seconds")
        ElseIf Combo5.Text = "  10 second" Then
            ToolTip1.SetToolTip(Me.Combo5, "LCD display time : 10 seconds")
        ElseIf Combo5.Text = "  3 second" Then
            ToolTip1.SetToolTip(Me.Combo5, "LCD display time : 3 seconds")
        End If
        If Combo11.Text = "  60 minute" Then
            ToolTip1.SetToolTip(Me.Combo11, "Auto Power Off Timer : 60 minute")
        ElseIf Combo11.Text = "  30 minute" Then
            ToolTip1.SetToolTip(Me.Combo11, "Auto Power Off Timer : 30 minute")
        ElseIf Combo11.Text = "  10 minute" Then
            ToolTip1.SetToolTip(Me.Combo11, "Auto Power Off Timer : 10 minute")
        ElseIf Combo11.Text = "  3 minute" Then
            ToolTip1.SetToolTip(Me.Combo11, "Auto Power Off Timer : 3 minute")

        ElseIf Combo11.Text = "  1 minute" Then
            ToolTip1.SetToolTip(Me.Combo11, "Auto Power Off Timer : 1 minute")
        End If
        If Combo12.Text = "  MIC Internal" Then
            ToolTip1.SetToolTip(Me.Combo12, "Internal micorphone")
        ElseIf Combo12.Text = "  MIC External" Then
            ToolTip1.SetToolTip(Me.Combo12, "External micorphone")

        End If
        If Combo13.Text = "  LED Off" Then
            ToolTip1.SetToolTip(Me.Combo13, "Recording LED : Off")
        ElseIf Combo13.Text = "  LED On" Then
            ' The tooltip wording is the only place here that describes LED behaviour. The stored
            ' value is just 0 or 1.
            ToolTip1.SetToolTip(Me.Combo13, "Recording LED : Blink with 5 seconds interval")

        End If
    End Sub
End Class
