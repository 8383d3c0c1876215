' Loads one day's work records into a grid of seven textboxes per line and draws each record as a
' coloured horizontal bar on PictureBox2. load_data_hyj filters load_buf by Slct_day, fills the
' boxes and the shared per-line buffers, finds each record's time positions and task colour, then
' draws through task_bar_hyj, Line_hyj1, line_end_chk, obj_pen_set and Line_hyj_sub. Those steps
' store endpoints and pens in twenty bar slots, which PictureBox2_Paint draws on each repaint.
' Textboxes are found by name through reflection in GetControlArrayByName. bk_t_idx and
' input_line_cnt keep growing across loads until home_clr resets them with every other buffer.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class Nipou_F_p3
    Inherits System.Windows.Forms.Form

    '描画オブジェクト用変数

    Private Sub load_data_hyj()
        ' Fills a display line for each record in load_buf whose column 8 equals Slct_day, in
        ' record order. d_line counts matching records and indexes the textboxes, selection
        ' buffers, colour table and bar slot. input_line_cnt is advanced separately and picks the
        ' seven-box range given to text_box_hyouji. p_rgb is declared once for the whole loop.
        Dim i As Integer, x_idx As String
        Dim cnt3 As Integer
        Dim color_cd As Color
        Dim tanto_code As String
        Dim hiduke As String
        Dim j As Integer
        Dim cnt As Integer
        Dim task_name As String
        Dim e_time As String
        Dim s_time As String
        Dim p_code As String
        Dim d_line As Integer
        Dim p_rgb(2) As String
        d_line = 0
        For i = 0 To load_rcd_cnt
            ' Stops when the record index, not the line count, reaches MAX_LINE; this exit still
            ' totals the worked time but skips the closing text_box_hyouji call.
            If i = MAX_LINE Then
                add_job_time()
                Exit Sub
            End If
            hiduke = load_buf(i, 8)
            If Slct_day = hiduke Then
                slct_arryf = 0 'slect start or end
                textboxArray = GetControlArrayByName(Me, "TextBox")
                cnt3 = d_line * 7
                textboxArray(cnt3).Text = load_buf(i, 9)
                textboxArray(cnt3 + 1).Text = load_buf(i, 10)
                textboxArray(cnt3 + 5).Text = load_buf(i, 11)
                textboxArray(cnt3 + 6).Text = load_buf(i, 12)
                task_name = load_buf(i, 7)
                e_time = load_buf(i, 14)
                s_time = load_buf(i, 16)
                textboxArray(cnt3 + 2).Text = task_name
                textboxArray(cnt3 + 3).Text = e_time
                textboxArray(cnt3 + 4).Text = s_time
                ' set_posj spans seven numbers from input_line_cnt*7+1; with input_line_cnt 2 that
                ' is 15 to 21, one more than the zero-based textboxArray indexes 14 to 20 of that
                ' line.
                cnt = input_line_cnt * 7
                set_posj(0) = cnt + 1
                set_posj(1) = cnt + 7
                text_box_hyouji(0, set_posj)

                input_line_cnt = input_line_cnt + 1

                slct_t_buf(d_line, 1) = load_buf(i, 7)
                slct_s_buf(d_line, 1) = load_buf(i, 9)
                slct_e_buf(d_line, 1) = load_buf(i, 10)
                memo_buf(d_line) = load_buf(i, 12)
                jit_time(d_line) = load_buf(i, 11)

                ' Idata_buf and Idata_dmybuf get the same columns 2 to 17 of the record; their
                ' other columns keep what home_clr left.
                Idata_buf(d_line, 2) = load_buf(i, 2)
                Idata_buf(d_line, 3) = load_buf(i, 3)
                Idata_buf(d_line, 6) = load_buf(i, 6)
                Idata_buf(d_line, 5) = load_buf(i, 5)
                Idata_buf(d_line, 8) = load_buf(i, 8)
                Idata_buf(d_line, 7) = load_buf(i, 7)
                Idata_buf(d_line, 4) = load_buf(i, 4)
                Idata_buf(d_line, 9) = load_buf(i, 9)
                Idata_buf(d_line, 10) = load_buf(i, 10)
                Idata_buf(d_line, 17) = load_buf(i, 17)
                Idata_buf(d_line, 12) = load_buf(i, 12)
                Idata_buf(d_line, 11) = load_buf(i, 11)
                Idata_buf(d_line, 13) = load_buf(i, 13)
                Idata_buf(d_line, 14) = load_buf(i, 14)
                Idata_buf(d_line, 15) = load_buf(i, 15)
                Idata_buf(d_line, 16) = load_buf(i, 16)

                Idata_dmybuf(d_line, 2) = load_buf(i, 2)
                Idata_dmybuf(d_line, 3) = load_buf(i, 3)
                Idata_dmybuf(d_line, 6) = load_buf(i, 6)
                Idata_dmybuf(d_line, 5) = load_buf(i, 5)
                Idata_dmybuf(d_line, 8) = load_buf(i, 8)
                Idata_dmybuf(d_line, 7) = load_buf(i, 7)
                Idata_dmybuf(d_line, 4) = load_buf(i, 4)
                Idata_dmybuf(d_line, 9) = load_buf(i, 9)
                Idata_dmybuf(d_line, 10) = load_buf(i, 10)
                Idata_dmybuf(d_line, 17) = load_buf(i, 17)
                Idata_dmybuf(d_line, 12) = load_buf(i, 12)
                Idata_dmybuf(d_line, 11) = load_buf(i, 11)
                Idata_dmybuf(d_line, 13) = load_buf(i, 13)
                Idata_dmybuf(d_line, 14) = load_buf(i, 14)
                Idata_dmybuf(d_line, 15) = load_buf(i, 15)
                Idata_dmybuf(d_line, 16) = load_buf(i, 16)

                ' Turns the start and end times into 1-based positions in PrvtTim_buf by a linear
                ' search over its 200 entries. A time at PrvtTim_buf(3) gives 4, and a time not
                ' found gives 201. Line_hyj1 later subtracts 1.
                s_time = load_buf(i, 9)
                e_time = load_buf(i, 10)
                j = 1
                For cnt = 0 To 199
                    x_idx = PrvtTim_buf(cnt)
                    If x_idx = s_time Then
                        Exit For
                    Else
                        j = j + 1
                    End If
                Next
                slct_s_buf(d_line, 0) = j
                j = 1
                For cnt = 0 To 199
                    x_idx = PrvtTim_buf(cnt)
                    If x_idx = e_time Then
                        Exit For
                    Else
                        j = j + 1
                    End If
                Next
                slct_e_buf(d_line, 0) = j
                task_name = load_buf(i, 7)
                ' Counts only PrvtT_buf rows whose column 7 is numerically 0, so the result is the
                ' task's 1-based rank among those rows. Other rows are passed over without
                ' counting, and a task not found gets that row count plus one.
                j = 1
                For cnt = 0 To (PrvtT_buf_cnt - 1)
                    hiduke = PrvtT_buf(cnt, 2)
                    e_time = PrvtT_buf(cnt, 7)
                    If Val(e_time) = 0 Then
                        If hiduke = task_name Then
                            Exit For
                        Else
                            j = j + 1
                        End If
                    End If
                Next
                slct_t_buf(d_line, 0) = j
                tanto_code = load_buf(i, 7)
                ' task_ID_get writes p_rgb only on a match, so a task with no match keeps the
                ' previous line's colour.
                p_code = task_ID_get(tanto_code, p_rgb)
                task_color_set(d_line, p_rgb)
                ' The colour is stored in task_color before task_bar_hyj, because line_end_chk
                ' takes the pen colour from task_color and not from p_rgb.
                task_bar_hyj(d_line, p_rgb)

                slct_t_buf(d_line, 2) = p_code
                slct_t_buf(d_line, 3) = p_rgb(0)
                slct_t_buf(d_line, 4) = p_rgb(1)
                slct_t_buf(d_line, 5) = p_rgb(2)
                ' Val turns each stored text component into a number; Color.FromArgb throws if any
                ' is outside 0 to 255.
                color_cd = Color.FromArgb(Val(p_rgb(0)), Val(p_rgb(1)), Val(p_rgb(2)))
                textboxArray(cnt3 + 2).BackColor = color_cd
                d_line = d_line + 1
            End If
        Next i
        ' After the loop, the next unused seven-box range (input_line_cnt*7+1 to +7) goes to
        ' text_box_hyouji, then the worked-time total is recomputed.
        cnt = input_line_cnt * 7
        set_posj(0) = cnt + 1
        set_posj(1) = cnt + 7
        text_box_hyouji(0, set_posj)
        add_job_time()
    End Sub
    ''' <summary>
    ''' Finds the first PrvtT_buf row in 0 to C_TASK_BMAX whose column 2 equals name and returns its
    ''' column 1, copying columns 4 to 6 into rgb. The array is passed as a reference, so the caller
    ''' sees the colour. Returns "" and leaves rgb as it was when nothing matches.
    ''' </summary>
    Function task_ID_get(ByVal name As String, ByVal rgb() As String) As String
        Dim cnt As Integer
        Dim code As String
        Dim rtn As String
        rtn = ""
        For cnt = 0 To C_TASK_BMAX
            code = PrvtT_buf(cnt, 2)
            If name = code Then
                rtn = PrvtT_buf(cnt, 1)
                rgb(0) = PrvtT_buf(cnt, 4)
                rgb(1) = PrvtT_buf(cnt, 5)
                rgb(2) = PrvtT_buf(cnt, 6)
                Exit For
            End If
        Next cnt
        task_ID_get = rtn
    End Function
    ''' <summary>
    ''' Stores the numeric RGB for display line idx; Val reads leading digits, so "120" gives 120
    ''' and "" gives 0.
    ''' </summary>
    Public Sub task_color_set(ByVal idx As Integer, ByVal w_rgb() As String)
        task_color(idx, 0) = CInt(Val(w_rgb(0)))
        task_color(idx, 1) = CInt(Val(w_rgb(1)))
        task_color(idx, 2) = CInt(Val(w_rgb(2)))

    End Sub
    ''' <summary>
    ''' Does the same lookup as task_ID_get but keyed on column 1. Returns "1" with rgb filled on a
    ''' match. Otherwise it shows a message box saying the selected code does not exist and returns
    ''' "".
    ''' </summary>
    Public Function task_color_get(ByVal p_code As String, ByVal rgb() As String) As String
        Dim cnt As Integer
        Dim code As String
        Dim rtn As String
        rtn = ""
        For cnt = 0 To C_TASK_BMAX
            code = PrvtT_buf(cnt, 1)
            If p_code = code Then

                rgb(0) = PrvtT_buf(cnt, 4)
                rgb(1) = PrvtT_buf(cnt, 5)
                rgb(2) = PrvtT_buf(cnt, 6)
                rtn = "1"
                Exit For
            End If
        Next cnt
        If rtn <> "1" Then
            MessageBox.Show("選択されたコードがありません")
        End If
        task_color_get = rtn
    End Function
    ''' <summary>
    ''' t_idx carries the display-line index as text and is passed on both as text and as an
    ''' integer; the integer selects the task_color row.
    ''' </summary>
    Private Sub task_bar_hyj(ByVal t_idx As String, ByVal rgb() As String)
        Dim idx As Integer
        idx = CInt(Val(t_idx))
        Line_hyj1(t_idx, idx)
    End Sub
    ''' <summary>
    ''' Slots 0 to 19 map to objPen1 to objPen20, the same pairing PictureBox2_Paint uses; any other
    ''' slot number changes no pen.
    ''' </summary>
    Private Sub obj_pen_set(ByVal tl_idx As Integer, ByVal p_rgb() As Integer)

        Select Case tl_idx
            Case 0
                With objPen1
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 1
                With objPen2
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 2
                With objPen3
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 3
                With objPen4
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 4
                With objPen5
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 5
                With objPen6
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With

            Case 6
                With objPen7
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With

            Case 7
                With objPen8
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 8
                With objPen9
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 9
                With objPen10
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 10
                With objPen11
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 11
                With objPen12
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 12
                With objPen13
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 13
                With objPen14
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 14
                With objPen15
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 15
                With objPen16
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 16
                With objPen17
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 17
                With objPen18
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 18
                With objPen19
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
            Case 19
                With objPen20
                    .Width = C_PEN_WID
                    .Color = Color.FromArgb(p_rgb(0), p_rgb(1), p_rgb(2))
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Turns the line's stored 1-based start and end positions into 0-based axis positions, then
    ''' hands start, end and colour row to line_end_chk. Returns Nothing.
    ''' </summary>
    Function Line_hyj1(ByVal x_idx As String, ByVal tl_idx As Integer)
        Dim s_idx As Integer
        Dim e_idx As Integer
        Dim pos(2) As Integer
        s_idx = CInt((Val(slct_s_buf(CInt(x_idx), 0)) - 1))
        e_idx = CInt((Val(slct_e_buf(CInt(x_idx), 0)) - 1))
        pos(0) = s_idx
        pos(1) = e_idx
        pos(2) = tl_idx
        line_end_chk(pos, x_idx)
        Line_hyj1 = Nothing
    End Function
    ''' <summary>
    ''' Draws all twenty slots on every paint; a cleared slot has both ends at (0,0), a zero-length
    ''' line at the origin.
    ''' </summary>
    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint

        e.Graphics.DrawLine(objPen1, sngStartX1(0), sngStartY1(0), sngX1(0), sngY1(0))
        e.Graphics.DrawLine(objPen2, sngStartX1(1), sngStartY1(1), sngX1(1), sngY1(1))
        e.Graphics.DrawLine(objPen3, sngStartX1(2), sngStartY1(2), sngX1(2), sngY1(2))
        e.Graphics.DrawLine(objPen4, sngStartX1(3), sngStartY1(3), sngX1(3), sngY1(3))
        e.Graphics.DrawLine(objPen5, sngStartX1(4), sngStartY1(4), sngX1(4), sngY1(4))
        e.Graphics.DrawLine(objPen6, sngStartX1(5), sngStartY1(5), sngX1(5), sngY1(5))
        e.Graphics.DrawLine(objPen7, sngStartX1(6), sngStartY1(6), sngX1(6), sngY1(6))
        e.Graphics.DrawLine(objPen8, sngStartX1(7), sngStartY1(7), sngX1(7), sngY1(7))
        e.Graphics.DrawLine(objPen9, sngStartX1(8), sngStartY1(8), sngX1(8), sngY1(8))
        e.Graphics.DrawLine(objPen10, sngStartX1(9), sngStartY1(9), sngX1(9), sngY1(9))
        e.Graphics.DrawLine(objPen11, sngStartX1(10), sngStartY1(10), sngX1(10), sngY1(10))
        e.Graphics.DrawLine(objPen12, sngStartX1(11), sngStartY1(11), sngX1(11), sngY1(11))
        e.Graphics.DrawLine(objPen13, sngStartX1(12), sngStartY1(12), sngX1(12), sngY1(12))
        e.Graphics.DrawLine(objPen14, sngStartX1(13), sngStartY1(13), sngX1(13), sngY1(13))
        e.Graphics.DrawLine(objPen15, sngStartX1(14), sngStartY1(14), sngX1(14), sngY1(14))
        e.Graphics.DrawLine(objPen16, sngStartX1(15), sngStartY1(15), sngX1(15), sngY1(15))
        e.Graphics.DrawLine(objPen17, sngStartX1(16), sngStartY1(16), sngX1(16), sngY1(16))
        e.Graphics.DrawLine(objPen18, sngStartX1(17), sngStartY1(17), sngX1(17), sngY1(17))
        e.Graphics.DrawLine(objPen19, sngStartX1(18), sngStartY1(18), sngX1(18), sngY1(18))
        e.Graphics.DrawLine(objPen20, sngStartX1(19), sngStartY1(19), sngX1(19), sngY1(19))

    End Sub
    ''' <summary>
    ''' The drawing slot is the line index plus bk_t_idx, so each earlier wrapped span moves later
    ''' lines one slot on. The colour still comes from task_color at the unshifted line index.
    ''' </summary>
    Private Sub line_end_chk(ByVal se_pos() As Integer, ByVal t_idx As String)
        Dim axis_e As Integer
        Dim s_axis As Integer
        Dim tl_idx As Integer
        Dim w_rgb(2) As Integer

        Dim dis_line() As Integer

        ReDim dis_line(1)

        s_axis = se_pos(0)
        axis_e = se_pos(1)
        tl_idx = se_pos(2)

        w_rgb(0) = task_color(tl_idx, 0)
        w_rgb(1) = task_color(tl_idx, 1)
        w_rgb(2) = task_color(tl_idx, 2)

        dis_line(0) = s_axis
        dis_line(1) = axis_e
        t_idx = CStr(CDbl(t_idx) + bk_t_idx)

        ' A start after the end means the span crosses the end of the axis. It is then split into
        ' two segments in consecutive slots: start to line_time_cnt, then 0 to end. With
        ' line_time_cnt 48, start 44, end 4 and slot 2, slot 2 draws 44 to 48 and slot 3 draws 0
        ' to 4.
        If s_axis > axis_e Then
            Dim w_p_time As Integer
            w_p_time = line_time_cnt - s_axis
            obj_pen_set(CInt(t_idx), w_rgb)
            Dim dd_w As Integer
            dd_w = s_axis + w_p_time
            dis_line(0) = s_axis
            dis_line(1) = dd_w

            Line_hyj_sub(dis_line, CInt(t_idx))

            ' t_idx is text; with Option Strict Off, t_idx + 1 is numeric addition and gives the
            ' next slot.
            obj_pen_set(CInt(t_idx + 1), w_rgb)
            dis_line(0) = 0
            dis_line(1) = axis_e

            Line_hyj_sub(dis_line, CInt(t_idx + 1))
            ' Each wrapped span moves later lines one slot on; home_clr resets it to 0.
            bk_t_idx = bk_t_idx + 1
        Else
            obj_pen_set(CInt(t_idx), w_rgb)
            Line_hyj_sub(dis_line, CInt(t_idx))
        End If
    End Sub
    ''' <summary>
    ''' Converts axis positions to pixels by multiplying by line_width and stores them as a
    ''' horizontal segment at y = 8 in slot x_idx. Convert.ToInt32 rounds half to even, so with
    ''' line_width 12.5 position 3 gives 37.5 and becomes 38, while position 1 gives 12.5 and
    ''' becomes 12. Refresh then repaints through PictureBox2_Paint.
    ''' </summary>
    Function Line_hyj_sub(ByVal p_idx As Integer(), ByVal x_idx As Integer)
        Dim s_idx As Integer
        Dim e_idx As Integer

        Dim w_width As Decimal
        Dim sngstartx As Decimal
        Dim sngstarty As Decimal

        s_idx = p_idx(0)
        e_idx = p_idx(1)

        w_width = line_width

        sngstartx = Decimal.Multiply(CDec(s_idx), w_width)
        sngstarty = Decimal.Multiply(CDec(e_idx), w_width)

        sngStartX1(x_idx) = System.Convert.ToInt32(sngstartx)
        sngStartY1(x_idx) = 8
        sngX1(x_idx) = System.Convert.ToInt32(sngstarty)
        sngY1(x_idx) = 8
        PictureBox2.Refresh()

        Line_hyj_sub = Nothing
    End Function

    Private Function getCurrentDataRowView(ByVal kind As Integer) As System.Data.DataRowView
        Dim bm As BindingManagerBase
        Return CType(bm.Current, System.Data.DataRowView)
    End Function
    ''' <summary>
    ''' Collects members named name plus a running number, starting at 1, or at 41 when Array_flag
    ''' is not 0. It stops at the first number with no such member, so numbering must be contiguous,
    ''' and the first control found lands at index 0. Returns Nothing when the first name is
    ''' missing; otherwise the array takes the type of the first control found.
    ''' </summary>
    Public Function GetControlArrayByName(ByVal frm As System.Windows.Forms.Form, ByVal name As String)
        Dim ary As New ArrayList

        Dim idx As Integer

        If Array_flag = 0 Then
            idx = 1
        Else
            idx = 41
        End If


        Dim ctrl As Object

        Do
            ctrl = FindControlByFieldName(frm, name & idx.ToString)

            idx = idx + 1
            If ctrl Is Nothing Then Exit Do
            ary.Add(ctrl)

        Loop While True

        If ary.Count = 0 Then Return Nothing

        Return ary.ToArray(ary(0).GetType)
    End Function


    ''' <summary>
    ''' Looks for a property first, then a field, public or not, declared on the form's runtime
    ''' class itself. VB exposes WithEvents control variables as properties, so such controls are
    ''' found by the property lookup. Returns Nothing when neither exists.
    ''' </summary>
    Public Shared Function FindControlByFieldName(ByVal frm As System.Windows.Forms.Form, ByVal name As String)
        Dim t As Type = frm.GetType
        Dim fld As System.Reflection.PropertyInfo = t.GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
        If Not fld Is Nothing Then Return fld.GetValue(frm, Nothing)
        Dim fld2 As System.Reflection.FieldInfo = t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
        If fld2 Is Nothing Then Return Nothing
        Return fld2.GetValue(frm)
    End Function
    Private Sub add_job_time()
        Dim w_total As String
        Dim cnt As Integer
        Dim tno_index As Integer
        textboxArray = GetControlArrayByName(Me, "TextBox")
        w_total = ""
        For cnt = 0 To MAX_LINE_S
            tno_index = txtno_tbl_set(TXT_JTIME, cnt)
            Dim w_jikan As String
            w_jikan = textboxArray(tno_index).Text
            If w_jikan <> "" Then
                w_total = total_time_pr(w_total, w_jikan)
            End If
        Next cnt
        If w_total = "" Then
            w_total = "0:00"
        End If
        Lab_stotal.Text = w_total
    End Sub
    ''' <summary>
    ''' Shows and enables Tree_NTask at (10, 35), with a prompt asking the user to choose a work
    ''' item.
    ''' </summary>
    Private Sub Tree_task_Disp()
        Me.Tree_NTask.Enabled = True

        Me.Tree_NTask.Visible = True

        Me.Tree_NTask.Location = New Point(10, 35)
        Me.Tree_NTask.BackColor = Color.White
        Me.Lab_Nmida.Text = "作業項目を選択して下さい"

    End Sub
    ''' <summary>
    ''' Loads all tasks before filling the tree view.
    ''' </summary>
    Private Sub Tree_task_Data_Disp()
        all_task_load()
        treeView_disp()
    End Sub

    Private Sub Txt_Memo_Disp()
        With Me.Tree_NTask
            .Visible = False
            .Enabled = False
        End With

    End Sub
    Private Sub home_clr()
        Dim idx As Integer
        Dim idx2 As Integer

        Dim end_idx As Integer


        textboxArray = GetControlArrayByName(Me, "TextBox")
        set_posj(0) = 1
        set_posj(1) = TEXTBOX_MAX
        ' Mode 1 is given the full range 1 to TEXTBOX_MAX, while loading uses mode 0 with one
        ' seven-box range.
        text_box_hyouji(1, set_posj)


        idx2 = 0
        For idx = 1 To TEXTBOX_MAX
            textboxArray(idx2).Text = ""

            textboxArray(idx2).BackColor = Color.White

            idx2 = idx2 + 1

        Next idx
        For idx2 = 0 To MAX_LINE_S

            slct_s_buf(idx2, 0) = 0
            slct_s_buf(idx2, 1) = ""
            slct_e_buf(idx2, 0) = 0
            slct_e_buf(idx2, 1) = ""

            slct_t_buf(idx2, 0) = ""
            slct_t_buf(idx2, 1) = ""
            slct_t_buf(idx2, 2) = ""
            slct_t_buf(idx2, 3) = ""
            slct_t_buf(idx2, 4) = ""
            slct_t_buf(idx2, 5) = ""
            jit_time(idx2) = ""
            memo_buf(idx2) = ""

            For idx = 0 To 23
                Idata_buf(idx2, idx) = ""
                Idata_dmybuf(idx2, idx) = ""
                update_buf(idx2, idx) = ""

            Next idx
        Next idx2
        For idx2 = 0 To MAX_LINE_S
            For idx = 0 To 2
                task_color(idx2, idx) = 0
            Next idx

        Next idx2

        select_textno = 0

        slct_s_idx = 0
        slct_e_idx = 0
        slct_t_idx = 0
        slct_time_f = 0
        slct_week_idx = 0
        slct_week_line = 0
        slct_indx = 0
        Line_del_f = 0
        bk_t_idx = 0
        Line_clr()
        befor_sect_txt = 0


        task_slct_color(0)
        Me.cmbTime.Visible = False
        Me.input_line_cnt = 0
        ' With input_line_cnt now 0, the range is 1 to 7, the first line's boxes.
        end_idx = input_line_cnt * 7
        set_posj(0) = end_idx + 1
        set_posj(1) = end_idx + 7
        text_box_hyouji(0, set_posj)

    End Sub
    ''' <summary>
    ''' Zeroes all twenty bar slots and repaints, leaving every slot a zero-length line.
    ''' </summary>
    Private Sub Line_clr()
        Dim idx As Integer

        For idx = 0 To 19
            sngStartX1(idx) = 0
            sngStartY1(idx) = 0
            sngX1(idx) = 0
            sngY1(idx) = 0
        Next idx
        PictureBox2.Refresh()

    End Sub

    ''' <summary>
    ''' Clears the single bar slot idx, which must be 0 to 19, and repaints.
    ''' </summary>
    Sub task_obi_clr(ByVal idx As Integer)
        sngStartX1(idx) = 0
        sngStartY1(idx) = 0
        sngX1(idx) = 0
        sngY1(idx) = 0
        PictureBox2.Refresh()
    End Sub

End Class
