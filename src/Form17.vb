' Loads recording settings from the first settings file it finds and shows them on the form, then
' writes the user's choices back when Button1 is clicked. Form17_Load reads one fixed-position
' line of text. Capability flags in that line decide which frames and options appear, and the
' current settings decide which options start checked. Button1_Click rebuilds the settings part of
' the line from the controls, and writes a timestamped copy to date_time.cfg. It then writes the
' full line to a backup file, deletes the primary file it read, and ends the application. The
' CheckedChanged handlers keep dependent options and the theme picture in step while the user
' edits.
Imports Microsoft.VisualBasic.FileSystem

Public Class Form17
    ''' <summary>
    ''' Closes Form1, sets tooltips and the clock timer, finds and parses the settings line, then
    ''' applies capabilities before current values. Capabilities run first because they hide frames,
    ''' and Button1_Click later writes "0" for every hidden frame. The schedule value is applied
    ''' after mode and VOS, because checking Option42 runs its handler, which can change those two
    ''' choices.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, _
     ByVal e As System.EventArgs) Handles MyBase.Load
        '--------------------------------------------------------------
        Form1.Close()

        'Tooltip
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

        ToolTip1.SetToolTip(Option34, "Turning off sound detection")
        ToolTip1.SetToolTip(Option35, "Turning on sound detection")

        ToolTip1.SetToolTip(Option41, "Schedule Recording : Off")
        ToolTip1.SetToolTip(Option42, "Schedule Recording : On")

        ToolTip1.SetToolTip(Option15, "Microphone high sensitivity")
        ToolTip1.SetToolTip(Option16, "Microphone normal sensitivity")
        ToolTip1.SetToolTip(Option17, "Microphone low sensitivity")

        ToolTip1.SetToolTip(Option18, "REC indicator always on")
        ToolTip1.SetToolTip(Option19, "REC indicator Off")

        ToolTip1.SetToolTip(Option21, "12-hour clock")
        ToolTip1.SetToolTip(Option22, "24-hour clock")

        '-----------------------------------------------------------------

        Timer1.Interval = 100   'Clock update rate : 0.1 sec

        '-----------------------------------------------------------------
        Dim strPath As String = ""
        ' Four candidates are searched in this order: strESName, strESbakName, strName,
        ' strbakName. The first one Dir finds, hidden files included, becomes strPath.
        ' Button1_Click repeats the same search, so both methods read the same file.
        Dim strESName As String = "\norleto_setting.ini"
        Dim strESbakName As String = "\norleto_setting.bak"
        Dim strName As String = "\system_setting.ini"
        Dim strbakName As String = "\system_setting.bak"
        '-----------------------------------------------------------------

        '-----------------------------------------------------------------
        Dim strVariant, strUseMode, strUseVosLevel, strUseMicSense, strUseRecIndicator, strUseVos, strUseSchedule, strUseTheme, strHour, strMin, str_E_alldata As String
        Dim strMode, strVosLevel, strMicSense, strRecIndicator As String
        Dim strVos, strVersion As String
        Dim strSchedule, strTheme As String
        Dim sValue As String
        Dim i As Integer
        '-----------------------------------------------------------------


        '\norleto_setting.ini-------------------------------------------------
        If Dir(strESName, vbHidden) = "" Then
            If Dir(strESbakName, vbHidden) = "" Then
                If Dir(strName, vbHidden) = "" Then
                    If Dir(strbakName, vbHidden) = "" Then
                        '파일 없음
                    Else
                        strPath = strbakName
                    End If
                Else
                    strPath = strName
                End If
            Else
                strPath = strESbakName
            End If
        Else
            strPath = strESName
        End If
        '--------------------------------------------------------------------

        '--------------------------------------------------------------------
        FileOpen(1, strPath, OpenMode.Input)

        '--------------------------------------------------------------------
        str_E_alldata = LineInput(1)

        ' Layout of the single line: characters 1-17 are the prefix Button1_Click copies back
        ' unchanged, 18-32 are current settings, 33-40 the version, and 41 onward the schedule
        ' start time. Other positions up to 17 are flags.
        strVersion = Mid(str_E_alldata, 33, 8)
        ' Position 2 lies inside the 17-character prefix, so Button1_Click keeps the variant
        ' exactly as read.
        strVariant = Mid(str_E_alldata, 2, 1)
        ' Each flag is one character. Position 3 decides which record modes appear, 4 VOS level, 5
        ' mic sensitivity, 7 REC indicator, 10 VOS on/off, 16 schedule, 17 theme.
        strUseMode = Mid(str_E_alldata, 3, 1)
        strUseVosLevel = Mid(str_E_alldata, 4, 1)
        strUseMicSense = Mid(str_E_alldata, 5, 1)
        strUseRecIndicator = Mid(str_E_alldata, 7, 1)
        strUseVos = Mid(str_E_alldata, 10, 1)
        strUseSchedule = Mid(str_E_alldata, 16, 1)
        strUseTheme = Mid(str_E_alldata, 17, 1)

        ' Positions 18-32 hold the current settings that Button1_Click rewrites in the same order
        ' as its strSettings.
        strMode = Mid(str_E_alldata, 18, 1)
        strVosLevel = Mid(str_E_alldata, 19, 1)
        strMicSense = Mid(str_E_alldata, 20, 1)
        strRecIndicator = Mid(str_E_alldata, 22, 1)
        strVos = Mid(str_E_alldata, 25, 1)
        strSchedule = Mid(str_E_alldata, 31, 1)
        strTheme = Mid(str_E_alldata, 32, 1)

        ' The start time is written as hour, minute and then six zeros. Only its first four
        ' characters are read back here.
        strHour = Mid(str_E_alldata, 41, 2)   'Hour
        strMin = Mid(str_E_alldata, 43, 2)   'Min


        '---------------------------------------------------------------------
        FileClose(1)
        '---------------------------------------------------------------------

        TextBox1.Text = strVersion
        '--------------------------------------------------------------


        '===========================================================================================

        Select Case strVariant
            ' Variant "1" hides the REC indicator and clock-format frames whatever their own flags
            ' say. Any other value leaves layout to the flags below.
            Case "1"
                frame14.Visible = False         ' REC Indicator
                Frame15.Visible = False         ' 12h/24h
            Case "2"
                ' Do nothing
            Case Else
                ' Do nothing
        End Select
        '==========================================================================================
        'Hour combo box
        For i = 0 To 24 - 1
            ' Pads single digits so the items match the two-character hour in the file, e.g. i = 7
            ' gives "07", which matches a stored "07".
            If i < 10 Then
                sValue = "0" & CStr(i)
            Else
                sValue = CStr(i)
            End If
            Combo1.Items.Insert(i, sValue)
            ' If no item equals strHour, no hour is selected.
            If sValue = strHour Then Combo1.Text = Combo1.Items(i)
        Next

        'Min combo box
        Combo2.Items.Insert(0, "00")
        Combo2.Items.Insert(1, "05")
        Combo2.Items.Insert(2, "10")
        Combo2.Items.Insert(3, "15")
        Combo2.Items.Insert(4, "20")
        Combo2.Items.Insert(5, "25")

        Combo2.Items.Insert(6, "30")
        Combo2.Items.Insert(7, "35")
        Combo2.Items.Insert(8, "40")
        Combo2.Items.Insert(9, "45")
        Combo2.Items.Insert(10, "50")
        Combo2.Items.Insert(11, "55")

        ' A stored minute that is not a multiple of five, or is blank, falls back to "00". When
        ' saved again, it is written as "00".
        Select Case strMin

            Case "00"
                Combo2.Text = Combo2.Items(0)
            Case "05"
                Combo2.Text = Combo2.Items(1)
            Case "10"
                Combo2.Text = Combo2.Items(2)
            Case "15"
                Combo2.Text = Combo2.Items(3)
            Case "20"
                Combo2.Text = Combo2.Items(4)
            Case "25"
                Combo2.Text = Combo2.Items(5)

            Case "30"
                Combo2.Text = Combo2.Items(6)
            Case "35"
                Combo2.Text = Combo2.Items(7)
            Case "40"
                Combo2.Text = Combo2.Items(8)
            Case "45"
                Combo2.Text = Combo2.Items(9)
            Case "50"
                Combo2.Text = Combo2.Items(10)
            Case "55"
                Combo2.Text = Combo2.Items(11)
            Case Else
                Combo2.Text = Combo2.Items(0)
        End Select

        'Duration Combo box
        Combo3.Items.Insert(0, "01")

        ' The five durations are in order 01, 02, 05, 10, 20. The stored schedule code picks one
        ' by its index, so the order must match the code mapping in Button1_Click.
        Combo3.Items.Insert(1, "02")
        Combo3.Items.Insert(2, "05")
        Combo3.Items.Insert(3, "10")
        Combo3.Items.Insert(4, "20")

        ' Each one-character flag is compared numerically with the cases. 0 hides the whole mode
        ' frame, 1 shows all five modes, and 2 to 9 hide or disable particular modes. For example,
        ' 4 hides Option3 to Option5, leaving two modes.
        Select Case strUseMode                        'Record mode options

            Case 0
                Frame1.Visible = False
            Case 1

            Case 2
                Option5.Visible = False
            Case 3
                Option4.Visible = False
                Option5.Visible = False
            Case 4
                Option3.Visible = False
                Option4.Visible = False
                Option5.Visible = False
            Case 5
                Option1.Visible = False
            Case 6
                Option1.Visible = False
                Option5.Visible = False
            Case 7
                Option1.Visible = False
                Option4.Visible = False
                Option5.Visible = False
            Case 8
                Option2.Enabled = False
                Option4.Enabled = False
                Option5.Enabled = False
            Case 9
                Option2.Enabled = False
            Case Else
                ' Any unexpected value shows an error and End stops the whole application. The
                ' form therefore never opens with a half-applied layout.
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        '===========================================================================================

        Select Case strUseMicSense                          'Mic Sense
            ' 0 hides mic sensitivity, 1 shows all three levels, 2 hides low and 3 hides normal.
            Case 0
                Frame13.Visible = False
            Case 1

            Case 2
                Option17.Visible = False
            Case 3
                Option16.Visible = False
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' REC indicator, VOS, VOS level and schedule flags each accept only 0 (hide the frame) or
        ' 1 (show it). Any other value ends the application.
        Select Case strUseRecIndicator   'REC Indicator

            Case 0
                frame14.Visible = False
            Case 1

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        '===========================================================================================

        Select Case strUseVos                          'VOS On/Off
            Case 0
                Frame8.Visible = False
            Case 1

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        '==========================================================================================

        Select Case strUseVosLevel                          'VOS Level

            Case 0
                Frame2.Visible = False
            Case 1

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '==========================================================================================

        Select Case strUseSchedule                         'Schedule Recording

            Case 0
                Frame11.Visible = False
            Case 1

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select
        '==========================================================================================
        Select Case strUseTheme                         'Theme

            ' Without themes, the theme and clock frames are hidden. The schedule frame is widened
            ' to 643, and its labels and combos are moved into the freed space.
            Case 0
                Frame12.Visible = False
                Frame15.Visible = False
                Frame11.Width = 643

                Label8.Location = New System.Drawing.Point(470, 39)
                Label5.Location = New System.Drawing.Point(386, 57)    'Duration
                Combo3.Location = New System.Drawing.Point(459, 57)

                Label3.Location = New System.Drawing.Point(130, 60)   'Start time
                Label6.Location = New System.Drawing.Point(225, 39)
                Label4.Location = New System.Drawing.Point(276, 60)
                Label7.Location = New System.Drawing.Point(296, 39)
                Combo1.Location = New System.Drawing.Point(214, 57)   'Hour
                Combo2.Location = New System.Drawing.Point(292, 57)

            Case 1

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' When the REC indicator frame is hidden, the VOS level frame grows into its space. It
        ' grows more if the mic frame is also gone: 343 instead of 219.
        If frame14.Visible = False Then
            If Frame13.Visible = False Then
                Frame2.Width = 343
            Else
                Frame2.Width = 219
            End If
        End If

        ' Widens the mode frame to 294 when the VOS on/off frame is hidden.
        If Frame8.Visible = False Then
            Frame1.Width = 294
        Else

        End If



        '==========================================================================================
        Select Case strMode
            ' Stored mode 0 to 4 selects Option1 to Option5 in order. This is the reverse of the
            ' mapping in Button1_Click.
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

        '==========================================================================================

        Select Case strVos
            ' Checking Option34 runs its handler, which disables the five VOS level options while
            ' the VOS frame is visible. Checking Option35 runs a handler that enables them.
            Case 0
                Option34.Checked = True
            Case 1
                Option35.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select


        ' Codes 0 to 4 all show as REC indicator on, and 5 shows as off. Because Button1_Click
        ' writes only "0" or "5", a stored 1 to 4 becomes 0 on the next save.
        Select Case strRecIndicator
            Case 0
                Option18.Checked = True
            Case 1
                Option18.Checked = True
            Case 2
                Option18.Checked = True
            Case 3
                Option18.Checked = True
            Case 4
                Option18.Checked = True
            Case 5
                Option19.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        Select Case strVosLevel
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

        ' The schedule code packs on/off and duration together. An even code means off and an odd
        ' code means on, and code \ 2 is the Combo3 index. For example, 5 means on with Items(2) =
        ' "05", and 6 means off with Items(3) = "10".
        Select Case strSchedule
            Case 0
                Option41.Checked = True
                'Start Time 
                Label3.Visible = False
                Label4.Visible = False
                Label5.Visible = False
                Label6.Visible = False
                Label7.Visible = False
                Label8.Visible = False

                Combo1.Visible = False
                Combo2.Visible = False
                Combo3.Visible = False
                'Duration
                Combo3.Text = Combo3.Items(0)

            Case 1
                ' If this changes Option42, its handler shows the time controls. It also moves a
                ' checked Option1 to Option2 and a checked Option35 to Option34, which overrides
                ' the mode and VOS values set above.
                Option42.Checked = True
                'Duration
                Combo3.Text = Combo3.Items(0)

            Case 2
                Option41.Checked = True
                'Start Time 
                Label3.Visible = False
                Label4.Visible = False
                Label5.Visible = False
                Label6.Visible = False
                Label7.Visible = False
                Label8.Visible = False

                Combo1.Visible = False
                Combo2.Visible = False
                Combo3.Visible = False
                'Duration
                Combo3.Text = Combo3.Items(1)

            Case 3
                Option42.Checked = True
                'Duration
                Combo3.Text = Combo3.Items(1)

            Case 4
                Option41.Checked = True
                'Start Time 
                Label3.Visible = False
                Label4.Visible = False
                Label5.Visible = False
                Label6.Visible = False
                Label7.Visible = False
                Label8.Visible = False

                Combo1.Visible = False
                Combo2.Visible = False
                Combo3.Visible = False
                'Duration
                Combo3.Text = Combo3.Items(2)

            Case 5
                Option42.Checked = True
                'Duration
                Combo3.Text = Combo3.Items(2)

            Case 6
                Option41.Checked = True
                'Start Time 
                Label3.Visible = False
                Label4.Visible = False
                Label5.Visible = False
                Label6.Visible = False
                Label7.Visible = False
                Label8.Visible = False

                Combo1.Visible = False
                Combo2.Visible = False
                Combo3.Visible = False
                'Duration
                Combo3.Text = Combo3.Items(3)

            Case 7
                Option42.Checked = True
                'Duration
                Combo3.Text = Combo3.Items(3)

            Case 8
                Option41.Checked = True
                'Start Time 
                Label3.Visible = False
                Label4.Visible = False
                Label5.Visible = False
                Label6.Visible = False
                Label7.Visible = False
                Label8.Visible = False

                Combo1.Visible = False
                Combo2.Visible = False
                Combo3.Visible = False
                'Duration
                Combo3.Text = Combo3.Items(4)

            Case 9
                Option42.Checked = True
                'Duration
                Combo3.Text = Combo3.Items(4)

            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' Stored mic 0 to 2 selects high, normal or low sensitivity.
        Select Case strMicSense
            Case 0
                Option15.Checked = True
            Case 1
                Option16.Checked = True
            Case 2
                Option17.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select

        ' The theme code combines picture choice and clock format. Codes 0 to 2 select Option12 to
        ' Option14 with the 24-hour clock, and 3 to 5 select the same three with the 12-hour
        ' clock. For example, 4 means Option13 with the 12-hour clock.
        Select Case strTheme
            Case 0                  '24 h 
                Option12.Checked = True
                Option22.Checked = True
            Case 1
                Option13.Checked = True
                Option22.Checked = True
            Case 2
                Option14.Checked = True
                Option22.Checked = True
            Case 3                  '12 h 
                Option12.Checked = True
                Option21.Checked = True
            Case 4
                Option13.Checked = True
                Option21.Checked = True
            Case 5
                Option14.Checked = True
                Option21.Checked = True
            Case Else
                MsgBox("Norleto_setting.ini File Error")
                End
        End Select


        '==========================================================================================

        If Frame12.Visible = True Then
            ' The picture appears only when the theme frame is visible. It is hidden again below
            ' if no theme option is checked.
            PictureBox1.Visible = True
        Else
            PictureBox1.Visible = False
        End If


        ' The ImageList index equals the theme code: 0 to 2 for the 24-hour clock and 3 to 5 for
        ' the 12-hour clock. The same pairs are used by the Option12 to Option14 and
        ' Option21/Option22 handlers.
        If Option12.Checked = True Then
            If Option22.Checked = True Then
                PictureBox1.Image = ImageList1.Images(0)
            Else
                PictureBox1.Image = ImageList1.Images(3)
            End If
        ElseIf Option13.Checked = True Then
            If Option22.Checked = True Then
                PictureBox1.Image = ImageList1.Images(1)
            Else
                PictureBox1.Image = ImageList1.Images(4)
            End If
        ElseIf Option14.Checked = True Then
            If Option22.Checked = True Then
                PictureBox1.Image = ImageList1.Images(2)
            Else
                PictureBox1.Image = ImageList1.Images(5)
            End If
        Else
            PictureBox1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Re-reads the prefix and version from the same file the load found and builds the
    ''' 15-character settings string from the controls. It writes date_time.cfg, then saves the full
    ''' line to the backup name. It removes the primary file, if that was the source, and ends the
    ''' application in every case.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, _
                   ByVal e As System.EventArgs) Handles Button1.Click
        Dim PATH As String
        Dim bakfile As Integer
        Dim strPath As String = ""
        ' Same four names and same search order as Form17_Load, so strPath names the file that was
        ' loaded.
        Dim strESName As String = "\norleto_setting.ini"
        Dim strESbakName As String = "\norleto_setting.bak"
        Dim strName As String = "\system_setting.ini"
        Dim strbakName As String = "\system_setting.bak"

        '\norleto_setting.ini-------------------------------------------------
        If Dir(strESName, vbHidden) = "" Then
            If Dir(strESbakName, vbHidden) = "" Then
                If Dir(strName, vbHidden) = "" Then
                    If Dir(strbakName, vbHidden) = "" Then
                        '파일 없음
                    Else
                        strPath = strbakName
                    End If
                Else
                    strPath = strName
                End If
            Else
                strPath = strESbakName
            End If
        Else
            strPath = strESName
        End If
        '------------------------------------------------------------------------------------
        FileOpen(1, strPath, OpenMode.Input)

        Dim strMode, strVosLevel, strMicSense, strVos, strRecIndicator, strSchedule, strNotSet1, strNotSet2, strNotSet3, strNotSet4, strNotSet5, strNotSet6, strNotSet7, strNotSet8 As String
        Dim str_E_alldata As String
        Dim strVersion, strSettings As String
        Dim serialno As String

        str_E_alldata = LineInput(1)
        ' Only the 17-character prefix and the 8-character version are kept from the old line.
        ' Every other field is rebuilt from the form.
        serialno = Mid(str_E_alldata, 1, 17)
        strVersion = Mid(str_E_alldata, 33, 8)

        FileClose(1)

        '----------------------------------------------------

        If Frame1.Visible = True Then
            ' Select Case True takes the first option that is checked. If none is, "9" is written,
            ' a value that Form17_Load rejects with its error exit.
            Select Case True
                Case Option1.Checked = True
                    strMode = "0"
                Case Option2.Checked = True
                    strMode = "1"
                Case Option3.Checked = True
                    strMode = "2"
                Case Option4.Checked = True
                    strMode = "3"
                Case Option5.Checked = True
                    strMode = "4"
                Case Else
                    strMode = "9"
            End Select
        Else
            ' A hidden frame always saves its setting as "0", whatever the file held before.
            strMode = "0"
        End If

        If Frame8.Visible = True Then
            Select Case True
                Case Option34.Checked = True
                    strVos = "0"
                Case Option35.Checked = True
                    strVos = "1"

                Case Else
                    strVos = "9"     ' Error
            End Select
        Else
            strVos = "0"
        End If

        If Frame2.Visible = True Then
            Select Case True
                Case Option7.Checked = True
                    strVosLevel = "0"
                Case Option8.Checked = True
                    strVosLevel = "1"
                Case Option9.Checked = True
                    strVosLevel = "2"
                Case Option10.Checked = True
                    strVosLevel = "3"
                Case Option11.Checked = True
                    strVosLevel = "4"
                Case Else
                    strVosLevel = "9"
            End Select
        Else
            strVosLevel = "0"
        End If


        ' Only two REC indicator codes are produced, "0" for on and "5" for off. These match how
        ' Form17_Load groups codes 0 to 4 as on.
        If frame14.Visible = True Then             ' REC indicator
            Select Case True
                Case Option18.Checked = True
                    strRecIndicator = "0"              'rec On
                Case Option19.Checked = True
                    strRecIndicator = "5"             'rec Off
                Case Else
                    strRecIndicator = "9"     ' Error
            End Select
        Else
            strRecIndicator = "0"
        End If

        ' Starts as off with a one-unit duration. A Combo3 text outside the five listed values
        ' leaves this "0" even if Option42 is checked.
        strSchedule = "0"

        If Frame11.Visible = True Then               ' Scheduled recording
            If Option41.Checked = True Then      'Scheduled recording off
                ' When scheduling is off, the even codes are 0, 2, 4, 6 and 8, in the same order
                ' as the Combo3 items.
                Select Case Combo3.Text
                    Case "01"
                        strSchedule = "0"
                    Case "02"
                        strSchedule = "2"
                    Case "05"
                        strSchedule = "4"
                    Case "10"
                        strSchedule = "6"
                    Case "20"
                        strSchedule = "8"
                End Select
            ElseIf Option42.Checked = True Then
                ' When scheduling is on, each code is the off code plus 1. For example, on with
                ' "10" gives "7", which Form17_Load turns back into Option42 and Items(3).
                Select Case Combo3.Text
                    Case "01"
                        strSchedule = "1"
                    Case "02"
                        strSchedule = "3"
                    Case "05"
                        strSchedule = "5"
                    Case "10"
                        strSchedule = "7"
                    Case "20"
                        strSchedule = "9"
                End Select
            Else
                strSchedule = "0"
            End If
        Else
            strSchedule = "0"
        End If

        '==========================================================================================
        If Frame13.Visible = True Then
            ' Unlike the other groups, an unmatched mic choice falls back to "0" rather than "9".
            Select Case True
                Case Option15.Checked = True
                    strMicSense = "0"
                Case Option16.Checked = True
                    strMicSense = "1"          ' Middle
                Case Option17.Checked = True
                    strMicSense = "2"
                Case Else
                    strMicSense = "0"
            End Select
        Else
            strMicSense = "0"
        End If

        Dim strTheme As String
        strTheme = "0"
        'Theme vs ampm
        If Frame12.Visible = True Then
            ' Reverses the load mapping: the theme index is 0 to 2, plus 3 for the 12-hour clock.
            ' For example, Option14 with Option21 gives "5". A theme with neither clock option
            ' checked stays "0".
            If Option12.Checked = True Then     'Theme 
                If Option21.Checked = True Then     'ampm
                    strTheme = "3"
                ElseIf Option22.Checked = True Then
                    strTheme = "0"
                End If
            ElseIf Option13.Checked = True Then
                If Option21.Checked = True Then
                    strTheme = "4"
                ElseIf Option22.Checked = True Then
                    strTheme = "1"
                End If
            ElseIf Option14.Checked = True Then
                If Option21.Checked = True Then
                    strTheme = "5"
                ElseIf Option22.Checked = True Then
                    strTheme = "2"
                End If
            Else
                strTheme = "0"
            End If
        Else
            strTheme = "0"
        End If


        '------------------------------------------------------------------
        Dim strStartHour As String
        Dim strStartMin, strhour, strmin As String
        strStartHour = "00"
        ' If no hour is selected, strStartHour stays "00" and the time field keeps its length.
        For i As Integer = 0 To 24 - 1
            ' Matches Combo1 text against 00 to 23, so typed or blank text that matches none
            ' leaves "00".
            If i < 10 Then
                strhour = "0" & CStr(i)
            Else
                strhour = CStr(i)
            End If
            If Combo1.Text = (strhour) Then strStartHour = strhour
        Next


        strStartMin = "0"
        ' Accepts any two-digit minute from 00 to 59, not only the five-minute items offered by
        ' Combo2.
        For i As Integer = 0 To 60 - 1
            If i < 10 Then
                strmin = "0" & CStr(i)
            Else
                strmin = CStr(i)
            End If
            If Combo2.Text = (strmin) Then strStartMin = strmin
        Next


        ' Positions with no control on this form are always written as "0", replacing what the
        ' file held. With the settings above they form strSettings in file order for positions 18
        ' to 32: mode, VOS level, mic, 0, REC indicator, 0, 0, VOS on/off, five zeros, schedule,
        ' theme.
        strNotSet1 = "0"
        strNotSet2 = "0"

        strNotSet3 = "0"
        strNotSet4 = "0"
        strNotSet5 = "0"
        strNotSet6 = "0"
        strNotSet7 = "0"
        strNotSet8 = "0"

        '-------------------date.data---------------------------------------------

        strSettings = strMode + strVosLevel + strMicSense + strNotSet1 + strRecIndicator + strNotSet2 + strNotSet3 + strVos + strNotSet4 + strNotSet5 + strNotSet6 + strNotSet7 + strNotSet8 + strSchedule + strTheme
        Dim strStartTime As String
        ' The start time is two hour digits, the minute and six zeros. For example, 07 and 30 give
        ' "0730000000". The full saved line is prefix + settings + version + start time, which
        ' matches the positions Form17_Load reads.
        strStartTime = strStartHour + strStartMin + "000000"
        '-------------------------------------------------------------------------

        PATH = "\date_time.cfg"
        ' Print writes through bakfile while FileOpen and FileClose use the number 1. All three
        ' must refer to the same open file.
        bakfile = FreeFile()
        FileOpen(1, PATH, OpenMode.Output)
        ' The line written is a timestamp, then "E", the settings and " T" with the start time.
        ' For example: "2024 01 31 09 05 00E" followed by the 15 settings characters, " T" and
        ' "0730000000".
        Print(bakfile, Format(Now(), "yyyy MM dd HH mm ss") & "E" & strSettings & " T" & strStartTime)
        FileClose(1)

        '-----------------------------------------------------------------
        Select Case strPath

            ' When the primary file was the source, the new line goes to its backup, which is
            ' hidden afterwards, and the primary is deleted. The next load therefore finds the
            ' backup second in the search order.
            Case strESName
                '-----------------------------------------------------------------
                If Dir(strESbakName, vbHidden) = "" Then

                    FileOpen(1, strESbakName, OpenMode.Output)
                    Print(bakfile, serialno & strSettings & strVersion & strStartTime)
                    FileClose(1)

                    ' Hides the backup so it stays out of normal listings. The Dir calls still
                    ' find it because they pass vbHidden.
                    SetAttr(strESbakName, vbHidden)

                Else

                    ' Clears the hidden attribute before rewriting the existing backup, then hides
                    ' it again once it is closed.
                    SetAttr(strESbakName, vbNormal)

                    FileOpen(1, strESbakName, OpenMode.Output)
                    Print(bakfile, serialno & strSettings & strVersion & strStartTime)
                    FileClose(1)

                    SetAttr(strESbakName, vbHidden)

                End If
                ' Deletes the primary only after the backup has been fully written, so one of the
                ' two copies exists at every step.
                If Dir(strESName, vbHidden) = "" Then
                Else

                    SetAttr(strESName, vbNormal)
                    Kill(strESName)

                End If
                '------------------------------------
            Case strESbakName
                ' When the backup itself was the source, it is rewritten in place.
                SetAttr(strESbakName, vbNormal)

                FileOpen(1, strESbakName, OpenMode.Output)
                Print(bakfile, serialno & strSettings & strVersion & strStartTime)
                FileClose(1)

                SetAttr(strESbakName, vbHidden)
            ' The second pair of names follows the same pattern: write the backup, hide it and
            ' remove the primary.
            Case strName

                If Dir(strbakName, vbHidden) = "" Then

                    FileOpen(1, strbakName, OpenMode.Output)
                    Print(bakfile, serialno & strSettings & strVersion & strStartTime)
                    FileClose(1)

                    SetAttr(strbakName, vbHidden)

                Else

                    SetAttr(strbakName, vbNormal)

                    FileOpen(1, strbakName, OpenMode.Output)
                    Print(bakfile, serialno & strSettings & strVersion & strStartTime)
                    FileClose(1)

                    SetAttr(strbakName, vbHidden)

                End If
                If Dir(strName, vbHidden) = "" Then
                Else

                    SetAttr(strName, vbNormal)
                    Kill(strName)

                End If
            ' Rewrites the second backup in place when it was the file that was loaded.
            Case strbakName
                SetAttr(strbakName, vbNormal)

                FileOpen(1, strbakName, OpenMode.Output)
                Print(bakfile, serialno & strSettings & strVersion & strStartTime)
                FileClose(1)

                SetAttr(strbakName, vbHidden)
            ' No settings file was found, so the application ends without writing a backup. The
            ' End after this Select also ends it after a successful save.
            Case Else
                End

        End Select
        End
    End Sub

    ''' <summary>
    ''' Shows the current date and time on each tick. The load sets the interval to 0.1 s.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label1.Text = Format(Now(), "yyyy/MM/dd HH:mm:ss")      ' 0.1s마다 화면의 시간을 변경
    End Sub


    ''' <summary>
    ''' Turning VOS on makes all five VOS levels selectable again.
    ''' </summary>
    Private Sub Option35_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option35.CheckedChanged
        Option7.Enabled = True
        Option8.Enabled = True
        Option9.Enabled = True
        Option10.Enabled = True
        Option11.Enabled = True
    End Sub

    ''' <summary>
    ''' Turning VOS off disables the level options only while the VOS frame is shown. If the frame
    ''' is hidden, they stay enabled.
    ''' </summary>
    Private Sub Option34_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option34.CheckedChanged
        If Frame8.Visible = True Then
            Option7.Enabled = False
            Option8.Enabled = False
            Option9.Enabled = False
            Option10.Enabled = False
            Option11.Enabled = False
        Else

            Option7.Enabled = True
            Option8.Enabled = True
            Option9.Enabled = True
            Option10.Enabled = True
            Option11.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Scheduled recording needs the start time and duration controls. While it is on, Option1 and
    ''' Option35 cannot be chosen: a checked one moves to Option2 or Option34, and then it is
    ''' disabled.
    ''' </summary>
    Private Sub Option42_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option42.CheckedChanged

        Label3.Visible = True
        Label4.Visible = True
        Label5.Visible = True
        Label6.Visible = True
        Label7.Visible = True
        Label8.Visible = True

        Combo1.Visible = True
        Combo2.Visible = True
        Combo3.Visible = True

        If Option1.Checked = True Then Option2.Checked = True
        Option1.Enabled = False

        If Option35.Checked = True Then Option34.Checked = True
        Option35.Enabled = False

    End Sub

    ''' <summary>
    ''' Hides the time controls and lets Option1 and Option35 be chosen again. It does not restore
    ''' any choice Option42 changed.
    ''' </summary>
    Private Sub Option41_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option41.CheckedChanged

        Label3.Visible = False
        Label4.Visible = False
        Label5.Visible = False
        Label6.Visible = False
        Label7.Visible = False
        Label8.Visible = False

        Combo1.Visible = False
        Combo2.Visible = False
        Combo3.Visible = False

        Option1.Enabled = True
        Option35.Enabled = True

    End Sub

    Private Sub Option12_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option12.MouseHover

    End Sub

    Private Sub Option13_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option13.MouseHover

    End Sub

    Private Sub Option14_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option14.MouseHover

    End Sub

    Private Sub Option12_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option12.MouseLeave

    End Sub

    Private Sub Option13_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option13.MouseLeave

    End Sub

    Private Sub Option14_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Option14.MouseLeave

    End Sub

    Private Sub Option15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option15.CheckedChanged

    End Sub

    Private Sub Option16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option16.CheckedChanged

    End Sub

    Private Sub Option17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option17.CheckedChanged

    End Sub

    ''' <summary>
    ''' Picks the image for this theme from the checked clock format: index 0 for 24-hour and 3 for
    ''' 12-hour. With neither checked, the image is left unchanged.
    ''' </summary>
    Private Sub Option12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option12.CheckedChanged
        If Option22.Checked = True Then
            PictureBox1.Image = ImageList1.Images(0)
        ElseIf Option21.Checked = True Then
            PictureBox1.Image = ImageList1.Images(3)
        Else
        End If
    End Sub

    Private Sub Option13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option13.CheckedChanged
        If Option22.Checked = True Then
            PictureBox1.Image = ImageList1.Images(1)
        ElseIf Option21.Checked = True Then
            PictureBox1.Image = ImageList1.Images(4)
        Else
        End If
    End Sub

    Private Sub Option14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option14.CheckedChanged
        If Option22.Checked = True Then
            PictureBox1.Image = ImageList1.Images(2)
        ElseIf Option21.Checked = True Then
            PictureBox1.Image = ImageList1.Images(5)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Switching to the 12-hour clock shows the image at 3, 4 or 5 for Option12, Option13 or
    ''' Option14.
    ''' </summary>
    Private Sub Option21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option21.CheckedChanged
        If Option12.Checked = True Then
            PictureBox1.Image = ImageList1.Images(3)
        ElseIf Option13.Checked = True Then
            PictureBox1.Image = ImageList1.Images(4)
        ElseIf Option14.Checked = True Then
            PictureBox1.Image = ImageList1.Images(5)
        Else
        End If
    End Sub

    ''' <summary>
    ''' Switching to the 24-hour clock shows the image at 0, 1 or 2 for Option12, Option13 or
    ''' Option14.
    ''' </summary>
    Private Sub Option22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Option22.CheckedChanged
        If Option12.Checked = True Then
            PictureBox1.Image = ImageList1.Images(0)
        ElseIf Option13.Checked = True Then
            PictureBox1.Image = ImageList1.Images(1)
        ElseIf Option14.Checked = True Then
            PictureBox1.Image = ImageList1.Images(2)
        Else
        End If
    End Sub
End Class
