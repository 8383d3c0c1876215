' Holds the add-record helpers for a three-level form, where kind 0, 1 and 2 select the task,
' middle-item and small-item levels. The shared per-level arrays data_t, data_m and data_l are
' searched by code, while the pending-add buffers t_add_buf, tm_add_buf and tl_add_buf are filled
' from the text boxes and check boxes. Each level's counters and buffers are reset by its own
' tbN_data_clr routine. The two message routines show fixed Japanese messages selected by number
' under the Msg_titl caption.
Partial Public Class f_task_set
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

#End Region


    'Dstring / color
    'Dstring end

    'Dnumber

    Private Function task_add_save(ByVal kind As Integer)
        ' Writes into the last buffer row, index count minus one, so the caller must increment the
        ' level's counter first; with a count of 0 the index is -1 and the assignment fails.
        Select Case kind
            Case 0

                t_add_buf(t_buf_cnt - 1, 1) = TextBox1.Text
                t_add_buf(t_buf_cnt - 1, 2) = txtTaskName.Text
                t_add_buf(t_buf_cnt - 1, 3) = txtsday.Text
                ' A checked box is stored as "1" and an unchecked box as "2".
                t_add_buf(t_buf_cnt - 1, 7) = IIf(CheckBox1.Checked = True, "1", "2")
                t_add_buf(t_buf_cnt - 1, 10) = IIf(CheckBox3.Checked = True, "1", "2")
                ' The colour columns take the current input_rgb strings, which tb_gamen_clr resets
                ' to "255".
                t_add_buf(t_buf_cnt - 1, 4) = input_rgb(DEF_RED)
                t_add_buf(t_buf_cnt - 1, 5) = input_rgb(DEF_GREEN)
                t_add_buf(t_buf_cnt - 1, 6) = input_rgb(DEF_BULE)

            Case 1
                tm_add_buf(tm_buf_cnt - 1, 2) = txt_KoCode.Text
                tm_add_buf(tm_buf_cnt - 1, 3) = txt_Koname.Text
                tm_add_buf(tm_buf_cnt - 1, 4) = IIf(CheckBox4.Checked = True, "1", "2")

            Case 2
                tl_add_buf(tl_buf_cnt - 1, 3) = txtmago_code.Text
                tl_add_buf(tl_buf_cnt - 1, 4) = txtmago_name.Text

        End Select

    End Function
    ''' <summary>
    ''' Returns "ff" when srch_code equals the code column of any row before the level's last_no,
    ''' and "" otherwise. For example, searching "12" at kind 0 scans data_t(i, 1) and stops at the
    ''' first match.
    ''' </summary>
    Private Function Dt_code_srch(ByVal srch_code As String, ByVal kind As Integer) As String
        Dim i As Integer
        Dim w_code As String
        Dt_code_srch = ""
        Select Case kind

            Case 0

                For i = 0 To (Dt_last_no - 1)

                    w_code = data_t(i, 1)

                    If w_code = srch_code Then
                        Dt_code_srch = "ff"
                        Exit For
                    End If
                Next

            Case 1

                For i = 0 To (Dm_last_no - 1)

                    w_code = data_m(i, 2)

                    If w_code = srch_code Then
                        Dt_code_srch = "ff"
                        Exit For
                    End If
                Next


            Case 2

                For i = 0 To (Dl_last_no - 1)

                    w_code = data_l(i, 3)

                    If w_code = srch_code Then
                        Dt_code_srch = "ff"
                        Exit For
                    End If
                Next


            ' An unknown kind also returns "ff", so the caller sees it the same way as a match.
            Case Else
                Dt_code_srch = "ff"
        End Select

    End Function
    ''' <summary>
    ''' Clears only the name and flag inputs, so the code boxes keep their text after a clear.
    ''' </summary>
    Private Function tb_gamen_clr(ByVal kind As Integer)
        Select Case kind

            Case 0
                txtTaskName.Text = "" : txtsday.Text = ""
                CheckBox1.Checked = False : CheckBox3.Checked = False
                input_rgb(DEF_RED) = "255" : input_rgb(DEF_GREEN) = "255" : input_rgb(DEF_BULE) = "255"
                ' Resets the colour preview to white, matching the 255,255,255 written to
                ' input_rgb.
                Label7.BackColor = Color.FromArgb(255, 255, 255)
            Case 1
                txt_Koname.Text = ""
                CheckBox4.Checked = False
            Case 2
                txtmago_name.Text = ""

        End Select

    End Function
    Private Sub tb1_data_clr()
        Dim i, j As Integer

        ' Zeroing the last and first numbers makes Dt_code_srch and slct_rcd_no_get scan no rows
        ' until data is loaded again.
        Dt_last_no = 0 : Dt_frst_no = 0
        new_task_f = 0
        t_buf_cnt = 0
        ' Blanks columns 0 through 7 of all 200 rows.
        For i = 0 To 199
            For j = 0 To 7
                t_add_buf(i, j) = ""
            Next
        Next
    End Sub
    Private Sub tb2_data_clr()

        Dim i, j As Integer

        Dm_last_no = 0 : Dm_frst_no = 0
        new_task_m_f = 0
        tm_buf_cnt = 0
        ' Blanks columns 0 through 2 of all 200 rows.
        For i = 0 To 199
            For j = 0 To 2
                tm_add_buf(i, j) = ""
            Next
        Next
    End Sub
    Private Sub tb3_data_clr()

        Dim i, j As Integer

        Dl_last_no = 0 : Dl_frst_no = 0
        new_task_l_f = 0
        tl_buf_cnt = 0
        ' Blanks columns 0 through 3 of all 200 rows.
        For i = 0 To 199
            For j = 0 To 3
                tl_add_buf(i, j) = ""
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the index of the first row whose code matches, and returns 0 when nothing matches,
    ''' so a result of 0 alone does not prove that row 0 matched.
    ''' </summary>
    Private Function slct_rcd_no_get(ByVal slct_code As String, ByVal f_kind As Integer) As Integer
        Dim i As Integer
        Dim w_code As String
        slct_rcd_no_get = 0
        Select Case f_kind

            Case 0
                For i = 0 To Dt_last_no - 1
                    ' Kind 0 reads its codes from f_task_buf, while Dt_code_srch reads them from
                    ' data_t.
                    w_code = f_task_buf(i, 1)
                    If w_code = slct_code Then
                        slct_rcd_no_get = i
                        Exit Function
                    End If
                Next
            Case 1
                For i = 0 To (Dm_last_no - 1)
                    w_code = data_m(i, 2)
                    If w_code = slct_code Then
                        slct_rcd_no_get = i
                        Exit Function
                    End If
                Next
            Case 2
                For i = 0 To (Dl_last_no - 1)
                    w_code = data_l(i, 3)
                    If w_code = slct_code Then
                        slct_rcd_no_get = i
                        Exit Function
                    End If
                Next
        End Select
    End Function
    ''' <summary>
    ''' Numbers 0 to 5 cover cancelled entry, duplicate code, missing name, no data, and no child
    ''' items under the selected large or middle item; any other number shows nothing.
    ''' </summary>
    Private Sub error_disp(ByVal err_no As Integer)

        Select Case err_no

            Case 0
                MsgBox("新規登録を中止します", 0, Msg_titl)

            Case 1
                MsgBox("入力コードが既存のレコードと重複しています", 0, Msg_titl)

            Case 2
                MsgBox("名称を入力してください", 0, Msg_titl)

            Case 3
                MsgBox("指定されたデータはありません", 0, Msg_titl)

            Case 4
                MsgBox("選択された大項目名の中項目がありません", 0, Msg_titl)

            Case 5
                MsgBox("選択された中項目名の小項目がありません", 0, Msg_titl)
        End Select

    End Sub
    ''' <summary>
    ''' Numbers 1 to 3 report a zero code, too many digits and non half-width digits; any other
    ''' number shows nothing.
    ''' </summary>
    Private Sub task_error_disp(ByVal err_no As Integer)
        Select Case err_no

            Case 1
                MsgBox("０コードは登録できません", 0, Msg_titl)

            Case 2
                MsgBox("入力桁数がオーバーしています", 0, Msg_titl)

            Case 3
                MsgBox("半角数字以外は入力できません", 0, Msg_titl)
        End Select
    End Sub
End Class
