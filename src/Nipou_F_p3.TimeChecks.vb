' Handles the start and end times picked for each row of the form: it checks their order, stores
' them, computes each row's elapsed time as H:MM, and moves the highlight between task boxes. The
' Click and Enter handlers record which box and row are active and show the time list.
' etime_set_case1 then applies an end time: it checks the pair through se_timechk_main and
' se_time_chk, stores the end in slct_e_buf, and computes hours through jit_time_set and
' jitu_works_tm before add_job_time rebuilds the totals. Times are first compared as numbers with
' the colons removed; when they are out of order, abs_time_chg remaps both through the minute_buf
' table and they are compared again. slct_s_buf and slct_e_buf hold a pick index in column 0 and
' the time text in column 1, and a successful end time is copied into the next row's start, whose
' hours are then recalculated.
Partial Public Class Nipou_F_p3
    Inherits System.Windows.Forms.Form


    '******************************************************
    '   終了時刻の設定
    '
    '******************************************************

    Private Function etime_set_case1(ByVal com_idex As String, ByVal com_item As String) As Integer


        ' Applies an end time chosen for row slct_e_idx and returns 0 on success, nonzero when it
        ' stops. com_idex and com_item are written to slct_e_buf columns 0 and 1 on every path,
        ' rejected ones included. The steps run in order: require a start, check the order, handle
        ' a blank end, compute hours, recolor the task, then copy the end into the next row's
        ' start.
        Dim w As String
        Dim txtidx As Integer
        Dim rgb(2) As String
        Dim ret As Integer
        Dim tcolor As Color
        Dim next_etime As String
        Dim next_stime As String

        ret = 0
        ' Column 0 holds the pick index, so a Val of 0, including a blank, means no start time has
        ' been chosen for this row.
        w = slct_s_buf(slct_e_idx, 0)

        If Val(w) = 0 Then
            MsgBox("開始時間が選択されていません",, Msg_titl)

            slct_e_buf(slct_e_idx, 0) = com_idex
            slct_e_buf(slct_e_idx, 1) = com_item
            ' The end box is blanked, the next row's start is cleared if that row has no end, and
            ' the selection moves to this row's start box so a start is picked first.
            txtidx = txtno_tbl_set(TXT_ETIME, slct_e_idx)
            textboxArray(txtidx).Text = ""
            stime_clr_chk()
            txtidx = txtno_tbl_set(TXT_STIME, slct_e_idx)
            textboxArray(txtidx).Select()
            ret = 1
            Return ret
        End If

        ' Column 1 holds the start time text, which se_timechk_main compares with the new end
        ' text.
        w = slct_s_buf(slct_e_idx, 1)
        ret = se_timechk_main(com_item, w)

        ' A result of 1 means equal times, 2 an end before the start. The row's hours are
        ' cleared and the totals redone before returning.
        If ret <> 0 Then

            slct_e_buf(slct_e_idx, 0) = com_idex
            slct_e_buf(slct_e_idx, 1) = com_item
            txtidx = txtno_tbl_set(TXT_JTIME, slct_e_idx)
            textboxArray(txtidx).Text = ""
            ' Column 11 stores the row's hours as text; zeroing it before add_job_time keeps the
            ' rejected row out of the total.
            Idata_dmybuf(slct_indx, 11) = 0
            '[2010/03/30] 時間計が変だったので追加
            task_obi_clr(slct_e_idx)
            add_job_time()


            ' The row below is touched only when slct_week_line is not 15, and its start is
            ' cleared only if that row has no end index of its own.
            If slct_week_line <> 15 Then
                next_etime = Val(slct_e_buf(slct_e_idx + 1, 0))
                If next_etime = 0 Then
                    txtidx = txtno_tbl_set(TXT_STIME, (slct_e_idx + 1))
                    textboxArray(txtidx).Text = ""
                    slct_s_buf(slct_e_idx + 1, 0) = 0
                    slct_s_buf(slct_e_idx + 1, 1) = ""
                End If
            End If

            ret = 1
            Return ret

        End If

        slct_e_buf(slct_e_idx, 0) = com_idex
        slct_e_buf(slct_e_idx, 1) = com_item

        ' A blank end clears the row's hours and column 10 as well, then returns ret, which is
        ' still 0 from the order check, so callers see success.
        If com_item = "" Then
            txtidx = txtno_tbl_set(TXT_JTIME, slct_e_idx)
            textboxArray(txtidx).Text = ""
            Idata_dmybuf(slct_e_idx, 11) = 0
            '[2010/03/11] 終了時刻がない場合、時間結果に反映
            Idata_dmybuf(slct_e_idx, 10) = 0
            '[2010/03/30] 時間計が変だったので追加
            task_obi_clr(slct_e_idx)
            add_job_time()



            If slct_week_line <> 15 Then
                next_etime = Val(slct_e_buf(slct_e_idx + 1, 0))
                If next_etime = 0 Then
                    txtidx = txtno_tbl_set(TXT_STIME, (slct_e_idx + 1))
                    textboxArray(txtidx).Text = ""
                    slct_s_buf(slct_e_idx + 1, 0) = 0
                    slct_s_buf(slct_e_idx + 1, 1) = ""
                End If
            End If
            Return ret
        End If

        ' Hours are computed only after the end is stored, because jit_time_set reads the end text
        ' back from slct_e_buf. On failure the focus goes to the box recorded in select_textno by
        ' the handlers below.
        ret = jit_time_set(slct_indx)
        If ret <> 0 Then
            textboxArray(select_textno).Focus()
            Return ret
        End If

        '次の開始時間を書き直し

        w = Idata_dmybuf(slct_e_idx, 7)
        ' Column 7 holds the task text. After task_ID_get, rgb is read as red, green and blue
        ' strings that drive the color, the bar and the task box background.
        If w <> "" Then
            w = task_ID_get(w, rgb)
            Call task_color_set(slct_e_idx, rgb)
            Call task_bar_hyj(slct_e_idx, rgb)
            ' Color.FromArgb throws if any of the three components is outside 0 to 255, so rgb
            ' must hold valid RGB values.
            tcolor = Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))
            textboxArray(txtno_tbl_set(TXT_TASK, slct_e_idx)).BackColor = tcolor
        End If


        ' The end time becomes the next row's start, so consecutive rows follow on without a gap.
        ' When the next start already equals it, nothing is written and the next row's
        ' recalculation is skipped.
        If slct_week_line <> 15 Then
            next_stime = slct_s_buf(slct_e_idx + 1, 1)
            If next_stime <> com_item Then


                txtidx = txtno_tbl_set(TXT_STIME, (slct_e_idx + 1))
                textboxArray(txtidx).Text = com_item
                slct_s_buf(slct_e_idx + 1, 0) = com_idex
                slct_s_buf(slct_e_idx + 1, 1) = com_item

                '次のセクションの終了時間がある場合、時間計算をする
                next_etime = slct_e_buf(slct_e_idx + 1, 1)
                If next_etime <> "" Then
                    ' The next row's hours depend on its start, which just changed, so they are
                    ' recomputed. On failure that row's end box is selected so it can be
                    ' corrected.
                    ret = jit_time_set((slct_indx + 1))
                    If ret <> 0 Then
                        '時間経過取得Error時は表示してから戻る
                        txtidx = txtno_tbl_set(TXT_ETIME, (slct_e_idx + 1))
                        textboxArray(txtidx).Select()
                        Return ret
                    End If
                    Idata_dmybuf((slct_indx + 1), 9) = com_item
                    ' The next row's color is taken from slct_t_buf column 1 rather than
                    ' Idata_dmybuf, and only its bar and box are redrawn.
                    w = slct_t_buf((slct_e_idx + 1), 1)
                    If w <> "" Then
                        w = task_ID_get(w, rgb)
                        Call task_bar_hyj((slct_e_idx + 1), rgb)
                        tcolor = Color.FromArgb(Val(rgb(0)), Val(rgb(1)), Val(rgb(2)))
                        textboxArray(txtno_tbl_set(TXT_TASK, slct_e_idx + 1)).BackColor = tcolor

                    End If
                End If
            End If
        End If
        ' Update_date_time_set runs only on this full success path; every earlier return skips it.
        Call Update_date_time_set(slct_e_idx)
        Return ret

    End Function

    '******************************************************
    '   開始時刻なしに終了時刻が設定
    '
    '******************************************************


    Private Sub new_stime_delA(ByVal com_idex As String, ByVal com_item As String)
        ' Forwards unchanged to stime_set_case0.
        Call stime_set_case0(com_idex, com_item)
    End Sub

    Private Sub new_etime_delA(ByVal com_idex As String, ByVal com_item As String)

        Call etime_set_case0(com_idex, com_item)
        ' Written after etime_set_case0 returns, so 2 is what column 1 of this row holds
        ' afterwards.
        Idata_dmybuf(slct_e_idx, 1) = 2

    End Sub

    '******************************************************
    '   終了時刻が空なら次の行をクリアする
    '
    '******************************************************
    Private Sub stime_clr_chk()

        Dim txtidx As Integer

        ' Clears both buffer columns and the text box of the next row's start when that row has no
        ' end index, so a start without an end does not remain. Skipped when slct_week_line is 15.
        If slct_week_line <> 15 Then
            Dim ck As Integer
            ck = Val(slct_e_buf(slct_e_idx + 1, 0))
            If ck = 0 Then
                txtidx = txtno_tbl_set(TXT_STIME, slct_e_idx + 1)
                textboxArray(txtidx).Text = ""
                slct_s_buf(slct_e_idx + 1, 0) = 0
                slct_s_buf(slct_e_idx + 1, 1) = ""
            End If
        End If

    End Sub
    '******************************************************
    '   時刻チェック（同じ時刻、逆転）
    '       引数1　終了時刻
    '       引数2　開始時刻
    '******************************************************
    Private Function se_timechk_main(ByVal com_item As String, ByVal w_s_itm As String) As Integer

        ' Returns 0 for an acceptable pair, 1 for equal times and 2 for an end before the start,
        ' and shows a message for 1 and 2. A raw result of 2 or 3 is not final: both times are
        ' mapped through minute_buf and compared again. If the mapped end is larger, the result
        ' becomes 0 or 3, and 3 raises no message and returns 0.
        Dim a_ret As Integer
        Dim ss, ee As String
        Dim Ret As Integer


        Ret = 0
        a_ret = se_time_chk(com_item, w_s_itm)

        If a_ret = 3 Or a_ret = 2 Then
            a_ret = 0
            Call abs_time_chg(com_item, w_s_itm)
            ss = abs_chg_time(0)
            ee = abs_chg_time(1)
            ' The arguments go end first, matching se_time_chk; abs_chg_time(1) holds the mapped
            ' end and abs_chg_time(0) the mapped start.
            a_ret = se_time_chk(ee, ss)

        End If

        If a_ret = 1 Then
            MessageBox.Show("開始時刻と終了時刻が同じです")
            Ret = 1
        End If

        If a_ret = 2 Then
            MessageBox.Show("開始時刻が終了時刻を越えてます")
            Ret = 2
        End If


        Return Ret

    End Function

    Private Sub abs_time_chg(ByVal p_e_time As String, ByVal p_s_time As String)
        ' befor_time keeps the unmapped start at 0 and end at 1, and abs_chg_time gets their
        ' mapped forms at the same positions. A time not found in the table maps to "".
        befor_time(0) = p_s_time
        befor_time(1) = p_e_time
        abs_chg_time(0) = abs_time_srch(p_s_time)
        abs_chg_time(1) = abs_time_srch(p_e_time)
    End Sub

    Private Function abs_time_srch(ByVal p_time As String) As String
        Dim i As Integer
        Dim sum As String
        Dim buff As String
        Dim chk As String
        Dim ret As String

        ret = ""
        chk = 0

        ' Linear search over the first sl_time_cnt rows of minute_buf column 0, where the first
        ' match wins. An entry beginning with a space keeps only its last four characters, so "
        ' 9:00" is compared as "9:00".
        For i = 0 To sl_time_cnt - 1

            buff = minute_buf(i, 0)
            sum = Strings.Left(buff, 1)
            If sum = " " Then
                buff = Strings.Right(buff, 4)
            End If
            Select Case buff
                Case p_time
                    chk = 1
            End Select
            If chk = 1 Then
                Exit For
            End If

        Next i
        ' After Exit For, i still points at the matching row, so column 1 of that row is returned
        ' with the same trimming. With no match, ret stays "".
        If chk = 1 Then
            buff = minute_buf(i, 1)
            sum = Strings.Left(buff, 1)
            If sum = " " Then
                buff = Strings.Right(buff, 4)
            End If
            ret = buff
        End If
        Return ret

    End Function

    Private Function se_time_chk(ByVal e_item As String, ByVal s_time As String) As Integer

        Dim maxl As Integer
        Dim w As String
        Dim x, a As Integer
        Dim ip, k As String
        Dim op As Integer

        Dim Ret As Integer


        ' A blank time on either side returns 0, which callers treat as no conflict.
        If e_item = "" Then
            Ret = 0
            Return Ret
        End If

        If s_time = "" Then
            Ret = 0
            Return Ret
        End If


        ' The colons are dropped and the digits read as a number, so "8:30" becomes 830 and
        ' "17:05" becomes 1705, and plain integer comparison orders them.
        maxl = Len(e_item)
        For op = 1 To maxl
            w = Mid(e_item, op, 1)
            If w <> ":" Then
                ip = ip & w
            End If
        Next

        maxl = Len(s_time)
        For op = 1 To maxl
            w = Mid(s_time, op, 1)
            If w <> ":" Then
                k = k & w
            End If
        Next

        Ret = 0


        x = Val(k)
        a = Val(ip)

        If a = x Then
            Ret = 1
        End If

        If a < x Then
            Ret = 2
        End If

        ' Result 3, an end after the start, is reported only when time_chk_f is 1; otherwise a
        ' normal order returns 0. Callers treat 3 like 2 and check the pair again through the
        ' table.
        If time_chk_f = 1 Then
            If a > x Then
                Ret = 3
            End If
        End If
        Return Ret

    End Function
    '******************************************************
    '   real time計算
    '
    '******************************************************
    Private Function jit_time_set(ByVal sl_idx As String) As Integer

        Dim totaltime As String
        Dim s_time As String
        Dim m_time As String
        Dim e_time As String
        Dim ans As Integer
        Dim ret As Integer

        ' Recomputes row sl_idx from the texts in slct_s_buf and slct_e_buf. Returns 0 when the
        ' hours were written and 1 otherwise. sl_idx is a String and is converted wherever it is
        ' used as an index.
        s_time = slct_s_buf(sl_idx, 1)
        e_time = slct_e_buf(sl_idx, 1)
        ret = se_time_chk(e_time, s_time)
        ' For results 2 and 3, the mapped start goes to m_time and the mapped end to s_time, so
        ' jitu_works_tm still receives the end first and the start second.
        If ret = 3 Or ret = 2 Then
            ret = 0
            Call abs_time_chg(e_time, s_time)
            m_time = abs_chg_time(0)
            s_time = abs_chg_time(1)
            totaltime = jitu_works_tm(s_time, m_time)

        Else
            totaltime = jitu_works_tm(e_time, s_time)
        End If

        If totaltime = "FF" Then
            MessageBox.Show("開始時刻と終了時刻が同じです")
            ans = 1
            Return ans
        End If

        If totaltime = "FE" Then
            MessageBox.Show("開始時刻の設定が違います")
            ans = 1
            Return ans
        End If

        ' A blank result means one of the times was empty; it fails without a message.
        If totaltime = "" Then
            ans = 1
            Return ans
        End If

        ' ans briefly holds the text box index before it becomes the return value.
        ans = txtno_tbl_set(TXT_JTIME, sl_idx)
        textboxArray(ans).Text = totaltime
        ' Column 11 receives the H:MM text, which add_job_time then includes when it rebuilds the
        ' totals.
        Idata_dmybuf(sl_idx, 11) = totaltime
        '時間計をまとめる
        add_job_time()

        ans = 0
        Return ans

    End Function

    Public Function jitu_works_tm(ByVal end_item As String, ByVal s_time As String) As String

        Dim maxl As Integer
        Dim w As String
        Dim s_val, e_val As Integer
        Dim e_mm, e_hh, s_mm As String
        Dim e_num, s_num As String
        Dim op As Integer
        Dim hh_len As Integer
        Dim mm_work, mm_diff, hh_diff As String
        Dim k_ret As String
        Dim s_len As Integer


        ' Returns end minus start as "H:MM", or "FF" for equal times, "FE" for an end before the
        ' start, and "" if either side is blank. Once the colons are removed, the last two digits
        ' are minutes and the digits before them are hours.
        If end_item = "" Then
            k_ret = ""
            Return k_ret
        End If

        If s_time = "" Then
            k_ret = ""
            Return k_ret
        End If


        maxl = Len(end_item)
        For op = 1 To maxl
            w = Mid(end_item, op, 1)
            If w <> ":" Then
                e_num = e_num & w
            End If
        Next

        maxl = Len(s_time)
        For op = 1 To maxl
            w = Mid(s_time, op, 1)
            If w <> ":" Then
                s_num = s_num & w
            End If
        Next

        s_val = Val(s_num)
        e_val = Val(e_num)

        If e_val = s_val Then
            k_ret = "FF"
            Return k_ret
        End If

        If e_val < s_val Then
            k_ret = "FE"
            Return k_ret
        End If

        maxl = Len(e_num)
        e_mm = Strings.Right(e_num, 2)
        hh_len = maxl - 2
        e_hh = Strings.Left(e_num, hh_len)

        s_len = Len(s_num)
        s_mm = Strings.Right(s_num, 2)
        hh_len = s_len - 2
        s_num = Strings.Left(s_num, hh_len)

        ' Both minute strings are two characters long, so comparing them as text gives numeric
        ' order. For example, with end "17:15" and start "8:30", "15" is less than "30", so 60 is
        ' borrowed to give 75 and the hours drop to 16. The minutes become 75 − 30 = 45 and the
        ' hours 16 − 8 = 8, giving "8:45".
        If e_mm >= s_mm Then
            mm_work = e_mm - s_mm
            e_mm = mm_work.PadLeft(2, "0"c)
        Else
            ' Adding 60 to a String gives a number under VB's implicit conversion, so this line is
            ' arithmetic, not concatenation.
            mm_work = e_mm + 60
            e_hh = e_hh - 1
            mm_diff = mm_work - s_mm
            e_mm = mm_diff.PadLeft(2, "0"c)
        End If

        ' When the end's hours are 0, either after a borrow or for a time below 1:00, the hour
        ' part is set to 0. Hours are not padded; minutes are padded to two digits.
        If e_hh <> 0 Then
            hh_diff = e_hh - s_num
        Else
            hh_diff = 0
        End If

        k_ret = hh_diff & ":" & e_mm
        Return k_ret


    End Function


    Private Sub task_slct_color(ByVal idx As Integer)

        ' Moves the highlight between task boxes. With idx 0, it only restores the previously
        ' highlighted box: white if that box is empty, otherwise its stored color from slct_t_buf
        ' columns 3 to 5 of row befor_sect_idx. A different nonzero idx restores the old box the
        ' same way, paints idx green-yellow and records it.
        Dim dcolor As Color
        Dim w As String
        Dim c_blue As Integer
        Dim c_green As Integer
        Dim c_red As Integer


        If idx = 0 Then
            'もともとの値が０の時
            If befor_sect_txt = 0 Then
                textboxArray(befor_sect_txt).BackColor = Color.White
            Else
                'まえのtextboxの値が変更されていないならRGB色で戻す。
                w = textboxArray(befor_sect_txt).Text
                If w = "" Then
                    'テキストボックスのデータがなければもとの表示色に戻す
                    textboxArray(befor_sect_txt).BackColor = Color.White
                    befor_sect_txt = 0
                Else
                    '変更されていないならＲＧＢ色に戻す
                    c_red = slct_t_buf(befor_sect_idx, 3)
                    c_green = slct_t_buf(befor_sect_idx, 4)
                    c_blue = slct_t_buf(befor_sect_idx, 5)
                    dcolor = Color.FromArgb(c_red, c_green, c_blue)
                    textboxArray(befor_sect_txt).BackColor = dcolor
                    befor_sect_txt = 0
                End If
            End If


        Else
            If befor_sect_txt <> idx Then
                'もともとの値がidxではなかった時
                If befor_sect_txt <> 0 Then
                    w = textboxArray(befor_sect_txt).Text
                    If w = "" Then
                        'テキストボックスのデータがなければもとの表示色に戻す
                        textboxArray(befor_sect_txt).BackColor = Color.White
                    Else
                        '変更されていないならＲＧＢ色に戻す
                        c_red = slct_t_buf(befor_sect_idx, 3)
                        c_green = slct_t_buf(befor_sect_idx, 4)
                        c_blue = slct_t_buf(befor_sect_idx, 5)
                        dcolor = Color.FromArgb(c_red, c_green, c_blue)
                        textboxArray(befor_sect_txt).BackColor = dcolor
                        befor_sect_txt = 0
                    End If
                End If
                textboxArray(idx).BackColor = Color.GreenYellow

                ' The highlighted box and its row are remembered so the next call can restore the
                ' box's color. The Enter handlers here set sect_txt_task and slct_t_idx before
                ' calling, so these match idx and its row.
                befor_sect_txt = sect_txt_task
                befor_sect_idx = slct_t_idx

                ' When the box three positions after idx has text, the line count may grow. Each
                ' row spans 7 boxes, so idx \ 7 is the row; task box 16 gives row 2. If that row
                ' is at or beyond input_line_cnt, one more line is counted, capped at MAX_LINE −
                ' 1, and text_box_hyouji receives boxes brs + 1 to brs + 7; for an input_line_cnt
                ' of 3 that is 22 to 28.
                w = textboxArray(idx + 3).Text
                If w <> "" Then
                    Dim ck As Integer
                    Dim ar(2) As Integer
                    Dim brs As Integer
                    ck = idx \ 7
                    If ck >= input_line_cnt Then
                        input_line_cnt = input_line_cnt + 1
                        If input_line_cnt >= MAX_LINE Then
                            input_line_cnt = MAX_LINE - 1
                        End If
                        brs = input_line_cnt * 7
                        ar(0) = brs + 1
                        ar(1) = brs + 7
                        Call text_box_hyouji(0, ar)

                    End If
                End If

            End If


        End If

    End Sub
    Private Function txtno_tbl_set(ByVal kind As Integer, ByVal idx As Integer) As Integer

        ' Maps a field kind and a row to a textboxArray index through the per-kind tables. An
        ' unknown kind leaves tno at 0, which points at the first box.
        Dim tno As Integer

        Select Case kind
            Case TXT_STIME  '開始時間
                tno = txtno_stime_Tbl(idx)
            Case TXT_ETIME  '終了時間
                tno = txtno_etime_Tbl(idx)
            Case TXT_TASK  'タスク
                tno = txtno_task_Tbl(idx)
            Case TXT_JTIME  '時間
                tno = txtno_jitime_Tbl(idx)
            Case TXT_MEMO  'メモ
                tno = txtno_memo_Tbl(idx)
        End Select
        Return tno

    End Function

    Private Sub TextBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.Click

        ' Click and Enter run the same code, so the time list opens whether the box is clicked or
        ' reached by keyboard. select_textno is one below the box number and is the box
        ' etime_set_case1 refocuses after a failed calculation. The slct_index_set arguments
        ' follow the pattern 0 or 1 for a start or end box, then the row number.
        select_textno = 0
        Call slct_index_set(0, 0)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, CMB_1_YPOINT)

    End Sub
    Private Sub TextBox1_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.Enter

        select_textno = 0
        Call slct_index_set(0, 0)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, CMB_1_YPOINT)

    End Sub
    Private Sub TextBox2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox2.Click


        Dim ret As Integer


        ' End boxes call slct_etime_chk first, and a result of 1 stops before cmb_time_hyj, so the
        ' time list is not shown.
        select_textno = 1
        Call slct_index_set(1, 0)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If
        Call cmb_time_hyj(CMB_1_XPOINT_E, CMB_1_YPOINT)

    End Sub
    Private Sub TextBox2_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox2.Enter

        Dim ret As Integer


        select_textno = 1
        Call slct_index_set(1, 0)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If
        Call cmb_time_hyj(CMB_1_XPOINT_E, CMB_1_YPOINT)

    End Sub

    Private Sub TextBox3_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox3.Enter

        ' Task boxes hide the time list, record their row in slct_t_idx and their box index in
        ' sect_txt_task, and pass that index to task_slct_color for highlighting.
        cmbTime.Visible = False
        slct_t_idx = 0
        sect_txt_task = 2
        Call task_slct_color(sect_txt_task)

    End Sub


    Private Sub TextBox7_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox7.Enter

        ' Leaving the task for this box removes the task highlight through task_slct_color(0) and
        ' hides the time list.
        Call task_slct_color(0)
        cmbTime.Visible = False

    End Sub

    Private Sub TextBox8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox8.Click

        ' Row 1 repeats the row 0 start sequence; the y passed to cmb_time_hyj is 140 here and
        ' grows by 20 for each later row.
        select_textno = 7
        Call slct_index_set(0, 1)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 140)

    End Sub
    Private Sub TextBox8_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox8.Enter

        select_textno = 7
        Call slct_index_set(0, 1)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 140)

    End Sub


    Private Sub TextBox9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox9.Click


        Dim ret As Integer


        select_textno = 8
        Call slct_index_set(1, 1)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If
        Call cmb_time_hyj(CMB_1_XPOINT_E, 140)

    End Sub


    Private Sub TextBox9_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox9.Enter

        Dim ret As Integer

        select_textno = 8
        Call slct_index_set(1, 1)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If
        Call cmb_time_hyj(CMB_1_XPOINT_E, 140)

    End Sub

    Private Sub TextBox10_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox10.Enter

        cmbTime.Visible = False
        slct_t_idx = 1
        sect_txt_task = 9
        Call task_slct_color(sect_txt_task)

    End Sub

    Private Sub TextBox14_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox14.Enter
        Call task_slct_color(0)
        cmbTime.Visible = False
    End Sub

    Private Sub TextBox15_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox15.Click

        ' Row 2 start box: select_textno 14, with y 160.
        select_textno = 14
        Call slct_index_set(0, 2)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 160)

    End Sub
    Private Sub TextBox15_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox15.Enter

        select_textno = 14
        Call slct_index_set(0, 2)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 160)

    End Sub

    Private Sub TextBox16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox16.Click


        Dim ret As Integer

        select_textno = 15
        Call slct_index_set(1, 2)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If

        Call cmb_time_hyj(CMB_1_XPOINT_E, 160)

    End Sub
    Private Sub TextBox16_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox16.Enter


        Dim ret As Integer

        select_textno = 15
        Call slct_index_set(1, 2)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If

        Call cmb_time_hyj(CMB_1_XPOINT_E, 160)

    End Sub

    Private Sub TextBox17_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox17.Enter

        cmbTime.Visible = False
        slct_t_idx = 2
        sect_txt_task = 16
        Call task_slct_color(sect_txt_task)

    End Sub
    Private Sub TextBox21_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox21.Enter

        Call task_slct_color(0)
        cmbTime.Visible = False

    End Sub
    Private Sub TextBox22_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox22.Click

        ' Row 3 start box: select_textno 21, with y 180.
        select_textno = 21
        Call slct_index_set(0, 3)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 180)

    End Sub
    Private Sub TextBox22_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox22.Enter

        select_textno = 21
        Call slct_index_set(0, 3)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 180)

    End Sub

    Private Sub TextBox23_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox23.Click


        Dim ret As Integer


        select_textno = 22
        Call slct_index_set(1, 3)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If

        Call cmb_time_hyj(CMB_1_XPOINT_E, 180)

    End Sub
    Private Sub TextBox23_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox23.Enter


        Dim ret As Integer


        select_textno = 22
        Call slct_index_set(1, 3)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If

        Call cmb_time_hyj(CMB_1_XPOINT_E, 180)

    End Sub

    Private Sub TextBox24_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox24.Enter

        cmbTime.Visible = False
        slct_t_idx = 3
        sect_txt_task = 23
        Call task_slct_color(sect_txt_task)

    End Sub
    Private Sub TextBox28_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox28.Enter

        Call task_slct_color(0)
        cmbTime.Visible = False

    End Sub
    Private Sub TextBox29_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox29.Click

        ' Row 4 start box: select_textno 28, with y 200.
        select_textno = 28
        Call slct_index_set(0, 4)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 200)

    End Sub
    Private Sub TextBox29_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox29.Enter

        select_textno = 28
        Call slct_index_set(0, 4)
        Call slct_stime_chk(slct_indx)
        Call cmb_time_hyj(CMB_1_XPOINT_S, 200)

    End Sub

    Private Sub TextBox30_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox30.Click


        Dim ret As Integer


        select_textno = 29
        Call slct_index_set(1, 4)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If

        Call cmb_time_hyj(CMB_1_XPOINT_E, 200)

    End Sub
    Private Sub TextBox30_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox30.Enter

        Dim ret As Integer


        ' Row 4 end box: select_textno 29, and the time list appears only if slct_etime_chk does
        ' not return 1.
        select_textno = 29
        Call slct_index_set(1, 4)
        ret = slct_etime_chk(slct_indx)
        If ret = 1 Then
            Exit Sub
        End If

        Call cmb_time_hyj(CMB_1_XPOINT_E, 200)

    End Sub



End Class
