Imports System.Drawing

''' <summary>
''' The main window 業務日報入力画面 (Nipou_F_p3) built as the program builds it, over a fresh data
''' folder: one staff member, the item 開発 (中 設計, 小 画面設計) and 会議.
''' </summary>
Public Class MainFormTests

    ''' <summary>
    ''' Today's date with the month and day padded to two digits, so 3 becomes 03. Job records are
    ''' written and compared in this form.
    ''' </summary>
    Private ReadOnly Today_s As String = Today.Year & "/" & Today.Month.ToString("00") & "/" & Today.Day.ToString("00")
    ''' <summary>
    ''' These are the RGB values given to the 開発 and 会議 masters in Open. A task box takes its item's
    ''' colour as its back colour.
    ''' </summary>
    Private ReadOnly Red As Color = Color.FromArgb(255, 128, 128)
    Private ReadOnly Blue As Color = Color.FromArgb(128, 160, 255)

    ''' <summary>A job record of 山田太郎; 開発 rows carry 設計, 会議 rows none.</summary>
    Private Function Job(no As Integer, s As String, e As String, t As String, Optional task As String = "開発", Optional day As String = Nothing) As tbl_allarex_job
        ' Every job belongs to staff 00001 in group 00001. The task code is 00001 for 開発 and 00002
        ' for any other name. The day defaults to today, so picking the staff loads these rows.
        Dim j As New tbl_allarex_job With {.job_no = CStr(no), .staff_code = "00001", .grup_code = "00001", .staff_name = "山田太郎",
            .task_code = If(task = "開発", "00001", "00002"), .task_name = task, .inp_day = If(day, Today_s),
            .inp_stime = s, .inp_etime = e, .inp_time = t, .inp_memo = "memo" & no, .inp_memo_f = "1"}
        ' Only 開発 rows get the 中 code and name. 会議 rows leave them unset.
        If task = "開発" Then j.task_M_code = "00010" : j.task_M_name = "設計"
        Return j
    End Function

    ''' <summary>Writes the masters (and the given jobs), then opens the main window.</summary>
    Private Function Open(minute As String, hour As String, ParamArray jobs() As ValueType) As Nipou_F_p3
        ' Each Open starts from a new data folder, so the masters written below are the only staff
        ' and items the form sees.
        NewDataFolder()
        Put(TBL_staff, New tbl_allarex_staff With {.rcd_no = "1", .staff_code = "00001", .staff_name = "山田太郎", .staff_grup = "00001", .staff_flag = "0"})
        ' 開発 has link flag 1 and points to 中 00010, which points to 小 00100. 会議 has flag 2, so the
        ' tree shows no children under it, as the last test checks.
        Put(TBL_task, New tbl_allarex_task With {.rcd_no = "1", .task_code = "00001", .task_name = "開発", .task_red = "255", .task_green = "128", .task_bule = "128", .task_M_flag = "1", .task_M_no1 = "00010"},
                      New tbl_allarex_task With {.rcd_no = "2", .task_code = "00002", .task_name = "会議", .task_red = "128", .task_green = "160", .task_bule = "255", .task_M_flag = "2"})
        Put(TBL_task_m, New tbl_allarex_task_M With {.rcd_no = "1", .task_code = "00001", .task_M_code = "00010", .task_M_name = "設計", .task_M_flag = "1", .task_l_no1 = "00100"})
        Put(TBL_task_l, New tbl_allarex_task_L With {.rcd_no = "1", .task_code = "00001", .task_M_code = "00010", .task_L_code = "00100", .task_L_name = "画面設計", .task_L_flag = "1"})
        ' minute and hour fill the settings record. The cmbTime lists in the tests show that type
        ' 1 gives 15-minute steps and type 0 gives 30-minute steps, both starting at the given
        ' hour.
        Put(TBL_init, New tbl_allarex_init With {.minite_type = minute, .bese_time = hour})
        ' The job file is written only when jobs are given.
        If jobs.Length > 0 Then Put(TBL_job, jobs)
        ' Show, not ShowDialog, returns at once, so the test keeps control and drives the form
        ' directly.
        Dim f As New Nipou_F_p3
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' This is the default: 30-minute steps from 9:00.
    ''' </summary>
    Private Function Open(ParamArray jobs() As ValueType) As Nipou_F_p3
        Return Open("0", "9", jobs)
    End Function

    ''' <summary>The remembered name lives beside the program; every test starts and ends without it.</summary>
    Private Sub Body(act As Action)
        ' The remembered-name file sits in the program folder rather than the data folder, so Body
        ' deletes it itself. Deleting it before and after each run stops one test's remembered
        ' name from reaching another.
        Dim saved = Path.Combine(Application.StartupPath, "name_save.txt")
        File.Delete(saved)
        Try
            ' The Finally clause deletes the file even when an assert inside act fails.
            Ui.Run(act)
        Finally
            File.Delete(saved)
        End Try
    End Sub

    Private Sub Close(f As Nipou_F_p3)
        ' Any message box raised while closing is answered No, so closing never stops on a prompt.
        Ui.Answer(Sub() f.Close(), DialogResult.No)
    End Sub

    ''' <summary>Clicks a time box and picks item in the time picker; returns the messages shown.</summary>
    Private Function Pick(f As Nipou_F_p3, box As String, item As String) As List(Of String)
        ' The private Click handler is called by name, which makes that box the picker's target.
        ' Setting cmbTime's index puts the chosen item in the box, and Ui.Answer collects the
        ' message boxes the choice raises.
        CallPrivate(f, box & "_Click", Nothing, EventArgs.Empty)
        Return Ui.Answer(Sub() f.cmbTime.SelectedIndex = f.cmbTime.Items.IndexOf(item))
    End Function

    ''' <summary>Enters a task box and clicks the item tree node.</summary>
    Private Sub Item(f As Nipou_F_p3, box As String, node As TreeNode)
        ' Entering the task box makes it the target. Selecting the node and then raising
        ' Tree_Ntask_Click writes the item's names into that row.
        CallPrivate(f, box & "_Enter", Nothing, EventArgs.Empty)
        Ui.Answer(Sub()
                      f.Tree_NTask.SelectedNode = node
                      CallPrivate(f, "Tree_Ntask_Click", f.Tree_NTask, EventArgs.Empty)
                  End Sub)
    End Sub

    Private Function Pick_staff(f As Nipou_F_p3) As Nipou_F_p3
        ' Index 1 is the only staff member, 山田太郎. The delete and week-list tests use index 0 as
        ' "no person".
        f.ComboBox1.SelectedIndex = 1
        Return f
    End Function

    Private Function Jobs_read() As String(,)
        ' job_buf is reloaded from the file, so the asserts see what was written, not what the
        ' form holds.
        job_file_load()
        Return job_buf
    End Function

    <Fact>
    Public Sub Staff_combo_loads_the_day_and_the_remembered_name_comes_back()
        Body(Sub()
                 Dim f = Open(Job(1, "9:00", "10:30", "1:30"))
                 ' Ticking "remember" with no staff chosen is refused: the message appears and the
                 ' box unticks.
                 Dim shown = Ui.Answer(Sub() f.CheckBox1.Checked = True)
                 Assert.Contains("氏名が選択されていません", shown)
                 Assert.False(f.CheckBox1.Checked)

                 ' Picking the staff loads today's rows, so the 9:00–10:30 開発 job fills row 1.
                 Pick_staff(f)
                 Assert.Equal("9:00", f.TextBox1.Text)
                 Assert.Equal("開発", f.TextBox3.Text)
                 f.CheckBox1.Checked = True
                 Close(f)

                 ' A new window reads the remembered name back, selects the staff with the box
                 ' ticked, and loads the day again.
                 f = New Nipou_F_p3
                 f.Show()
                 Assert.Equal("山田太郎", f.ComboBox1.Text)
                 Assert.True(f.CheckBox1.Checked)
                 Assert.Equal("10:30", f.TextBox2.Text)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_day_click_saves_on_yes_and_loads_that_day()
        Body(Sub()
                 ' On the 1st the next day is used and on any other day the previous one, so other
                 ' always falls in the current month and shows in the same calendar.
                 Dim other = If(Today.Day = 1, Today.AddDays(1), Today.AddDays(-1))
                 Dim other_s = other.Year & "/" & other.Month.ToString("00") & "/" & other.Day.ToString("00")
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30"), Job(2, "13:00", "14:00", "1:00", "会議", other_s)))
                 Dim days = CType(Field(f, "lblDays"), Label())
                 ' Labels are matched by day text among the visible ones only. Today's label is
                 ' drawn in Tomato.
                 Assert.Equal(Color.Tomato, days.First(Function(l) l.Visible AndAlso l.Text = CStr(Today.Day)).ForeColor)

                 ' Editing the memo changes the day, so clicking another day asks to save first.
                 ' Answering Yes writes "changed" to job 1 before the other day's 会議 row loads.
                 f.TextBox7.Text = "changed"
                 Dim shown = Ui.Answer(Sub() CallPrivate(f, "lblDays_Click", days.First(Function(l) l.Visible AndAlso l.Text = CStr(other.Day)), EventArgs.Empty), DialogResult.Yes)
                 Assert.Contains("これまでの修正内容を保存しますか？", shown)
                 Assert.Equal("changed", Jobs_read()(0, D_JOB_IMEO))
                 Assert.Equal("13:00", f.TextBox1.Text)
                 Assert.Equal("会議", f.TextBox3.Text)

                 ' lblYearMonth shows year.month without padding. One previous click and then two
                 ' next clicks end one month after other's month.
                 Dim ym = CType(Field(f, "lblYearMonth"), Label)
                 CallPrivate(f, "lblPrevMonth_Click", Nothing, EventArgs.Empty)
                 Assert.Equal(other.AddMonths(-1).Year & "." & other.AddMonths(-1).Month, ym.Text)
                 CallPrivate(f, "lblNextMonth_Click", Nothing, EventArgs.Empty)
                 CallPrivate(f, "lblNextMonth_Click", Nothing, EventArgs.Empty)
                 Assert.Equal(other.AddMonths(1).Year & "." & other.AddMonths(1).Month, ym.Text)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Grid_entry_follows_the_start_hour_and_minute_unit_and_refuses_overlap_and_inversion()
        Body(Sub()
                 ' Type 1 from hour 8 gives an empty entry followed by quarter-hours from 8:00.
                 ' That is 1 + 24 × 4 = 97 entries.
                 Dim f = Pick_staff(Open("1", "8"))
                 Assert.Equal(New Object() {"", "8:00", "8:15"}, f.cmbTime.Items.Cast(Of Object).Take(3).ToArray())
                 Assert.Equal(97, f.cmbTime.Items.Count)

                 ' 9:30 − 8:00 = 1:30, which fills both the row hours and the day total.
                 Pick(f, "TextBox1", "8:00")
                 Pick(f, "TextBox2", "9:30")
                 Item(f, "TextBox3", f.Tree_NTask.Nodes(0).Nodes(0).Nodes(0))
                 f.TextBox7.Text = "設計書"
                 Assert.Equal({"開発", "設計", "画面設計", "1:30"}, {f.TextBox3.Text, f.TextBox4.Text, f.TextBox5.Text, f.TextBox6.Text})
                 Assert.Equal(Red, f.TextBox3.BackColor)
                 Assert.Equal("1:30", f.Lab_stotal.Text)
                 Assert.Equal(60, CType(Field(f, "sngX1"), Integer())(0))
                 ' Completing row 1 shows row 2's start box, already filled with row 1's end,
                 ' 9:30.
                 Assert.True(f.TextBox8.Visible)
                 Assert.Equal("9:30", f.TextBox8.Text)

                 ' 9:15 is before the previous end of 9:30, so it is refused as an overlap and the
                 ' box is cleared. 9:45 is then accepted.
                 Assert.Contains("同一時刻、または、時刻が重複しています", Pick(f, "TextBox8", "9:15"))
                 Assert.Equal("", f.TextBox8.Text)
                 Pick(f, "TextBox8", "9:45")
                 ' An end of 9:30 before the start of 9:45 raises only this one message and clears
                 ' the box.
                 Assert.Equal({"開始時刻が終了時刻を越えてます"}, Pick(f, "TextBox9", "9:30"))
                 Assert.Equal("", f.TextBox9.Text)
                 Pick(f, "TextBox9", "10:15")
                 ' 10:15 − 9:45 = 0:30 in TextBox13, and the total becomes 1:30 + 0:30 = 2:00.
                 Item(f, "TextBox10", f.Tree_NTask.Nodes(1))
                 Assert.Equal("0:30", f.TextBox13.Text)
                 Assert.Equal("2:00", f.Lab_stotal.Text)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Save_writes_the_rows_and_reads_them_back()
        Body(Sub()
                 Dim f = Pick_staff(Open())
                 ' With no rows filled, save refuses.
                 Assert.Contains("データベースへ登録する項目がありません", Ui.Answer(Sub() f.btnsave.PerformClick()))

                 Pick(f, "TextBox1", "9:00")
                 Pick(f, "TextBox2", "10:30")
                 Item(f, "TextBox3", f.Tree_NTask.Nodes(0).Nodes(0).Nodes(0))
                 f.TextBox7.Text = "設計書"
                 ' Row 2 now has a start (carried from 10:30) and an end of 11:30 but no item, so
                 ' save reports an unfilled entry.
                 Pick(f, "TextBox9", "11:30")
                 Assert.Contains("未入力項目があります", Ui.Answer(Sub() f.btnsave.PerformClick()))
                 Item(f, "TextBox10", f.Tree_NTask.Nodes(1))

                 ' mnuUpdate asks to save. Yes writes both rows and then confirms.
                 Dim shown = Ui.Answer(Sub() f.mnuUpdate.PerformClick(), DialogResult.Yes)
                 Assert.Equal({"これまでの修正内容を保存しますか？", "ファイルに登録しました"}, shown)
                 Dim j = Jobs_read()
                 Assert.Equal(2, DB_job_cnt)
                 ' Row 0 by column index: number, two 00001 codes, name, item, date, start, end,
                 ' hours, memo, 中 code and name, 小 code and name, and 1 in column 17.
                 Assert.Equal({"1", "00001", "00001", "山田太郎", "開発", Today_s, "9:00", "10:30", "1:30", "設計書", "00010", "設計", "00100", "画面設計", "1"},
                              {0, 3, 4, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17}.Select(Function(c) j(0, c)).ToArray())
                 ' Row 1's columns are compared after trimming NUL padding. 会議 has no 中 item, so
                 ' column 13 is blank, and its start, 10:30, came from row 0's end.
                 Assert.Equal({"2", "会議", "10:30", "11:30", "1:00", ""}, {0, 7, 9, 10, 11, 13}.Select(Function(c) j(1, c).Trim(ChrW(0))).ToArray())
                 Close(f)

                 ' A fresh window that picks the same staff shows the saved rows.
                 f = New Nipou_F_p3
                 f.Show()
                 Pick_staff(f)
                 Assert.Equal({"9:00", "10:30", "開発", "設計", "画面設計", "1:30", "設計書"}, {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7}.Select(Function(t) t.Text).ToArray())
                 Assert.Equal("会議", f.TextBox10.Text)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Delete_clears_the_row_and_its_record_leaves_the_day()
        Body(Sub()
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30"), Job(2, "10:30", "12:00", "1:30", "会議")))
                 ' Entering TextBox3 makes row 1 current, so btnDel clears it. The total keeps
                 ' only 会議's 1:30.
                 CallPrivate(f, "TextBox3_Enter", Nothing, EventArgs.Empty)
                 f.btnDel.PerformClick()
                 Assert.Equal({"", "", "", "", "", "", ""}, {f.TextBox1, f.TextBox2, f.TextBox3, f.TextBox4, f.TextBox5, f.TextBox6, f.TextBox7}.Select(Function(t) t.Text).ToArray())
                 Assert.Equal("1:30", f.Lab_stotal.Text)

                 ' After saving, the deleted record's date reads empty once NUL is trimmed, while
                 ' job 2 keeps today.
                 Ui.Answer(Sub() f.btnsave.PerformClick(), DialogResult.Yes)
                 Assert.Equal({"", Today_s}, {Jobs_read()(0, D_JOB_IDAY).Trim(ChrW(0)), job_buf(1, D_JOB_IDAY)})
                 ' Switching to no person and back reloads the day. 会議 is now in row 1, and no row
                 ' 2 start is shown.
                 f.ComboBox1.SelectedIndex = 0
                 f.ComboBox1.SelectedIndex = 1
                 Assert.Equal({"10:30", "会議", ""}, {f.TextBox1.Text, f.TextBox3.Text, f.TextBox8.Text})
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Remembered_name_loads_the_day_once()
        Body(Sub()
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30"), Job(2, "10:30", "12:00", "1:30", "会議")))
                 ' Reopening with the remembered name loads the day once. Row 2 shows 10:30, a
                 ' third row's box is visible, and a fourth row's box is not.
                 f.CheckBox1.Checked = True
                 Close(f)
                 f = New Nipou_F_p3
                 f.Show()
                 Assert.Equal("10:30", f.TextBox8.Text)
                 Assert.True(f.TextBox15.Visible)
                 Assert.False(f.TextBox22.Visible)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub A_row_time_change_colours_that_row_task_box()
        Body(Sub()
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30"), Job(2, "10:30", "12:00", "1:30", "会議")))
                 ' Changing row 1's end to 11:00 leaves row 2's task box Blue. Later edits to row
                 ' 2's times also leave row 1's 中 box White.
                 Pick(f, "TextBox2", "11:00")
                 Assert.Equal(Blue, f.TextBox10.BackColor)
                 Pick(f, "TextBox9", "12:30")
                 Pick(f, "TextBox8", "11:30")
                 Assert.Equal(Color.White, f.TextBox4.BackColor)
                 Assert.Equal(Blue, f.TextBox10.BackColor)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub A_new_end_before_a_filled_row_keeps_that_row_colour()
        Body(Sub()
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30"), Job(2, "10:30", "12:00", "1:30", "会議")))
                 ' Row 1 is deleted and then refilled 9:00–11:00. Row 2's hours become 1:00, so
                 ' its start moves to 11:00, while its colour stays Blue.
                 CallPrivate(f, "TextBox3_Enter", Nothing, EventArgs.Empty)
                 f.btnDel.PerformClick()
                 Pick(f, "TextBox1", "9:00")
                 Pick(f, "TextBox2", "11:00")
                 Assert.Equal("1:00", f.TextBox13.Text)
                 Assert.Equal(Color.White, f.TextBox2.BackColor)
                 Assert.Equal(Blue, f.TextBox10.BackColor)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub An_end_before_the_start_of_a_loaded_row_is_refused_once_and_clears_its_hours()
        Body(Sub()
                 ' An end of 9:30 before the start of 10:00 shows the message once, and clears
                 ' both the row hours and the total, which becomes 0:00.
                 Dim f = Pick_staff(Open(Job(1, "10:00", "11:30", "1:30")))
                 Assert.Equal({"開始時刻が終了時刻を越えてます"}, Pick(f, "TextBox2", "9:30"))
                 Assert.Equal({"", "0:00"}, {f.TextBox6.Text, f.Lab_stotal.Text})
                 Close(f)
             End Sub)
    End Sub

    ''' <summary>A span past the end of the time axis takes two bar slots; the next row takes the slot after them.</summary>
    <Fact>
    Public Sub A_wrapped_span_moves_later_rows_one_bar_slot_on()
        Body(Sub()
                 ' Three rows set four non-zero bar slots, the wrapped 8:00–9:30 row taking two,
                 ' and the fifth slot stays 0.
                 Dim f = Pick_staff(Open(Job(1, "10:00", "11:00", "1:00"), Job(2, "8:00", "9:30", "1:30"), Job(3, "12:00", "13:00", "1:00")))
                 Assert.Equal({True, True, True, True, False}, CType(Field(f, "sngX1"), Integer()).Take(5).Select(Function(x) x <> 0).ToArray())
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub A_start_after_a_row_without_end_is_refused()
        Body(Sub()
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30")))
                 ' Row 1's end is cleared, so choosing a start for row 2 is refused.
                 Pick(f, "TextBox2", "")
                 Assert.Contains("一ライン前の終了時間が選択されていません", Pick(f, "TextBox8", "10:30"))
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Start_hour_0_offers_every_slot_to_23_30()
        Body(Sub()
                 ' Type 0 from hour 0 gives one empty entry plus 48 half-hour slots from 0:00 to
                 ' 23:30, 49 entries in all.
                 Dim f = Open("0", "0")
                 Assert.Equal(49, f.cmbTime.Items.Count)
                 Assert.Equal("23:30", f.cmbTime.Items(48))
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Incomplete_row_error_focuses_its_task_box()
        Body(Sub()
                 Dim f = Pick_staff(Open())
                 Pick(f, "TextBox1", "9:00")
                 Pick(f, "TextBox2", "10:30")
                 ' Row 2 gets an end but no item, so the save error moves focus to its task box,
                 ' TextBox10.
                 Item(f, "TextBox3", f.Tree_NTask.Nodes(1))
                 Pick(f, "TextBox9", "11:30")
                 Ui.Answer(Sub() f.btnsave.PerformClick())
                 Assert.Same(f.TextBox10, f.ActiveControl)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub Week_list_of_no_person_repeats_no_rows()
        Body(Sub()
                 Dim f = Pick_staff(Open(Job(1, "9:00", "10:30", "1:30"), Job(2, "10:30", "12:00", "1:30", "会議")))
                 ' With no person chosen, the week tab shows seven lines and does not repeat the
                 ' previous person's rows.
                 f.ComboBox1.SelectedIndex = 0
                 f.TabControl1.SelectedIndex = 1
                 Assert.Equal(7, f.ListView1.Items.Count)
                 Close(f)
             End Sub)
    End Sub

    <Fact>
    Public Sub A_start_after_midnight_follows_a_late_end()
        Body(Sub()
                 Dim f = Pick_staff(Open())
                 ' After a row ending at 23:30, 0:00 is accepted as the next start with no
                 ' message.
                 Pick(f, "TextBox1", "22:30")
                 Pick(f, "TextBox2", "23:30")
                 Item(f, "TextBox3", f.Tree_NTask.Nodes(1))
                 Assert.Empty(Pick(f, "TextBox8", "0:00"))
                 Assert.Equal("0:00", f.TextBox8.Text)
                 Close(f)
             End Sub)
    End Sub

    ''' <summary>The item tree shows the children of items whose 連結 flag is 1 only, as 項目構成確認 does (2 is not linked).</summary>
    <Fact>
    Public Sub Item_tree_shows_children_of_linked_items_only()
        Body(Sub()
                 ' This test writes its own masters. 開発 links to 設計 (flag 1, with child 画面設計) and
                 ' to 試験 (flag 2). 会議 has flag 2 although it names a 中 code.
                 NewDataFolder()
                 Put(TBL_task, New tbl_allarex_task With {.rcd_no = "1", .task_code = "00001", .task_name = "開発", .task_M_flag = "1", .task_M_no1 = "00010", .task_M_no2 = "00020"},
                               New tbl_allarex_task With {.rcd_no = "2", .task_code = "00002", .task_name = "会議", .task_M_flag = "2", .task_M_no1 = "00010"})
                 Put(TBL_task_m, New tbl_allarex_task_M With {.rcd_no = "1", .task_code = "00001", .task_M_code = "00010", .task_M_name = "設計", .task_M_flag = "1", .task_l_no1 = "00100"},
                                 New tbl_allarex_task_M With {.rcd_no = "2", .task_code = "00001", .task_M_code = "00020", .task_M_name = "試験", .task_M_flag = "2", .task_l_no1 = "00100"})
                 Put(TBL_task_l, New tbl_allarex_task_L With {.rcd_no = "1", .task_code = "00001", .task_M_code = "00010", .task_L_code = "00100", .task_L_name = "画面設計", .task_L_flag = "1"})
                 Dim f As New Nipou_F_p3
                 f.Show()
                 Dim n = f.Tree_NTask.Nodes
                 ' Expected counts: 開発 has two children, 設計 has one, and 試験 and 会議 have none.
                 Assert.Equal({2, 1, 0, 0}, {n(0).Nodes.Count, n(0).Nodes(0).Nodes.Count, n(0).Nodes(1).Nodes.Count, n(1).Nodes.Count})
                 Close(f)
             End Sub)
    End Sub
End Class
