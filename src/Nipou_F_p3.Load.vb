' Drives a daily work-log form. On load it sizes the window and adds tooltips, a status panel and
' a calendar. It then builds the time-slot list from the init file, fills the staff and task lists
' from their files, and restores a remembered staff selection. Picking a staff member in ComboBox1
' or a day on the calendar filters the job records by staff ID and by the date string Slct_day
' into sect_job_buf, copies them into load_buf and calls load_data_hyj to display them. Slct_day,
' Slct_Name(0, 0..2) and tab_control_no are the shared state, and tab_control_no decides whether
' tab 0 reloads the day or tab 1 rebuilds its list. The date, time slots and staff list must be
' set before name_file_chk restores a selection, because that selection at once triggers a day
' load.
Imports System.IO
Partial Public Class Nipou_F_p3
    Inherits System.Windows.Forms.Form

    '　テキストボックスのコントロール配列を宣言

    '-------------------------------------------------------- 

    'データ表示用バッファ-宣言

    '--------------------------------------------------------
    'プライベート作業開始終了時間バッファー
    '--------------------------------------------------------
    'プライベート作業者名コンボボックス用変数
    '--------------------------------------------------------
    '--------------------------------------------------------
    '--------------------------------------------------------

    '--------------------------------------------------------
    '--------------------------------------------------------


    '-------------------------------------------------------- 

    '-------------------------------------------------------- 
    '開始終了時間用バッファー
    '-------------------------------------------------------- 
    '-------------------------------------------------------- 
    '--------------------------------------------------------


    'ファイル保管構造体
    '-------------------------------------------------------- 
    '-------------------------------------------------------- 
    '--------------------------------------------------------
    'セクションバッファー
    '-------------------------------------------------------- 
    '-------------------------------------------------------- 

    Private Sub text_box_hyouji(ByVal sect_kind As Integer, ByVal set_posj() As Integer)
        Dim st_line As Integer, end_line As Integer
        Dim tbox As TextBox
        Dim ii As Integer

        ' set_posj holds a 1-based inclusive range of text-box positions, turned here into 0-based
        ' indices into TextBoxArray; for example {3, 5} touches TextBoxArray(2) through
        ' TextBoxArray(4).
        st_line = set_posj(0)
        end_line = set_posj(1)
        ' The array is rebuilt from the form's controls on each call, so it reflects whatever
        ' GetControlArrayByName returns for "TextBox" at that moment.
        TextBoxArray = CType(GetControlArrayByName(Me, "TextBox"), TextBox())
        For ii = st_line - 1 To end_line - 1
            tbox = TextBoxArray(ii)
            ' sect_kind 0 shows and enables every box in the range; any other value hides and
            ' disables them.
            If sect_kind = 0 Then
                tbox.Enabled = True
                tbox.Visible = True
            Else
                tbox.Enabled = False
                tbox.Visible = False
            End If
            tbox = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Together with frmNipou_MouseDown this lets the form be dragged with the left button, keeping
    ''' the grab point stored in Form_X/Form_Y under the cursor; pressing at (10, 10) and then
    ''' moving to (15, 12) shifts the form 5 pixels right and 2 down.
    ''' </summary>
    Private Sub frmNipou_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.Left = Me.Left + e.X - Form_X
            Me.Top = Me.Top + e.Y - Form_Y
        End If
    End Sub

    ''' <summary>
    ''' Records the client-area point where the button went down; frmNipou_MouseMove measures each
    ''' drag step from it.
    ''' </summary>
    Private Sub frmNipou_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Form_X = e.X
        Form_Y = e.Y
    End Sub
    ''' <summary>
    ''' Adds one fixed-width panel to StatusBar1 on each call and turns on panel display; the load
    ''' handler calls it once.
    ''' </summary>
    Private Sub statusBar_proc()
        Dim sbPanel1 As New StatusBarPanel

        sbPanel1.Text = "Copyright (Ｃ) 2008 allarex corp."

        sbPanel1.Width = 240
        StatusBar1.Panels.Add(sbPanel1)
        StatusBar1.ShowPanels = True

    End Sub
    ''' <summary>
    ''' Seven separate ToolTip objects are created, each given the same three delay constants and
    ''' attached to one button or label with its help text.
    ''' </summary>
    Private Sub ToolTip_proc()
        Dim oToolTip1 As New System.Windows.Forms.ToolTip
        Dim oToolTip2 As New System.Windows.Forms.ToolTip
        Dim oToolTip3 As New System.Windows.Forms.ToolTip
        Dim oToolTip4 As New System.Windows.Forms.ToolTip
        Dim oToolTip5 As New System.Windows.Forms.ToolTip
        Dim oToolTip6 As New System.Windows.Forms.ToolTip
        Dim oToolTip7 As New System.Windows.Forms.ToolTip
        With oToolTip1
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnDel, "選択された大項目の行を削除します")
        End With
        With oToolTip2
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.btnsave, "入力されたデータの登録を行います")
        End With
        With oToolTip3
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label7, "作業開始時間の表示を行います")
        End With
        With oToolTip4
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label8, "作業終了時間の表示を行います")
        End With
        With oToolTip5
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            ' Chr(13) + Chr(10) puts a CR/LF line break inside the tip, so it shows on two lines.
            .SetToolTip(Me.Label9, "作業項目の表示を行います" + Chr(13) + Chr(10) + "ツリーリストより選択して下さい")
        End With
        With oToolTip6
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label12, "作業を行った合計時間の表示を行います")
        End With
        With oToolTip7
            ' 最初のToolTipが表示されるまでの時間  
            .AutoPopDelay = TOOL_AUTO_D
            ' ToolTipが表示されるまでの時間  
            .InitialDelay = TOOL_INIT_D
            ' ToolTipが再表示されるまでの時間  
            .ReshowDelay = TOOL_RESH_D
            .SetToolTip(Me.Label13, "作業に対する補足的なメモを記入して下さい")
        End With
    End Sub

    ''' <summary>
    ''' Startup sequence whose order is relied on: week_day_set sets Slct_day before any data loads,
    ''' and the time slots and staff list exist before name_file_chk, which may select a staff
    ''' member and so load that day's records at once.
    ''' </summary>
    Private Sub frmNipou_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim screen_w As Integer, screen_h As Integer

        Dim x_dt As Integer, y_dt As Integer

        ' The x_dt and y_dt offsets cancel the half-screen sizes, so the window is always 800 by
        ' 480; a 1920-wide screen gives screen_w 960, x_dt -160 and dsp_width 960 - 160 = 800.
        screen_w = Screen.GetBounds(Me).Width \ 2
        screen_h = Screen.GetBounds(Me).Height \ 2

        x_dt = 800 - screen_w
        y_dt = 480 - screen_h

        dsp_width = screen_w + x_dt
        dsp_height = screen_h + y_dt

        Me.Width = dsp_width
        Me.Height = dsp_height

        home_clr()
        tree_sect_Frstf = 0
        week_day_set()

        Me.Text = titl_main

        ToolTip_proc()

        AddCalendarControls()

        ' currentYear, currentMonth and currentDay are the calendar's selected date;
        ' Calendar_day_chg_sub later copies them into Slct_day.
        currentYear = Date.Now.Year
        currentMonth = Date.Now.Month
        currentDay = Date.Now.Day
        UpdateCalendar()
        statusBar_proc()
        Tree_task_Disp()
        SE_time_set()
        staff_cmb_set()
        Task_Name_set()
        ' minite_type_slct rereads the init file and sets line_width again only when an init
        ' record exists; SE_time_set has already called minite_type_set once.
        minite_type_slct()
        name_file_chk()
        Tree_task_Data_Disp()
    End Sub
    ''' <summary>
    ''' Rebuilds ComboBox1 from the staff file with a blank entry at index 0, followed by each staff
    ''' member whose column 6 is not numerically 1. PrvtN_buf is packed densely with ID in column 1,
    ''' name in column 2 and group in column 4, so PrvtN_buf row k matches combo index k + 1. For
    ''' staff rows 0, 1 and 2 where row 1 has 1 in column 6, the combo holds "", name0, name2 and
    ''' PrvtN_buf fills rows 0 and 1.
    ''' </summary>
    Private Sub staff_cmb_set()
        '----------------------------------------------------------------------------
        'Updated  2009/05/27
        '内容:プレート印出力機能拡張に伴いカラムを追加し同フィールドの値を取得/退社であれば表示禁止とする
        Dim grp As Integer

        For gg As Integer = 0 To 199
            For hh As Integer = 0 To 8
                PrvtN_buf(gg, hh) = ""
            Next
        Next
        '===========================================
        staff_file_load()
        ' With no staff records the method returns before ComboBox1 is cleared, so the combo keeps
        ' its previous items while PrvtN_buf stays empty.
        If DB_staff_cnt - 1 = -1 Then Exit Sub
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("")
        Dim sf_ii As Integer = 0
        For ii As Integer = 0 To DB_staff_cnt - 1
            ' Val turns a blank or non-numeric column 6 into 0, so such staff are listed.
            grp = Val(f_staff_buf(ii, 6))
            If grp <> 1 Then
                Dim grup_c As String
                Dim id_c As String
                Dim staff_c As String
                id_c = f_staff_buf(ii, 1)
                staff_c = f_staff_buf(ii, 2)
                grup_c = f_staff_buf(ii, 4)

                PrvtN_buf(sf_ii, 1) = id_c
                PrvtN_buf(sf_ii, 2) = staff_c
                PrvtN_buf(sf_ii, 4) = grup_c

                ComboBox1.Items.Add(staff_c)
                sf_ii = sf_ii + 1
            End If
        Next
        ' Selecting the blank entry raises SelectedIndexChanged, which returns at once for index
        ' 0, so no records load here.
        ComboBox1.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Sets the selected day to today and fills the date holders in two forms: date_hyj gets a
    ''' two-digit month and day, while p_date_hyj and both labels stay unpadded. For 5 March the
    ''' labels read year年3月5日 and date_hyj holds "03" and "05".
    ''' </summary>
    Private Sub week_day_set()
        Dim syy As String, smm As String, sdd As String
        Dim smm_ve As String, sdd_ve As String

        ' Slct_day comes out as year/month/day. For
        ' example, month 3, day 5 gives ".../03/05".
        syy = Today.Year
        sdd = Today.Day
        smm = Today.Month
        Lbl_year.Text = syy + "年" + smm + "月" + sdd + "日"

        sdd_ve = sdd.PadLeft(2, "0"c)
        smm_ve = smm.PadLeft(2, "0"c)

        Slct_day = syy & "/" & smm_ve & "/" & sdd_ve
        Lab_today.Text = syy + "年" + smm + "月" + sdd + "日"

        date_hyj(0) = syy
        date_hyj(1) = smm_ve
        date_hyj(2) = sdd_ve

        p_date_hyj(0) = syy
        p_date_hyj(1) = smm
        p_date_hyj(2) = sdd

    End Sub
    ''' <summary>
    ''' Dispatches a calendar date change by tab. Tab 0 may save pending edits and then reloads the
    ''' day, while tab 1 updates the date and rebuilds its list. Any other tab_control_no does
    ''' nothing.
    ''' </summary>
    Private Sub Calendar_day_chg()
        Select Case tab_control_no
            Case 0
                tab0_day_chg()
            Case 1
                Calendar_day_chg_sub()
                tab1_list_main()
        End Select
    End Sub
    Private Sub tab0_day_chg()
        Dim retn As Integer

        retn = 0
        ' ChgData_chk returning 1 triggers a save, and save_on is 1 only for the duration of
        ' Database_set.
        retn = ChgData_chk()

        If retn = 1 Then
            save_on = 1
            Database_set()
            save_on = 0
        End If
        Lbl_year.Select()
        ' The save runs before this call because Calendar_day_chg_sub moves Slct_day to the newly
        ' picked date and reloads the form from it.
        Calendar_day_chg_sub()
    End Sub
    ''' <summary>
    ''' Copies the calendar's currentYear/Month/Day into the sect_* fields and rebuilds Slct_day,
    ''' Lab_today and both date arrays as week_day_set does, leaving Lbl_year untouched. It then
    ''' reloads the selected staff member's records for that date.
    ''' </summary>
    Private Sub Calendar_day_chg_sub()
        Dim smm_ve As String, sdd_ve As String

        sect_day = currentDay
        sect_month = currentMonth
        sect_year = currentYear

        Dim syy, smm, sdd As String
        syy = sect_year
        ' As in week_day_set, smm takes the month and sdd the day.
        smm = sect_month
        sdd = sect_day

        sdd_ve = sdd.PadLeft(2, "0"c)
        smm_ve = smm.PadLeft(2, "0"c)

        Slct_day = syy & "/" & smm_ve & "/" & sdd_ve
        Lab_today.Text = syy + "年" + smm + "月" + sdd + "日"

        date_hyj(0) = syy
        date_hyj(1) = smm_ve
        date_hyj(2) = sdd_ve

        p_date_hyj(0) = syy
        p_date_hyj(1) = smm
        p_date_hyj(2) = sdd

        day_chg_load()
    End Sub
    ''' <summary>
    ''' Copies label_time_buf(0..23) onto the first 24 controls GetControlArrayByName returns for
    ''' "Label". So at least 24 such labels must exist, and label_time_buf must already hold the
    ''' hour texts. Array_flag is 1 only during that lookup.
    ''' </summary>
    Private Sub BsTime_label_set()
        Array_flag = 1
        LabelArray = CType(GetControlArrayByName(Me, "Label"), Label())
        Array_flag = 0
        For ii As Integer = 0 To 23
            LabelArray(ii).Text = label_time_buf(ii)
        Next

    End Sub
    ''' <summary>
    ''' Builds the time-slot choices. It reads the init record for the slot type and base value,
    ''' fills the hour labels, generates one day of slots with type_minute_set, and lists them in
    ''' cmbTime after a blank first entry. PrvtTim_buf_cnt and line_time_cnt end as the slot count,
    ''' and line_width is set last from the init record.
    ''' </summary>
    Private Sub SE_time_set()
        Dim buf As String
        Dim ii As Integer

        For ii = 0 To 199
            PrvtTim_buf(ii) = ""
        Next
        init_file_load()

        Dim btno As Integer                                                     '-----2009/04/03
        Dim t_type As Integer
        ' With no init record, the defaults are slot type 0 and base value 9. Otherwise both come
        ' from load_DB_buf, with the base taken from index D_INIT_B_TIME (24).
        If DB_init_cnt - 1 = -1 Then
            t_type = 0
            btno = 9
        Else
            ' Val yields 0 for a blank field, so a blank init entry acts as type 0 and base 0.
            t_type = Val(load_DB_buf(D_INIT_MIT))                          '-----2009/04/03
            btno = Val(load_DB_buf(D_INIT_B_TIME))                                   '-----2009/04/03
        End If

        ' label_time_buf must be filled here, because type_minute_set reads its first entry.
        Btime_cmbset(btno, label_time_buf)                                          '-----2009/04/03
        BsTime_label_set()

        type_minute_set(t_type)

        Dim iii As Integer

        iii = 0

        ' Only column 0, the hour wrapped to 0-23, feeds the list. Keeping the last four
        ' characters drops the leading space of a one-digit hour, so " 9:30" becomes "9:30" while
        ' "13:30" is kept.
        For ii = 0 To sl_time_cnt - 1
            buf = minute_buf(ii, 0)

            If buf <> "" Then
                Dim cols As String

                cols = Microsoft.VisualBasic.Left(buf, 1)
                If cols = " " Then
                    buf = Microsoft.VisualBasic.Right(buf, 4)
                End If
                PrvtTim_buf(ii) = buf
                iii = iii + 1
            End If
        Next
        PrvtTim_buf_cnt = iii

        cmbTime.Items.Clear()
        cmbTime.Items.Add("")
        Dim jj As Integer
        jj = 0

        ' The combo receives PrvtTim_buf(0) through PrvtTim_buf(iii - 1) in order, so cmbTime
        ' entry k + 1 is slot k.
        Do Until jj = iii
            Dim buf1 As String
            buf1 = PrvtTim_buf(jj)
            cmbTime.Items.Add(buf1)
            jj = jj + 1
        Loop
        PrvtTim_buf_cnt = jj
        line_time_cnt = jj

        ' This sets line_width from the same init field that chose t_type above.
        minite_type_set()

    End Sub

    ''' <summary>
    ''' Fills minute_buf with one row per slot across 24 hours, starting from the first hour label
    ''' and stepping strData1(type) minutes. Column 0 holds the clock time and column 1 an hour
    ''' count that runs past 23. With label "9:00" and a 30-minute step, rows 0 to 47 run from 9:00
    ''' to 8:30, with column 1 ending at 32:30. Row 48 is written with 33:00 in column 1, but
    ''' sl_time_cnt is set to 48, so that row is not counted.
    ''' </summary>
    Private Sub type_minute_set(ByVal type As Integer)
        Dim stt_hh As Integer, end_hh_buf As Integer
        Dim stt_hh1 As String
        Dim scnt As Integer
        Dim mi_buf As Integer


        ' Only column 0 of rows 0 to 159 is cleared; a 30-minute step writes 49 rows and a
        ' 10-minute step 145.
        For sfi As Integer = 0 To 159
            minute_buf(sfi, 0) = 0
        Next

        mi_buf = strData1(type)

        Dim buf_st As String
        Dim cols As Integer

        buf_st = label_time_buf(0)

        ' The hour is the label text minus its last three characters, so "9:00" gives 9 and
        ' "13:00" gives 13.
        cols = Len(buf_st) - 3
        end_hh_buf = Val(Microsoft.VisualBasic.Left(buf_st, cols))      '開始時間設定

        Dim stt_hh_s As String
        Dim stmm As String
        stt_hh = end_hh_buf
        stt_hh_s = stt_hh
        stt_hh1 = stt_hh

        stmm = 0
        scnt = 0
        minute_buf(scnt, 0) = stt_hh_s.PadLeft(2, " "c) & ":" & stmm.PadLeft(2, "0"c)

        minute_buf(scnt, 1) = stt_hh1.PadLeft(2, " "c) & ":" & stmm.PadLeft(2, "0"c)

        Do While Val(stt_hh1) <> end_hh_buf + 24

            ' The hour advances only when the running minute reaches exactly 60, and the minute
            ' then restarts at 0.
            stmm = stmm + mi_buf

            If stmm = 60 Then
                stt_hh_s = stt_hh_s + 1
                stt_hh1 = stt_hh1 + 1
                stmm = 0
                ' Past 23, column 0 wraps to 0. Column 1 keeps counting, for example 24:00, and
                ' the loop stops when it reaches the start hour plus 24.
                If Val(stt_hh_s) > 23 Then
                    stt_hh_s = 0
                End If

            End If

            minute_buf(scnt + 1, 0) = stt_hh_s.PadLeft(2, " "c) & ":" & stmm.PadLeft(2, "0"c)
            minute_buf(scnt + 1, 1) = stt_hh1.PadLeft(2, " "c) & ":" & stmm.PadLeft(2, "0"c)
            scnt = scnt + 1
        Loop

        sl_time_cnt = scnt

    End Sub
    ''' <summary>
    ''' Reloads the task list into PrvtT_buf, copying columns 1, 2, 4, 5 and 6 from f_task_buf row
    ''' for row. Column 7 becomes 1 when the task file's column 7 is numerically 1, and 0 otherwise.
    ''' PrvtT_buf_cnt ends as the row count, but with no tasks the method returns after clearing and
    ''' PrvtT_buf_cnt keeps its earlier value.
    ''' </summary>
    Private Sub Task_Name_set()
        Dim kn As String
        Dim knb As String
        Dim tasuk_kind As Integer
        For ff_c As Integer = 0 To 499
            For task_c As Integer = 0 To 10
                PrvtT_buf(ff_c, task_c) = ""
            Next
        Next
        task_file_load()
        If Dt_task_cnt - 1 = -1 Then Exit Sub

        Dim sf_ii As Integer = 0
        Dim pt_ii As Integer = 0
        For ii As Integer = 0 To Dt_task_cnt - 1
            kn = f_task_buf(ii, 1)
            knb = f_task_buf(ii, 2)

            PrvtT_buf(sf_ii, 1) = kn
            PrvtT_buf(sf_ii, 2) = knb
            PrvtT_buf(sf_ii, 4) = f_task_buf(ii, 4)
            PrvtT_buf(sf_ii, 5) = f_task_buf(ii, 5)
            PrvtT_buf(sf_ii, 6) = f_task_buf(ii, 6)
            tasuk_kind = Val(f_task_buf(ii, 7))
            If tasuk_kind = 1 Then
                PrvtT_buf(sf_ii, 7) = 1
            Else
                PrvtT_buf(sf_ii, 7) = 0
            End If
            pt_ii = pt_ii + 1
            sf_ii = sf_ii + 1
        Next
        PrvtT_buf_cnt = pt_ii
    End Sub

    ''' <summary>
    ''' Rereads the init file and updates line_width only when an init record exists.
    ''' </summary>
    Private Sub minite_type_slct()
        init_file_load()
        If DB_init_cnt - 1 = -1 Then Exit Sub
        minite_type_set()
    End Sub
    ''' <summary>
    ''' Maps the init record's minute type to line_width: "0" gives 20.0, "1" gives 10.0 and "2"
    ''' gives 6.7, while any other value leaves line_width as it was. SE_time_set passes this same
    ''' field to type_minute_set as the slot type.
    ''' </summary>
    Private Sub minite_type_set()
        Dim LINE_MINUTE As String
        LINE_MINUTE = load_DB_buf(D_INIT_MIT)
        Select Case LINE_MINUTE
            Case 0
                line_width = 20.0
            Case 1
                line_width = 10.0
            Case 2
                line_width = 6.7
        End Select
    End Sub

    ''' <summary>
    ''' Reloads the current day by reading the job history, selecting the rows for the staff ID in
    ''' Slct_Name(0, 0) on Slct_day, and passing them to load_data_sub for display.
    ''' </summary>
    Private Sub day_chg_load()
        Dim w_code As String
        home_clr()
        job_data_read()                       ' 作業履歴読み込み
        w_code = Slct_Name(0, 0)
        load_data(w_code, Slct_day)
        load_data_sub()
    End Sub

    ''' <summary>
    ''' Handles a staff pick, ignoring index 0 (the blank entry) or no selection. The trimmed name
    ''' is looked up in PrvtN_buf and the first matching row wins, so duplicate names resolve to the
    ''' earliest entry. That row's ID, name and group go into Slct_Name(0, 0..2).
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim cmbstaff As String ' 選択職員氏名
        Dim cmbSid As String '選択職員ID
        Dim cmbGid As String '選択職員グループID
        Dim w_code As String

        If (ComboBox1.SelectedIndex <= 0) Then
            Exit Sub
        End If

        cmbstaff = Trim(ComboBox1.SelectedItem)
        For ii As Integer = 0 To C_STAFF_BMAX
            If (PrvtN_buf(ii, 2) = cmbstaff) Then
                cmbSid = PrvtN_buf(ii, 1)
                cmbGid = PrvtN_buf(ii, 4)
                Slct_Name(0, 0) = cmbSid
                Slct_Name(0, 1) = cmbstaff
                Slct_Name(0, 2) = cmbGid
                Exit For
            End If
        Next
        ' If no row matched, Slct_Name keeps its previous values and cmbSid stays unset. Tab 0
        ' then loads the selected day's records, while tab 1 rebuilds its list.
        home_clr()
        job_data_read()                       ' 作業履歴読み込み

        Select Case tab_control_no
            Case 0
                btn_nothing_chk(0)
                w_code = cmbSid
                load_data(w_code, Slct_day)
                load_data_sub()
            Case 1
                btn_nothing_chk(1)
                tab1_list_main()
        End Select
    End Sub

    ''' <summary>
    ''' Remembers or forgets the selected staff member in a random-access file in the startup
    ''' folder. Checking writes record 1 with the current Slct_Name values and kind 1, unchecking
    ''' rewrites record 1 with kind 0, and the indeterminate state writes nothing. name_file_chk
    ''' reads the same record at startup.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim fname_w As String
        Dim fs As System.IO.FileStream

        ' Without a chosen name nothing is written, and the box is reset to unchecked.
        If ComboBox1.SelectedIndex <= 0 Then
            MsgBox("氏名が選択されていません", , Msg_titl)
            ComboBox1.Select()
            CheckBox1.Checked = False
            Exit Sub
        End If

        fname_w = Application.StartupPath & "\" & fname
        If System.IO.File.Exists(fname_w) = False Then
            'ファイルを新規作成
            fs = System.IO.File.Create(fname_w)
            '閉じる
            fs.Close()
        End If

        Select Case CheckBox1.CheckState
            Case CheckState.Checked
                fname_w = Application.StartupPath & "\" & fname
                ' The record length is Len(fname_s), so reads and writes share one fixed-size
                ' layout, and only record 1 is used here and in name_file_chk.
                FileOpen(fileNo, fname_w, OpenMode.Random, , , Len(fname_s)) '-----2009/04/03
                fname_s.id = Slct_Name(0, 0)
                fname_s.name = Slct_Name(0, 1)
                fname_s.grup_id = Slct_Name(0, 2)
                fname_s.kind = 1
                FilePut(fileNo, fname_s, 1)
                FileClose(fileNo)
            Case CheckState.Indeterminate
                '保留状態

            Case CheckState.Unchecked
                fname_w = Application.StartupPath & "\" & fname
                FileOpen(fileNo, fname_w, OpenMode.Random, , , Len(fname_s)) '-----2009/04/03
                ' Only kind changes, so the id, name and group fields keep whatever fname_s last
                ' held and are stored again, but with kind 0 name_file_chk no longer restores
                ' them.
                fname_s.kind = 0
                FilePut(fileNo, fname_s, 1)
                FileClose(fileNo)
        End Select
    End Sub

    ''' <summary>
    ''' At startup, restores the remembered staff member when record 1 has kind 1; a missing file is
    ''' created empty and nothing is restored.
    ''' </summary>
    Private Sub name_file_chk()
        Dim fname_w As String
        Dim fs As System.IO.FileStream, id_w As String, namer As String, grid As String

        fname_w = Application.StartupPath & "\" & fname
        If System.IO.File.Exists(fname_w) = False Then
            'ファイルを新規作成
            fs = System.IO.File.Create(fname_w)
            '閉じる
            fs.Close()
            Exit Sub
        Else
            FileOpen(fileNo, fname_w, OpenMode.Random, , , Len(fname_s))
            FileGet(fileNo, fname_s, 1)
            FileClose(fileNo)
            If Val(fname_s.kind) = 1 Then
                id_w = Trim(fname_s.id)         ''-----2009/04/03
                namer = Trim(fname_s.name)      ''-----2009/04/03
                grid = Trim(fname_s.grup_id)    ''-----2009/04/03

                ' Setting SelectedItem raises SelectedIndexChanged, which loads the day, and setting
                ' Checked raises CheckedChanged, which rewrites the record with kind 1.
                ComboBox1.SelectedItem = namer
                ' Slct_Name is set after SelectedItem, so it ends with the stored ID and group
                ' even if the combo's lookup matched a different row.
                Slct_Name(0, 0) = id_w
                Slct_Name(0, 1) = namer
                Slct_Name(0, 2) = grid
                CheckBox1.Checked = 1

                Lbl_year.Select()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Loads the job history into job_buf and DB_job_cnt, which load_data then scans.
    ''' </summary>
    Private Sub job_data_read()     '---[Function]----------------
        job_file_load()
        If DB_job_cnt - 1 = -1 Then
            Exit Sub
        End If


    End Sub
    ''' <summary>
    ''' Selects the job rows for one staff ID and one date into sect_job_buf, copying columns 0 to
    ''' 17 of each match. A row matches when column 3 equals w_code and column 8 equals cmp_day as
    ''' text, in the same year/two-digit month/two-digit day form as Slct_day.
    ''' </summary>
    Private Sub load_data(ByVal w_code As String, ByVal cmp_day As String)
        Dim buf_d As String
        Dim buf_code As String
        Dim iii As Integer
        Dim sect_cnt As Integer
        Dim start_buf As Integer, datum_buf As Integer

        ' The count is reset before the selection check, so with no staff selected sect_job_cnt
        ' stays 0 and load_data_sub builds an empty list.
        sect_job_cnt = 0
        If ComboBox1.SelectedIndex = 0 Then
            Exit Sub
        ElseIf ComboBox1.SelectedIndex <= 0 Then
            Exit Sub
        End If

        load_Ncode = w_code

        datum_buf = 0
        start_buf = 3
        ' file_sect_cnt_get receives the same key column, 3, that the filter below uses, and its
        ' result sizes sect_job_buf; ReDim gives rows 0 to sect_cnt, one more than the count.
        sect_cnt = file_sect_cnt_get(w_code, datum_buf, start_buf)
        ReDim sect_job_buf(sect_cnt, DEF_KNO_E - 1)

        For ii As Integer = 0 To sect_cnt - 1
            ' Only columns 0 to 22 of the first sect_cnt rows are blanked.
            For jjj As Integer = 0 To 22
                sect_job_buf(ii, jjj) = ""
            Next
        Next
        iii = 0
        For ii As Integer = 0 To DB_job_cnt - 1
            buf_code = job_buf(ii, start_buf)                    'チェック部分
            If buf_code = w_code Then
                buf_d = job_buf(ii, 8)
                If cmp_day = buf_d Then
                    sect_job_buf(iii, 0) = job_buf(ii, 0) 'p_code
                    sect_job_buf(iii, 1) = job_buf(ii, 1) 'idx-code
                    sect_job_buf(iii, 2) = job_buf(ii, 2)
                    sect_job_buf(iii, 3) = job_buf(ii, 3) 'staff-code1
                    sect_job_buf(iii, 4) = job_buf(ii, 4) 'staff name
                    sect_job_buf(iii, 5) = job_buf(ii, 5) 'start-time

                    sect_job_buf(iii, 6) = job_buf(ii, 6) 'end-time
                    sect_job_buf(iii, 7) = job_buf(ii, 7) 'sec-code
                    sect_job_buf(iii, 8) = job_buf(ii, 8)
                    sect_job_buf(iii, 9) = job_buf(ii, 9) 'p-id
                    sect_job_buf(iii, 10) = job_buf(ii, 10) 'staff-code2
                    sect_job_buf(iii, 11) = job_buf(ii, 11) 'staff-name2

                    sect_job_buf(iii, 17) = job_buf(ii, 17) 'dum1
                    sect_job_buf(iii, 12) = job_buf(ii, 12) 'bunrui
                    sect_job_buf(iii, 13) = job_buf(ii, 13) 'dum2
                    sect_job_buf(iii, 14) = job_buf(ii, 14) 'dum3
                    sect_job_buf(iii, 15) = job_buf(ii, 15) 'dum4
                    sect_job_buf(iii, 16) = job_buf(ii, 16) 'comment
                    iii = iii + 1
                End If
            End If
        Next
        sect_job_cnt = iii
    End Sub

    ''' <summary>
    ''' Copies the selected rows into load_buf, keeping each field at the same column index except
    ''' column 0, which goes to column 2; load_buf columns 0 and 1 stay blank. Three pairs are tied:
    ''' column 12 is blanked when column 17 is numerically 0, column 14 when column 13 is 0, and
    ''' column 16 when column 15 is 0. For example, a row whose column 15 is "0" or blank keeps no
    ''' column 16 text.
    ''' </summary>
    Private Sub load_data_sub()
        Dim ii As Integer
        Dim buf_cnt As Integer

        buf_cnt = sect_job_cnt
        load_rcd_cnt = buf_cnt
        ' load_buf gets rows 0 to buf_cnt and columns 0 to 23, but only columns 0 to 22 of the
        ' first buf_cnt rows are blanked.
        ReDim load_buf(buf_cnt, 23)

        For iii As Integer = 0 To buf_cnt - 1
            For jjj As Integer = 0 To 22
                load_buf(iii, jjj) = ""
            Next
        Next

        Dim code As String
        Dim inp_day As String
        Dim grup_code As String
        Dim staff1 As String
        Dim staff_name As String
        Dim task_name As String
        Dim task_code As String
        Dim inp_time As String
        Dim task_m_code As String
        Dim inp_etime As String
        Dim task_l_code As String
        Dim inp_stime As String
        Dim comment As String
        Dim dum1 As String
        Dim dum2 As String
        Dim dum3 As String


        Dim cmp As Integer
        If buf_cnt > 0 Then
            For ii = 0 To buf_cnt - 1

                code = sect_job_buf(ii, 0)
                inp_day = sect_job_buf(ii, 8)
                staff_name = sect_job_buf(ii, 6)
                staff1 = sect_job_buf(ii, 3)
                grup_code = sect_job_buf(ii, 5)
                task_name = sect_job_buf(ii, 7)
                task_code = sect_job_buf(ii, 4)

                inp_stime = sect_job_buf(ii, 9)
                inp_etime = sect_job_buf(ii, 10)
                inp_time = sect_job_buf(ii, 11)

                dum1 = sect_job_buf(ii, 17)
                dum2 = sect_job_buf(ii, 12)
                task_m_code = sect_job_buf(ii, 13)
                dum3 = sect_job_buf(ii, 14)
                task_l_code = sect_job_buf(ii, 15)
                comment = sect_job_buf(ii, 16)

                cmp = Val(dum1)
                If cmp = 0 Then
                    dum2 = ""
                End If

                cmp = Val(task_m_code)
                If cmp = 0 Then
                    dum3 = ""
                End If
                cmp = Val(task_l_code)
                If cmp = 0 Then
                    comment = ""
                End If
                load_buf(ii, 2) = code
                load_buf(ii, 3) = staff1
                load_buf(ii, 4) = task_code
                load_buf(ii, 5) = grup_code
                load_buf(ii, 6) = staff_name
                load_buf(ii, 7) = task_name
                load_buf(ii, 8) = inp_day

                load_buf(ii, 9) = inp_stime
                load_buf(ii, 10) = inp_etime
                load_buf(ii, 11) = inp_time

                load_buf(ii, 17) = dum1             ''-----2009/04/03      
                load_buf(ii, 12) = dum2
                load_buf(ii, 13) = task_m_code
                load_buf(ii, 14) = dum3
                load_buf(ii, 15) = task_l_code

                load_buf(ii, 16) = comment
            Next
        End If
        ' load_data_hyj runs even when no rows were selected, with load_rcd_cnt set to the row
        ' count above.
        load_data_hyj()
    End Sub

End Class
