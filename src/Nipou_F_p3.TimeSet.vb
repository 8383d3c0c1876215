' Handles the time-entry side of a line-based form. A shared drop-down, cmbTime, is placed over a
' start or end text box and preselected, and each user choice is written into per-line buffers and
' into the per-line record Idata_dmybuf. slct_s_buf and slct_e_buf hold the combo index in column
' 0 and the time text in column 1, and slct_t_buf holds the task. slct_index_set must run first to
' record the line and the side being edited (start 0, end otherwise), and slct_stime_chk or
' slct_etime_chk then preselect an index while cli_cnt is 0, so the change handler ignores it. The
' handler dispatches on record columns 1 and 2 to delete, change or new-entry routines, which
' check neighbouring lines, recompute job time with jit_time_set and repaint the task colour and
' bar.
Option Strict Off
Option Explicit On

Partial Public Class Nipou_F_p3
	Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Copies up to three task entries from rows 0 to 2 of sect_task (column 0 id, column 1 name)
    ''' into line slct_t_idx. Only row 0 sets slct_t_buf, the colours and record columns 4 and 7.
    ''' Rows 1 and 2 only fill record columns 13/14 and 15/16 and the two text boxes after the task
    ''' box, or blank them when their name is empty.
    ''' </summary>
    Private Sub sect_task_Bufset()
        Dim rgb(2) As String
        Dim dcolor As System.Drawing.Color
        Dim txtno As Integer
        Dim task_id As String
        Dim task_nm As String
        Dim task_rgb As String
        Dim sect_idx As Integer

        sect_idx = 0
        task_id = sect_task(sect_idx, 0)
        task_nm = sect_task(sect_idx, 1)

        ' task_color_get fills rgb and must return "1"; any other result leaves the line's
        ' buffers, record and text boxes untouched.
        task_rgb = task_color_get(task_id, rgb)
        If task_rgb <> "1" Then
            Exit Sub
        End If


        slct_t_buf(slct_t_idx, 0) = task_id
        slct_t_buf(slct_t_idx, 1) = task_nm

        ' Column 2 receives the id again, so columns 0 and 2 hold the same value after this step.
        slct_t_buf(slct_t_idx, 2) = task_id

        slct_t_buf(slct_t_idx, 3) = rgb(0)  '' rgb
        slct_t_buf(slct_t_idx, 4) = rgb(1)  '' rgb
        slct_t_buf(slct_t_idx, 5) = rgb(2)  '' rgb

        Idata_dmybuf(slct_t_idx, 4) = task_id
        Idata_dmybuf(slct_t_idx, 7) = task_nm

        ' The colour parts are kept as text and Val turns them back into numbers, e.g. "255",
        ' "128", "0" gives FromArgb(255, 128, 0).
        dcolor = System.Drawing.Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))

        ' txtno is this line's task box; the second and third names go to txtno+1 and txtno+2, so
        ' those boxes must follow it in textboxArray.
        txtno = txtno_tbl_set(TXT_TASK, slct_t_idx)

        textboxArray(txtno).Text = task_nm
        textboxArray(txtno).BackColor = dcolor

        sect_idx = sect_idx + 1

        task_nm = sect_task(sect_idx, 1)
        If task_nm <> "" Then

            task_id = sect_task(sect_idx, 0)
            task_nm = sect_task(sect_idx, 1)

            Idata_dmybuf(slct_t_idx, 13) = task_id
            Idata_dmybuf(slct_t_idx, 14) = task_nm

            textboxArray(txtno + 1).Text = task_nm
        Else
            Idata_dmybuf(slct_t_idx, 13) = ""
            Idata_dmybuf(slct_t_idx, 14) = ""

            textboxArray(txtno + 1).Text = ""

        End If

        sect_idx = sect_idx + 1

        task_nm = sect_task(sect_idx, 1)
        If task_nm <> "" Then

            task_id = sect_task(sect_idx, 0)
            task_nm = sect_task(sect_idx, 1)

            Idata_dmybuf(slct_t_idx, 15) = task_id
            Idata_dmybuf(slct_t_idx, 16) = task_nm


            textboxArray(txtno + 2).Text = task_nm
        Else
            Idata_dmybuf(slct_t_idx, 15) = ""
            Idata_dmybuf(slct_t_idx, 16) = ""

            textboxArray(txtno + 2).Text = ""

        End If

        Exit Sub


    End Sub


    ''' <summary>
    ''' Fills the record of line idx_x from the current selection. A status of 0 becomes 1, and Val
    ''' also gives 0 for an empty or non-numeric status; any other status is kept. The three
    ''' Slct_Name values go to columns 3, 6 and 5 in that order, the time texts to 9 and 10, and
    ''' Slct_day to 8.
    ''' </summary>
    Public Sub Update_data_Subset(ByVal idx_x As Integer)

        Dim cmpidx As Integer

        cmpidx = Val(Idata_dmybuf(idx_x, 1))
        If cmpidx = 0 Then
            Idata_dmybuf(idx_x, 1) = CStr(1)
        End If

        Idata_dmybuf(idx_x, 3) = Slct_Name(0, 0)
        Idata_dmybuf(idx_x, 6) = Slct_Name(0, 1)
        Idata_dmybuf(idx_x, 5) = Slct_Name(0, 2)

        Idata_dmybuf(idx_x, 9) = slct_s_buf(idx_x, 1)
        Idata_dmybuf(idx_x, 10) = slct_e_buf(idx_x, 1)

        Idata_dmybuf(idx_x, 8) = Slct_day


    End Sub

    ''' <summary>
    ''' Copies the buffered start and end texts of line idex into record columns 9 and 10, then has
    ''' jit_time_set recompute that line; its result is not checked here.
    ''' </summary>
    Public Sub Update_date_time_set(ByVal idex As String)

        Idata_dmybuf(CInt(idex), 9) = slct_s_buf(CInt(idex), 1)
        Idata_dmybuf(CInt(idex), 10) = slct_e_buf(CInt(idex), 1)


        Call jit_time_set(idex)

        Exit Sub

    End Sub

    ''' <summary>
    ''' task_color_set takes the line as a number and task_bar_hyj takes it as the original string,
    ''' both with the same colour.
    ''' </summary>
    Private Sub line_hyj_main(ByVal t_idx As String, ByVal p_rgb() As String)

        task_color_set(CInt(t_idx), p_rgb)        ' 色設定

        task_bar_hyj(t_idx, p_rgb)         '' 色設定

        Exit Sub

    End Sub

    ''' <summary>
    ''' The row r_no goes to slct_s_idx when s_e_f is 0 and to slct_e_idx otherwise, so the other
    ''' index keeps its earlier row. slct_indx, slct_week_line and slct_time_f record the row and
    ''' side that the change handler and the set routines read.
    ''' </summary>
    Private Sub slct_index_set(ByVal s_e_f As Integer, ByVal r_no As Integer)
        If s_e_f = 0 Then
            slct_s_idx = r_no
        Else
            slct_e_idx = r_no
        End If

        slct_indx = r_no
        slct_time_f = s_e_f
        slct_week_line = r_no
        sect_txt_task = 0

    End Sub

    Private Function slct_stime_chk(ByVal idx As String) As Integer

        Dim time_idex As String     '' 時刻インデックス
        Dim stime As String

        cli_cnt = 0

        stime = slct_s_buf(CInt(idx), 1)
        If stime <> "" Then
            time_idex = slct_s_buf(CInt(idx), 0)
            cmbTime.SelectedIndex = CInt(time_idex)
            cli_cnt = 1

            Exit Function

        End If

        If slct_week_line <> 0 Then

            ' idx is text, and idx - 1 relies on implicit conversion, so line "4" reads row 3 of
            ' slct_e_buf.
            stime = slct_e_buf(CInt(idx - 1), 1)
            If stime <> "" Then
                time_idex = slct_e_buf(CInt(idx - 1), 0)
                cmbTime.SelectedIndex = CInt(time_idex)
                cli_cnt = 1
            Else
                cmbTime.SelectedIndex = 0
                cli_cnt = 1
            End If
        Else
            cmbTime.SelectedIndex = 0
            cli_cnt = 1
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' Preselects the combo for an end time: the stored end index if present, else one step after
    ''' the start index, e.g. start index 7 preselects 8. Index 0 is used when that step passes
    ''' PrvtTim_buf_cnt or no start exists. cli_cnt follows the same 0-then-1 rule as
    ''' slct_stime_chk, and the result is always 0.
    ''' </summary>
    Private Function slct_etime_chk(ByVal idx As String) As Integer

        Dim time_idex As String     '' 時刻インデックス
        Dim time_idexA As Integer
        Dim time_idexB As Integer
        Dim stime As String

        slct_etime_chk = 0

        cli_cnt = 0

        stime = slct_e_buf(CInt(idx), 1)
        If stime <> "" Then
            time_idex = slct_e_buf(CInt(idx), 0)
            cmbTime.SelectedIndex = CInt(time_idex)
            cli_cnt = 1

            Exit Function

        End If

        stime = slct_s_buf(CInt(idx), 1)
        If stime <> "" Then


            time_idexA = CInt(slct_s_buf(CInt(idx), 0))
            time_idexB = time_idexA + 1

            If time_idexB > PrvtTim_buf_cnt Then
                cmbTime.SelectedIndex = 0
                cli_cnt = 1
            Else
                cmbTime.SelectedIndex = time_idexA + 1
                cli_cnt = 1
            End If
        Else

            cmbTime.SelectedIndex = 0
            cli_cnt = 1
        End If

        Exit Function

    End Function

    ''' <summary>
    ''' AutoScrollPosition is negative once TabPage1 is scrolled, so subtracting its negation adds
    ''' it. For example, x 200 with AutoScrollPosition.X of -50 gives 150, which places the combo
    ''' over the visible box.
    ''' </summary>
    Private Sub cmb_time_hyj(ByVal x_p As String, ByVal y_p As String)

        Dim apos As Point
        Dim x_ps, y_ps As Integer
        Dim x_ps1, y_ps1 As Integer

        apos = TabPage1.AutoScrollPosition()
        x_ps = CInt(Val(x_p))
        y_ps = CInt(Val(y_p))

        x_ps1 = x_ps - ((-1) * apos.X)
        y_ps1 = y_ps - ((-1) * apos.Y)

        With cmbTime
            .Visible = True
            .Width = 55
            .Height = 20
            .Location = New Point(x_ps1, y_ps1)
        End With

        task_slct_color(0)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Runs on every index change, including those made in code. A negative index hides the combo,
    ''' and cli_cnt 0 ignores the change. Otherwise the chosen text goes into the selected box, and
    ''' the record decides the route: status 3 goes to the delete routines with Line_del_f set to 1
    ''' meanwhile, a non-zero column 2 goes to the ld_ routines, and anything else goes to
    ''' new_stime_set or new_etime_set, with slct_time_f choosing start or end.
    ''' </summary>
    Private Sub cmbTime_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTime.SelectedIndexChanged


        Dim slct_tx As String
        Dim idex As String
        Dim slct_dat_f As String

        slct_tx = ""

        If cmbTime.SelectedIndex < 0 Then
            cmbTime.Visible = False
            Exit Sub
        End If

        slct_tx = Trim(cmbTime.SelectedItem)


        ' idex is the combo index as text; the set routines store it in column 0 of the time
        ' buffers beside the text in column 1.
        idex = CStr(cmbTime.SelectedIndex)

        If cli_cnt = 0 Then
            Exit Sub
        End If


        ' textboxArray is rebuilt from the form's controls before select_textno indexes it.
        textboxArray = GetControlArrayByName(Me, "TextBox")


        textboxArray(select_textno).Text = slct_tx

        slct_dat_f = Idata_dmybuf(slct_indx, 1)

        If Val(slct_dat_f) = 3 Then
            Line_del_f = 1
            If slct_time_f = 0 Then

                new_stime_delA(idex, slct_tx)
            Else
                new_etime_delA(idex, slct_tx)
            End If
            Line_del_f = 0
            Exit Sub
        End If


        Dim wk_f As Integer
        wk_f = Val(Idata_dmybuf(slct_indx, 2))
        If wk_f <> 0 Then


            If slct_time_f = 0 Then

                ld_stime_chg(idex, slct_tx)

            Else
                ld_etime_chg(idex, slct_tx)

            End If
            cmbTime.Visible = False


        Else
            If slct_time_f = 0 Then
                new_stime_set(idex, slct_tx)

            Else
                new_etime_set(idex, slct_tx)
            End If
            cmbTime.Visible = False
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Changes the start of an existing line. Column 9 is read before stime_set_case1 runs, because
    ''' that routine can overwrite it through Update_date_time_set. If the buffered start then
    ''' differs, status column 1 becomes 2.
    ''' </summary>
    Private Sub ld_stime_chg(ByVal com_idex As String, ByVal com_item As String)

        Dim dbfstime As String
        Dim stime As String

        dbfstime = Idata_dmybuf(slct_indx, 9)

        stime_set_case1(com_idex, com_item)

        stime = slct_s_buf(slct_s_idx, 1)

        If dbfstime <> stime Then
            Idata_dmybuf(slct_indx, 1) = CStr(2)

        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Column 10 is saved before etime_set_case1 runs, and it is compared with the new text only
    ''' when that routine returns 0. A difference sets status 2 on row slct_e_idx, and focus moves
    ''' to the next box.
    ''' </summary>
    Private Sub ld_etime_chg(ByVal com_idex As String, ByVal com_item As String)

        Dim dbfetime As String
        Dim rc As Integer

        dbfetime = Idata_dmybuf(slct_indx, 10)

        rc = etime_set_case1(com_idex, com_item)


        If rc = 0 Then
            If dbfetime <> com_item Then
                Idata_dmybuf(slct_e_idx, 1) = CStr(2)
            End If

            textboxArray(select_textno + 1).Focus()
        End If


        Exit Sub

    End Sub

    ''' <summary>
    ''' Routes by the line's status in column 1: 0 goes to stime_set_case0, 1 goes to
    ''' stime_set_case1, and any other value changes no buffer.
    ''' </summary>
    Private Sub new_stime_set(ByVal com_idex As String, ByVal com_item As String)

        Select Case CInt(Val(Idata_dmybuf(slct_indx, 1)))
            Case 0

                stime_set_case0(com_idex, com_item)

            Case 1
                stime_set_case1(com_idex, com_item)

        End Select
        Exit Sub

    End Sub

    Private Sub stime_set_case0(ByVal com_idex As String, ByVal com_item As String)


        Dim rc, rc_1 As Integer
        Dim rgb(2) As String
        Dim b_etime As String
        Dim b_etextbox_tx As String
        Dim c_etime As String
        Dim t_id As String
        Dim dcolor As System.Drawing.Color
        Dim txtno As Integer

        rc = 0
        Select Case slct_indx
            Case 0
            Case Else

                '' 一ライン前入力後チェック 

                b_etime = slct_e_buf(slct_indx - 1, 1)

                If b_etime = "" Then
                    b_etextbox_tx = textboxArray(txtno_tbl_set(TXT_ETIME, slct_indx - 1)).Text

                    If b_etextbox_tx = "" Then
                        MsgBox("一ライン前の終了時間が選択されていません")
                        textboxArray(select_textno).Text = ""
                        textboxArray(select_textno).Focus()

                        Exit Sub
                    End If

                End If

                If com_item <> "" Then
                    ' time_chk_f is 1 only while se_time_chk runs.
                    time_chk_f = 1
                    rc_1 = se_time_chk(abs_time_srch(b_etime), abs_time_srch(com_item))
                    time_chk_f = 0
                    If rc_1 = 3 Then
                        MsgBox("同一時刻、または、時刻が重複しています")
                        textboxArray(select_textno).Text = ""
                        textboxArray(select_textno).Focus()
                        Exit Sub
                    End If
                End If

        End Select

        ' The start is stored even when no end exists yet; the recompute and recolour steps below
        ' run only once this line has an end.
        slct_s_buf(slct_s_idx, 0) = com_idex
        slct_s_buf(slct_s_idx, 1) = com_item
        textboxArray(select_textno + 1).Select()


        ' Clearing the start also clears this line's task box, its column 11 and its task
        ' bar, then totals are recalculated.
        If com_item = "" Then

            c_etime = slct_e_buf(slct_s_idx, 1)

            If c_etime <> "" Then

                txtno = txtno_tbl_set(TXT_JTIME, slct_s_idx)

                textboxArray(txtno).Text = ""
                Idata_dmybuf(slct_indx, 11) = CStr(0)

                task_obi_clr(slct_s_idx)

                add_job_time()

            End If

        Else

            c_etime = slct_e_buf(slct_s_idx, 1)

            If c_etime <> "" Then

                rc = 0

                ' With both times present, jit_time_set recomputes the line, and a non-zero result
                ' stops before any recolouring.
                rc = jit_time_set(CStr(slct_indx))

                If rc <> 0 Then
                    Exit Sub
                End If

                ' Column 7 holds what sect_task_Bufset writes as the task name; task_ID_get turns
                ' it into the colour for the record, the bar and the task box.
                t_id = Idata_dmybuf(slct_s_idx, 7)

                If t_id <> "" Then

                    Call task_ID_get(t_id, rgb)
                    task_color_set(slct_s_idx, rgb)
                    task_bar_hyj(CStr(slct_s_idx), rgb)

                    dcolor = System.Drawing.Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))
                    textboxArray(txtno_tbl_set(TXT_TASK, slct_s_idx)).BackColor = dcolor
                End If

            End If
        End If


        Exit Sub

    End Sub
    ''' <summary>
    ''' Start entry for a status-1 line, also used by ld_stime_chg. An overlap with the previous
    ''' end, or a result of 1 from se_timechk_main, puts the old buffered start back in the box. A
    ''' result of 2 keeps the new start but clears the job time, record columns 10 and 11 and the
    ''' bar, then re-totals.
    ''' </summary>
    Private Sub stime_set_case1(ByVal com_idex As String, ByVal com_item As String)
        Dim b_etime As String
        Dim rc As Integer
        Dim rgb(2) As String
        Dim t_id As String

        Select Case slct_indx
            Case 0

            Case Else

                If com_item <> "" Then
                    '' 一ライン前入力後チェック 

                    b_etime = slct_e_buf(slct_indx - 1, 1)
                    time_chk_f = 1
                    rc = se_time_chk(abs_time_srch(b_etime), abs_time_srch(com_item))
                    time_chk_f = 0
                    If rc = 3 Then
                        MsgBox("同一時刻、または、時刻が重複しています")
                        textboxArray(select_textno).Text = slct_s_buf(slct_s_idx, 1)
                        textboxArray(select_textno).Focus()
                        Exit Sub
                    End If
                End If
        End Select

        rc = 0

        Dim c_etime As String

        c_etime = slct_e_buf(slct_s_idx, 1)

        ' se_timechk_main gets the end first and the start second, the same order used in
        ' etime_set_case0.
        rc = se_timechk_main(c_etime, com_item)

        If rc = 1 Then
            textboxArray(select_textno).Text = slct_s_buf(slct_s_idx, 1)
            textboxArray(select_textno).Focus()
            Exit Sub
        End If


        Dim c_stxti As Integer

        If rc = 2 Then

            slct_s_buf(slct_s_idx, 0) = com_idex
            slct_s_buf(slct_s_idx, 1) = com_item

            c_stxti = txtno_tbl_set(TXT_JTIME, slct_s_idx)

            textboxArray(c_stxti).Text = ""
            Idata_dmybuf(slct_s_idx, 11) = CStr(0)
            Idata_dmybuf(slct_s_idx, 10) = CStr(0)

            task_obi_clr(slct_s_idx)

            add_job_time()

            textboxArray(select_textno + 1).Focus()
            Exit Sub

        End If

        rc = 0

        slct_s_buf(slct_s_idx, 0) = com_idex
        slct_s_buf(slct_s_idx, 1) = com_item


        ' An emptied start clears the start and job-time boxes and record columns 10 and 11, then
        ' re-totals and reselects the start box.
        If com_item = "" Then

            c_stxti = txtno_tbl_set(TXT_STIME, slct_s_idx)
            textboxArray(c_stxti).Text = ""
            c_stxti = txtno_tbl_set(TXT_JTIME, slct_s_idx)
            textboxArray(c_stxti).Text = ""
            Idata_dmybuf(slct_s_idx, 11) = CStr(0)
            Idata_dmybuf(slct_s_idx, 10) = CStr(0)

            task_obi_clr(slct_s_idx)

            add_job_time()
            c_stxti = txtno_tbl_set(TXT_STIME, slct_s_idx)
            textboxArray(c_stxti).Select()

        Else

            ' The record times are updated, job time recomputed and colours reapplied only when
            ' start, end and task are all present; otherwise the new start stays only in the
            ' buffer.
            rc = input_data_chk(CStr(slct_s_idx))

            If rc = 0 Then

                Call Update_date_time_set(CStr(slct_s_idx))


                t_id = Idata_dmybuf(slct_s_idx, 7)
                Call task_ID_get(t_id, rgb)

                task_color_set(slct_s_idx, rgb)             ' 色設定
                task_bar_hyj(CStr(slct_s_idx), rgb)         ' 色設定

                Dim dcolor As System.Drawing.Color
                dcolor = System.Drawing.Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))
                textboxArray(txtno_tbl_set(TXT_TASK, slct_s_idx)).BackColor = dcolor
                textboxArray(select_textno + 1).Focus()

            End If

        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns 1 when the line's start text, end text or slct_t_buf task name is empty, else 0. All
    ''' three are checked without stopping early, so a line with a start and task but no end returns
    ''' 1.
    ''' </summary>
    Function input_data_chk(ByVal idex As String) As Integer
        Dim s_time As String
        Dim e_time As String
        Dim t_task As String

        s_time = slct_s_buf(CInt(idex), 1)
        e_time = slct_e_buf(CInt(idex), 1)
        t_task = slct_t_buf(CInt(idex), 1)

        input_data_chk = 0

        If s_time = "" Then
            input_data_chk = 1
        End If

        If e_time = "" Then
            input_data_chk = 1
        End If

        If t_task = "" Then
            input_data_chk = 1
        End If

        Exit Function

    End Function


    ''' <summary>
    ''' Same routing as new_stime_set but for the end side; for status 1, focus also moves on after
    ''' etime_set_case1.
    ''' </summary>
    Private Sub new_etime_set(ByVal com_idex As String, ByVal com_item As String)

        Select Case CInt(Val(Idata_dmybuf(slct_indx, 1)))
            Case 0

                etime_set_case0(com_idex, com_item)

            Case 1
                etime_set_case1(com_idex, com_item)

                textboxArray(select_textno + 1).Focus()

        End Select
        Exit Sub

    End Sub

    ''' <summary>
    ''' End entry for a status-0 line, where combo index 0 counts as no time. A start index of 0
    ''' refuses the end, and an end index of 0 clears the line's job time, bar and totals.
    ''' </summary>
    Private Sub etime_set_case0(ByVal com_idex As String, ByVal com_item As String)

        Dim rgb(2) As String
        Dim rc As Integer
        Dim s_time As String
        Dim rc_1 As Integer
        Dim txtno As Integer
        Dim dcolor As System.Drawing.Color
        Dim c_stime As String


        ' Column 0 is the start's combo index, so Val gives 0 both when no start exists and when
        ' index 0 was chosen.
        c_stime = slct_s_buf(slct_e_idx, 0)

        If Val(c_stime) = 0 Then
            MsgBox("開始時間が選択されていません", 0, Msg_titl)
            ' The end is still buffered on refusal; stime_clr_chk then runs and focus goes to the
            ' box before this one.
            slct_e_buf(slct_e_idx, 0) = com_idex
            slct_e_buf(slct_e_idx, 1) = com_item
            textboxArray(select_textno).Text = ""
            stime_clr_chk()


            textboxArray(select_textno - 1).Focus()
            Exit Sub
        End If

        Dim st_time As String
        rc = 0

        st_time = slct_s_buf(slct_indx, 1)

        rc = se_timechk_main(com_item, st_time)


        ' Equal times (1) or an end before the start (2) are refused.
        If rc <> 0 Then

            textboxArray(select_textno).Text = ""

            ' com_idex is text, and implicit conversion lets "0" match 0.
            If com_idex = 0 Then
                txtno = txtno_tbl_set(TXT_JTIME, slct_e_idx)
                textboxArray(txtno).Text = ""
                Idata_dmybuf(slct_indx, 11) = CStr(0)
                slct_e_buf(slct_e_idx, 0) = com_idex
                slct_e_buf(slct_e_idx, 1) = com_item
                task_obi_clr(slct_e_idx)
                add_job_time()
                stime_clr_chk()
            End If

            textboxArray(select_textno).Focus()
            Exit Sub
        End If


        slct_e_buf(slct_e_idx, 0) = com_idex
        slct_e_buf(slct_e_idx, 1) = com_item
        If com_idex = 0 Then

            txtno = txtno_tbl_set(TXT_JTIME, slct_e_idx)
            textboxArray(txtno).Text = ""
            Idata_dmybuf(slct_indx, 11) = CStr(0)
            task_obi_clr(slct_e_idx)
            add_job_time()
            stime_clr_chk()

        Else

            ' The end is stored first, then jit_time_set recomputes this line; a non-zero result
            ' returns focus to the end box and stops.
            rc_1 = jit_time_set(CStr(slct_indx))

            If rc_1 <> 0 Then
                textboxArray(select_textno).Focus()
                Exit Sub
            End If

            ' Unless slct_week_line is 15, the new end is copied into the next line's start box
            ' and buffer when they differ. If that next line already has an end, its job time is
            ' recomputed, its column 9 updated, and its bar and task box recoloured from its task
            ' name.
            If slct_week_line <> 15 Then
                s_time = slct_s_buf(slct_e_idx + 1, 1)

                If s_time <> com_item Then
                    txtno = txtno_tbl_set(TXT_STIME, slct_e_idx + 1)
                    textboxArray(txtno).Text = com_item
                    slct_s_buf(slct_e_idx + 1, 0) = com_idex
                    slct_s_buf(slct_e_idx + 1, 1) = com_item
                    ' 次行開始時間と追加編集時間が等しい場合、スキップ
                    s_time = slct_e_buf(slct_e_idx + 1, 1)

                    If s_time <> "" Then
                        rc_1 = jit_time_set(CStr(slct_indx + 1))
                        If rc_1 <> 0 Then
                            textboxArray(select_textno).Focus()
                            Exit Sub
                        End If

                        Idata_dmybuf(slct_indx + 1, 9) = com_item

                        s_time = slct_t_buf(slct_e_idx + 1, 1)
                        If s_time <> "" Then
                            Call task_ID_get(s_time, rgb)
                            task_bar_hyj(CStr(slct_e_idx + 1), rgb)    '' 表示色決定
                            dcolor = System.Drawing.Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))
                            textboxArray(txtno_tbl_set(TXT_TASK, slct_e_idx + 1)).BackColor = dcolor
                        End If

                    End If
                End If
                textboxArray(select_textno + 1).Focus()
            Else

                ' When slct_week_line is 15, nothing is carried to another line; this line is
                ' recomputed again and recoloured from its own task name.
                s_time = slct_e_buf(slct_e_idx, 1)

                If s_time <> "" Then
                    rc_1 = jit_time_set(CStr(slct_indx))

                    If rc_1 <> 0 Then
                        textboxArray(select_textno).Focus()
                        Exit Sub
                    End If

                    s_time = slct_t_buf(slct_e_idx, 1)

                    If s_time <> "" Then
                        Call task_ID_get(s_time, rgb)
                        task_bar_hyj(CStr(slct_e_idx), rgb)
                        dcolor = System.Drawing.Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))
                        textboxArray(txtno_tbl_set(TXT_TASK, slct_e_idx)).BackColor = dcolor
                    End If
                End If
                textboxArray(select_textno + 1).Focus()

            End If
        End If


        Exit Sub

    End Sub

End Class
