' Handles the Enter and Click events for the start-time, end-time, task and last boxes of rows 4
' to 15 of a grid, plus the delete and save buttons. The handlers for a row's start and end time
' boxes store the box number in select_textno and pass a column (0 for start, 1 for end) and the
' row to slct_index_set. They then run a time check and place the single shared cmbTime picker
' beside the box. A task box hides the picker, records its row in slct_t_idx and highlights it,
' and each row's last box clears that highlight. btnDel and ld_task_del act on the row in
' slct_t_idx, and the task boxes here set it on Enter. btnsave calls Database_set, with save_on
' set to 1, only when ChgData_chk finds a changed row in update_buf.
Partial Public Class Nipou_F_p3
    Inherits System.Windows.Forms.Form

    Private Const DEF_TNO_S As Integer = 11
    Private Const DEF_TNO_E As Integer = 30

    ''' <summary>
    ''' Left edge given to cmb_time_hyj for every end-time box, so the picker for an end box opens
    ''' 55 to the right of where it opens for the start box of the same row.
    ''' </summary>
    Private Const CMB_1_XPOINT_E As Integer = 65

    '保存処理　追加時にもインデックスとして使用

    Private Sub TextBox31_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox31.Enter
        ' A task box takes no time value, so the shared picker that a time box may have left open
        ' is hidden first.
        cmbTime.Visible = False
        ' slct_t_idx is the row that btnDel and ld_task_del work on, and entering a task box is
        ' how it comes to point at this row (row 4 here).
        slct_t_idx = 4
        ' Each row spans seven box numbers: start at 7 × row, end at 7 × row + 1 and task at 7 ×
        ' row + 2.
        sect_txt_task = 30

        ' task_slct_color receives the task box number (30 = 7 × 4 + 2), while the handlers for
        ' each row's last box pass 0 to it instead.
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' TextBox35 is box 34 = 7 × 4 + 6, the last box of row 4. Entering it passes 0 to drop the
    ''' highlight and hides the picker, but it leaves slct_t_idx as it was, so btnDel still targets
    ''' row 4.
    ''' </summary>
    Private Sub TextBox35_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox35.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Click and Enter run the same steps, so clicking a start box that already has focus still
    ''' reopens the picker.
    ''' </summary>
    Private Sub TextBox36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox36.Click
        Dim rtn As Integer

        ' select_textno holds the box number, one less than the digits in the control's name
        ' (TextBox36 is box 35 = 7 × 5).
        select_textno = 35
        ' The next line passes slct_indx to the check, so slct_index_set (column 0 = start, row 5)
        ' has to run before it.
        Call slct_index_set(0, 5)

        ' For start boxes the check's result goes into rtn but is never tested, so the picker
        ' opens whatever the check returns.
        rtn = slct_stime_chk(slct_indx)

        ' The picker's y position is 20 × row + 120, e.g. row 5 gives 220 and row 15 gives 420.
        ' Start boxes use x = CMB_1_XPOINT_S (10) and end boxes use x = CMB_1_XPOINT_E (65).
        Call cmb_time_hyj(CMB_1_XPOINT_S, 220)

    End Sub

    ''' <summary>
    ''' Same steps as TextBox36_Click, so the box number 35, row 5 and y 220 have to be kept the
    ''' same in both handlers.
    ''' </summary>
    Private Sub TextBox36_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox36.Enter
        Dim rtn As Integer

        select_textno = 35
        Call slct_index_set(0, 5)

        rtn = slct_stime_chk(slct_indx)    'START 時刻使用状況チェック
        Call cmb_time_hyj(CMB_1_XPOINT_S, 220)

    End Sub

    ''' <summary>
    ''' End box of row 5, box 36 = 7 × 5 + 1, column 1.
    ''' </summary>
    Private Sub TextBox37_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox37.Click
        Dim rtn As Integer
        select_textno = 36
        Call slct_index_set(1, 5)

        rtn = slct_etime_chk(slct_indx)
        ' Unlike the start boxes, the picker opens only when the end-time check returns something
        ' other than 1. On 1, this handler does not touch cmbTime.
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 220)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as TextBox37_Click, and both handlers must change together.
    ''' </summary>
    Private Sub TextBox37_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox37.Enter
        Dim rtn As Integer
        select_textno = 36
        Call slct_index_set(1, 5)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 220)
        End If

    End Sub

    ''' <summary>
    ''' Task box of row 5: slct_t_idx becomes 5 and the highlighted box is 37 = 7 × 5 + 2.
    ''' </summary>
    Private Sub TextBox38_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox38.Enter
        cmbTime.Visible = False
        slct_t_idx = 5
        sect_txt_task = 37
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 5 (box 41 = 7 × 5 + 6) clears the highlight.
    ''' </summary>
    Private Sub TextBox42_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox42.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 6: box 42 = 7 × 6, and the picker goes to y = 20 × 6 + 120 = 240.
    ''' </summary>
    Private Sub TextBox43_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox43.Click
        Dim rtn As Integer
        select_textno = 42
        Call slct_index_set(0, 6)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 240)
    End Sub

    Private Sub TextBox43_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox43.Enter
        Dim rtn As Integer
        select_textno = 42
        Call slct_index_set(0, 6)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 240)
    End Sub

    ''' <summary>
    ''' End box of row 6: box 43, and the picker goes to x 65, y 240 when the check does not return
    ''' 1.
    ''' </summary>
    Private Sub TextBox44_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox44.Click
        Dim rtn As Integer
        select_textno = 43
        Call slct_index_set(1, 6)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 240)
        End If
    End Sub

    Private Sub TextBox44_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox44.Enter
        Dim rtn As Integer
        select_textno = 43
        Call slct_index_set(1, 6)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 240)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 6: box 44 = 7 × 6 + 2.
    ''' </summary>
    Private Sub TextBox45_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox45.Enter
        cmbTime.Visible = False
        slct_t_idx = 6
        sect_txt_task = 44
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 6, box 48.
    ''' </summary>
    Private Sub TextBox49_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox49.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 7: box 49, y 260.
    ''' </summary>
    Private Sub TextBox50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox50.Click
        Dim rtn As Integer
        select_textno = 49
        Call slct_index_set(0, 7)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 260)
    End Sub

    Private Sub TextBox50_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox50.Enter
        Dim rtn As Integer
        select_textno = 49
        Call slct_index_set(0, 7)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 260)
    End Sub

    ''' <summary>
    ''' End box of row 7: box 50, y 260.
    ''' </summary>
    Private Sub TextBox51_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox51.Click
        Dim rtn As Integer
        select_textno = 50
        Call slct_index_set(1, 7)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 260)
        End If
    End Sub

    Private Sub TextBox51_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox51.Enter
        Dim rtn As Integer
        select_textno = 50
        Call slct_index_set(1, 7)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 260)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 7: box 51.
    ''' </summary>
    Private Sub TextBox52_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox52.Enter
        cmbTime.Visible = False
        slct_t_idx = 7
        sect_txt_task = 51
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 7: box 55 = 7 × 7 + 6.
    ''' </summary>
    Private Sub TextBox56_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox56.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 8: box 56, y 280.
    ''' </summary>
    Private Sub TextBox57_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox57.Click
        Dim rtn As Integer
        select_textno = 56
        Call slct_index_set(0, 8)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 280)
    End Sub

    Private Sub TextBox57_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox57.Enter
        Dim rtn As Integer
        select_textno = 56
        Call slct_index_set(0, 8)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 280)
    End Sub

    ''' <summary>
    ''' End box of row 8: box 57.
    ''' </summary>
    Private Sub TextBox58_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox58.Click
        Dim rtn As Integer
        select_textno = 57
        Call slct_index_set(1, 8)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 280)
        End If
    End Sub

    Private Sub TextBox58_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox58.Enter
        Dim rtn As Integer
        select_textno = 57
        Call slct_index_set(1, 8)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 280)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 8: box 58.
    ''' </summary>
    Private Sub TextBox59_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox59.Enter
        cmbTime.Visible = False
        slct_t_idx = 8
        sect_txt_task = 58
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 8: box 62.
    ''' </summary>
    Private Sub TextBox63_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox63.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 9: box 63, y = 20 × 9 + 120 = 300.
    ''' </summary>
    Private Sub TextBox64_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox64.Click
        Dim rtn As Integer
        select_textno = 63
        Call slct_index_set(0, 9)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 300)
    End Sub

    Private Sub TextBox64_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox64.Enter
        Dim rtn As Integer
        select_textno = 63
        Call slct_index_set(0, 9)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 300)
    End Sub

    ''' <summary>
    ''' End box of row 9: box 64.
    ''' </summary>
    Private Sub TextBox65_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox65.Click
        Dim rtn As Integer
        select_textno = 64
        Call slct_index_set(1, 9)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 300)
        End If
    End Sub

    Private Sub TextBox65_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox65.Enter
        Dim rtn As Integer
        select_textno = 64
        Call slct_index_set(1, 9)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 300)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 9: box 65.
    ''' </summary>
    Private Sub TextBox66_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox66.Enter
        cmbTime.Visible = False
        slct_t_idx = 9
        sect_txt_task = 65
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 9: box 69.
    ''' </summary>
    Private Sub TextBox70_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox70.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 10: box 70, y 320.
    ''' </summary>
    Private Sub TextBox71_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox71.Click
        Dim rtn As Integer
        select_textno = 70
        Call slct_index_set(0, 10)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 320)
    End Sub

    Private Sub TextBox71_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox71.Enter
        Dim rtn As Integer
        select_textno = 70
        Call slct_index_set(0, 10)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 320)
    End Sub

    ''' <summary>
    ''' End box of row 10: box 71.
    ''' </summary>
    Private Sub TextBox72_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox72.Click
        Dim rtn As Integer
        select_textno = 71
        Call slct_index_set(1, 10)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 320)
        End If
    End Sub

    Private Sub TextBox72_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox72.Enter
        Dim rtn As Integer
        select_textno = 71
        Call slct_index_set(1, 10)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 320)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 10: box 72.
    ''' </summary>
    Private Sub TextBox73_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox73.Enter
        cmbTime.Visible = False
        slct_t_idx = 10
        sect_txt_task = 72
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 10: box 76.
    ''' </summary>
    Private Sub TextBox77_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox77.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 11: box 77, y 340.
    ''' </summary>
    Private Sub TextBox78_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox78.Click
        Dim rtn As Integer
        select_textno = 77
        Call slct_index_set(0, 11)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 340)
    End Sub

    Private Sub TextBox78_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox78.Enter
        Dim rtn As Integer
        select_textno = 77
        Call slct_index_set(0, 11)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 340)
    End Sub

    ''' <summary>
    ''' End box of row 11: box 78.
    ''' </summary>
    Private Sub TextBox79_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox79.Click
        Dim rtn As Integer
        select_textno = 78
        Call slct_index_set(1, 11)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 340)
        End If
    End Sub

    Private Sub TextBox79_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox79.Enter
        Dim rtn As Integer
        select_textno = 78
        Call slct_index_set(1, 11)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 340)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 11: box 79.
    ''' </summary>
    Private Sub TextBox80_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox80.Enter
        cmbTime.Visible = False
        slct_t_idx = 11
        sect_txt_task = 79
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 11: box 83.
    ''' </summary>
    Private Sub TextBox84_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox84.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 12: box 84, y 360.
    ''' </summary>
    Private Sub TextBox85_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox85.Click
        Dim rtn As Integer
        select_textno = 84
        Call slct_index_set(0, 12)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 360)
    End Sub

    Private Sub TextBox85_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox85.Enter
        Dim rtn As Integer
        select_textno = 84
        Call slct_index_set(0, 12)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 360)
    End Sub

    ''' <summary>
    ''' End box of row 12: box 85.
    ''' </summary>
    Private Sub TextBox86_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox86.Click
        Dim rtn As Integer
        select_textno = 85
        Call slct_index_set(1, 12)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 360)
        End If
    End Sub

    Private Sub TextBox86_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox86.Enter
        Dim rtn As Integer
        select_textno = 85
        Call slct_index_set(1, 12)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 360)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 12: box 86.
    ''' </summary>
    Private Sub TextBox87_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox87.Enter
        cmbTime.Visible = False
        slct_t_idx = 12
        sect_txt_task = 86
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 12: box 90.
    ''' </summary>
    Private Sub TextBox91_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox91.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 13: box 91, y 380.
    ''' </summary>
    Private Sub TextBox92_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox92.Click
        Dim rtn As Integer
        select_textno = 91
        Call slct_index_set(0, 13)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 380)
    End Sub

    Private Sub TextBox92_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox92.Enter
        Dim rtn As Integer
        select_textno = 91
        Call slct_index_set(0, 13)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 380)
    End Sub

    ''' <summary>
    ''' End box of row 13: box 92.
    ''' </summary>
    Private Sub TextBox93_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox93.Click
        Dim rtn As Integer
        select_textno = 92
        Call slct_index_set(1, 13)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 380)
        End If
    End Sub

    Private Sub TextBox93_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox93.Enter
        Dim rtn As Integer
        select_textno = 92
        Call slct_index_set(1, 13)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 380)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 13: box 93.
    ''' </summary>
    Private Sub TextBox94_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox94.Enter
        cmbTime.Visible = False
        slct_t_idx = 13
        sect_txt_task = 93
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 13: box 97.
    ''' </summary>
    Private Sub TextBox98_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox98.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 14: box 98, y 400.
    ''' </summary>
    Private Sub TextBox99_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox99.Click
        Dim rtn As Integer
        select_textno = 98
        Call slct_index_set(0, 14)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 400)
    End Sub

    Private Sub TextBox99_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox99.Enter
        Dim rtn As Integer
        select_textno = 98
        Call slct_index_set(0, 14)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 400)
    End Sub

    ''' <summary>
    ''' End box of row 14: box 99.
    ''' </summary>
    Private Sub TextBox100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox100.Click
        Dim rtn As Integer
        select_textno = 99
        Call slct_index_set(1, 14)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 400)
        End If
    End Sub

    Private Sub TextBox100_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox100.Enter
        Dim rtn As Integer
        select_textno = 99
        Call slct_index_set(1, 14)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 400)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 14: box 100 = 7 × 14 + 2.
    ''' </summary>
    Private Sub TextBox101_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox101.Enter
        cmbTime.Visible = False
        slct_t_idx = 14
        sect_txt_task = 100
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 14: box 104.
    ''' </summary>
    Private Sub TextBox105_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox105.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Start box of row 15, the last row handled here: box 105, y 420.
    ''' </summary>
    Private Sub TextBox106_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox106.Click
        Dim rtn As Integer
        select_textno = 105
        Call slct_index_set(0, 15)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 420)
    End Sub

    Private Sub TextBox106_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox106.Enter
        Dim rtn As Integer
        select_textno = 105
        Call slct_index_set(0, 15)

        rtn = slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 420)
    End Sub

    ''' <summary>
    ''' End box of row 15: box 106, x 65, y 420.
    ''' </summary>
    Private Sub TextBox107_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox107.Click
        Dim rtn As Integer
        select_textno = 106
        Call slct_index_set(1, 15)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 420)
        End If
    End Sub

    Private Sub TextBox107_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox107.Enter
        Dim rtn As Integer
        select_textno = 106
        Call slct_index_set(1, 15)

        rtn = slct_etime_chk(slct_indx)
        If rtn <> 1 Then
            Call cmb_time_hyj(CMB_1_XPOINT_E, 420)
        End If
    End Sub

    ''' <summary>
    ''' Task box of row 15: box 107 = 7 × 15 + 2.
    ''' </summary>
    Private Sub TextBox108_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox108.Enter
        cmbTime.Visible = False
        slct_t_idx = 15
        sect_txt_task = 107
        Call task_slct_color(sect_txt_task)
    End Sub

    ''' <summary>
    ''' Last box of row 15: box 111 = 7 × 15 + 6.
    ''' </summary>
    Private Sub TextBox112_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox112.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    ''' <summary>
    ''' Deletes the row in slct_t_idx, which is the row of the task box entered most recently.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        Dim ld_id As Integer

        ' Column 2 of Idata_dmybuf holds the row's id as text. Val reads the leading number, so
        ' text that does not start with digits gives 0.
        ld_id = Val(Idata_dmybuf(slct_t_idx, 2))

        ' With a nonzero id, column 1 is set to 3 and column 2 is rewritten with the numeric id
        ' before the clear. ld_task_del empties only columns 4 to 23, so both values are kept.
        If ld_id <> 0 Then
            Idata_dmybuf(slct_t_idx, 1) = 3

            Idata_dmybuf(slct_t_idx, 2) = ld_id
            Call ld_task_del(ld_id)         '削除タスク
        Else
            ' With id 0, columns 1 and 2 are left alone, and the row is only cleared on screen and
            ' in its buffers.
            Call ld_task_del(ld_id)         '未登録タスク　形象クリアー
        End If

    End Sub
    ''' <summary>
    ''' Works on row slct_t_idx. It empties the start, end and task selection buffers and the row's
    ''' text boxes, clears its band, recalculates through add_job_time, and empties columns 4 to 23
    ''' of Idata_dmybuf.
    ''' </summary>
    Public Sub ld_task_del(ByVal ld_id As Integer)
        Dim i As Integer
        Dim txtno As Integer

        ' Column 0 of the start buffer goes to 0 and column 1 to an empty string. txtno_tbl_set
        ' turns a box kind and a row into an index into textboxArray.
        slct_s_buf(slct_t_idx, 0) = 0
        slct_s_buf(slct_t_idx, 1) = ""
        txtno = txtno_tbl_set(TXT_STIME, slct_t_idx)
        textboxArray(txtno).Text = ""    'START時刻　クリアー

        ' The end buffer is reset the same way as the start buffer.
        slct_e_buf(slct_t_idx, 0) = 0
        slct_e_buf(slct_t_idx, 1) = ""
        txtno = txtno_tbl_set(TXT_ETIME, slct_t_idx)
        textboxArray(txtno).Text = ""

        ' The boxes of kind TXT_JTIME and TXT_MEMO are cleared on screen only, since no buffer is
        ' reset for them here.
        txtno = txtno_tbl_set(TXT_JTIME, slct_t_idx)
        textboxArray(txtno).Text = ""

        txtno = txtno_tbl_set(TXT_MEMO, slct_t_idx)
        textboxArray(txtno).Text = ""

        '時間クリアー
        slct_t_buf(slct_t_idx, 0) = 0
        ' Column 0 of slct_t_buf was set to 0 just above, and columns 1 to 5 are emptied here.
        For i = 1 To 5
            slct_t_buf(slct_t_idx, i) = ""
        Next i

        txtno = txtno_tbl_set(TXT_TASK, slct_t_idx)
        textboxArray(txtno).Text = ""   '配分率

        ' The two boxes after the task box are reached by offset (txtno + 1 and txtno + 2), so
        ' they must stay right after it in textboxArray.
        textboxArray(txtno + 1).Text = ""  '内容 
        textboxArray(txtno + 2).Text = "" '場所

        ' task_obi_clr gets the same row index as the buffers.
        Call task_obi_clr(slct_t_idx)

        ' add_job_time runs after this row's time and task buffers and boxes are emptied, so
        ' anything it reads for this row is already cleared.
        Call add_job_time()

        ' Only columns 4 to 23 are emptied, which keeps columns 1 and 2 as btnDel set them.
        For i = 4 To 23
            Idata_dmybuf(slct_t_idx, i) = ""
        Next i

        ' Moving focus back to the row's task box runs that box's Enter handler again, so
        ' slct_t_idx and the highlight stay on the same row after the clear.
        textboxArray(sect_txt_task).Select()

    End Sub
    ''' <summary>
    ''' Calls Database_set only when ChgData_chk reports at least one changed row.
    ''' </summary>
    Private Sub btnsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnsave.Click
        Dim rtn As Integer

        rtn = ChgData_chk()

        If rtn = 1 Then
            ' save_on is 1 while Database_set runs and is set back to 0 after it returns.
            save_on = 1
            Call Database_set()

            save_on = 0
        Else
            ' When there is no changed row, shows a message and moves focus to Lbl_year.
            MsgBox("データベースへ登録する項目がありません", 0, Msg_titl)
            Lbl_year.Select()
        End If

    End Sub
    ''' <summary>
    ''' Returns 1 if any row of update_buf has a non-empty column 1 and 0 otherwise. It leaves the
    ''' number of such rows in Chg_data_cnt.
    ''' </summary>
    Public Function ChgData_chk() As Integer
        Dim rtn As Integer
        Dim i As Integer
        Dim upd_cnd As String

        ' update_data_chk is called before the scan on every call of this function.
        Call update_data_chk()

        rtn = 0
        ' Chg_data_cnt is reset on each call, so it counts only the current scan and does not add
        ' up across saves.
        Chg_data_cnt = 0
        ' Rows 0 to MAX_LINE_S are read, both ends included. For example, if only rows 2 and 7
        ' have text in column 1, the function returns 1 and Chg_data_cnt is 2.
        For i = 0 To MAX_LINE_S
            upd_cnd = update_buf(i, 1)

            If upd_cnd <> "" Then
                rtn = 1
                Chg_data_cnt += 1
            End If
        Next i

        Return rtn
    End Function
End Class
