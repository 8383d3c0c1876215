Imports System.Drawing.Printing

''' <summary>
''' 業務日報入力画面 (Nipou_F_p3): the week list, printing, CSV出力, 終了 and the setting menus, driven
''' through the form's own handlers. The form keeps name_save.txt and export\ beside the program;
''' what a test creates there is removed after it.
''' </summary>
Public Class MainJobsTests
    Implements IDisposable

    Private ReadOnly saveFile As String = Path.Combine(Application.StartupPath, "name_save.txt")
    Private ReadOnly exportDir As String = Path.Combine(Application.StartupPath, "export")
    ''' <summary>
    ''' xUnit creates a new instance of the class for each test, so these two flags record what
    ''' existed beside the program before that test ran, and Dispose uses them to remove only what
    ''' the test itself created.
    ''' </summary>
    Private ReadOnly hadSave As Boolean = File.Exists(saveFile)
    Private ReadOnly hadExport As Boolean = Directory.Exists(exportDir)

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not hadSave Then File.Delete(saveFile)
        ' Directory.Delete throws on a missing folder, hence the existence check; the recursive
        ' delete also removes the CSV written inside it.
        If Not hadExport AndAlso Directory.Exists(exportDir) Then Directory.Delete(exportDir, True)
    End Sub

    ''' <summary>
    ''' Gives the date d days from today in the yyyy/MM/dd form the job records carry, so Day(-3) is
    ''' three days before today and the tests never depend on a fixed date.
    ''' </summary>
    Private Shared Function Day(d As Integer) As String
        Return Today.AddDays(d).ToString("yyyy/MM/dd")
    End Function

    ''' <summary>
    ''' Every job belongs to staff 00001 (山田太郎) with the same task, middle and large task codes and
    ''' names, so only the number, day offset, times, duration and memo differ between the rows the
    ''' assertions check.
    ''' </summary>
    Private Shared Function Job(no As String, d As Integer, s As String, e As String, t As String, memo As String) As tbl_allarex_job
        Return New tbl_allarex_job With {.job_no = no, .staff_code = "00001", .task_code = "00001", .grup_code = "00001", .staff_name = "山田太郎",
            .task_name = "開発", .inp_day = Day(d), .inp_stime = s, .inp_etime = e, .inp_time = t, .inp_memo = memo, .inp_memo_f = "1",
            .task_M_code = "00010", .task_M_name = "設計", .task_L_code = "00100", .task_L_name = "画面設計"}
    End Function

    Private Shared Function Staff(code As String, name As String) As tbl_allarex_staff
        Return New tbl_allarex_staff With {.rcd_no = code, .staff_code = code, .staff_name = name, .staff_sex = "1", .staff_grup = "00001", .staff_flag = "0"}
    End Function

    ''' <summary>
    ''' The task code is always 00001, so a task made here shows in the task tree as "00001:"
    ''' followed by its name.
    ''' </summary>
    Private Shared Function Task(name As String) As tbl_allarex_task
        Return New tbl_allarex_task With {.rcd_no = "1", .task_code = "00001", .task_name = name, .task_red = "255", .task_green = "0", .task_bule = "0", .task_M_flag = "2"}
    End Function

    ''' <summary>The main window as the program opens it, with 山田太郎 chosen: two entries today, one three days ago, one a week ago.</summary>
    Private Shared Function Opened() As Nipou_F_p3
        ' The records are put before the form is constructed and shown, so what it loads when it
        ' opens already includes them.
        NewDataFolder()
        Put(TBL_staff, Staff("00001", "山田太郎"))
        Put(TBL_task, Task("開発"))
        Put(TBL_job, Job("1", 0, "9:00", "10:30", "1:30", "打合せ"), Job("2", 0, "10:30", "12:00", "1:30", "見積"),
            Job("3", -3, "13:00", "15:00", "2:00", "資料作成"), Job("4", -7, "9:00", "9:30", "0:30", "先週"))
        Dim f As New Nipou_F_p3
        f.Show()
        ' Index 0 of the staff combo is an empty entry, as the setting test's item list shows, so
        ' index 1 chooses 山田太郎 and fills the form with his jobs.
        f.ComboBox1.SelectedIndex = 1
        Return f
    End Function

    <Fact>
    Public Sub Week_list_shows_the_seven_days_ending_at_the_day()
        Ui.Run(Sub()
                   Dim f = Opened()
                   ' Tab 1 holds the week list.
                   f.TabControl1.SelectedIndex = 1
                   ' Each row is flattened to its subitem texts joined by "|", so a day with no
                   ' job shows as its date followed by seven empty columns.
                   Dim rows = f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList()
                   ' Worked count: the window runs from Day(-6) to Day(0), one row per day, plus a
                   ' second row for today's second job, giving 7 + 1 = 8; the job at Day(-7) lies
                   ' outside the window.
                   Assert.Equal(8, rows.Count)
                   Assert.Equal(Day(-6) & "|||||||", rows(0))
                   ' Rows 0 to 6 hold the days -6 to 0 in order, so row 3 is Day(-3).
                   Assert.Equal(Day(-3) & "|13:00|15:00|開発|設計|画面設計|2:00|資料作成", rows(3))
                   Assert.Equal(Day(0) & "|9:00|10:30|開発|設計|画面設計|1:30|打合せ", rows(6))
                   ' The second job of a day leaves the date column blank.
                   Assert.Equal("|10:30|12:00|開発|設計|画面設計|1:30|見積", rows(7))
                   ' Nothing has been edited yet, so saving stays disabled.
                   Assert.False(f.btnsave.Enabled)
                   f.Dispose()
               End Sub)
    End Sub

    ''' <summary>The jobs the stand-in printer has taken (lpstat lists the completed ones too).</summary>
    Private Shared Function Printed() As Integer
        Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("lpstat", "-W all -o") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' With -W all, lpstat prints one line per job, so the count of non-empty lines taken
        ' before and after a click gives the number of jobs that click sent.
        Dim lines = p.StandardOutput.ReadToEnd().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Length
        ' The output is read to its end before waiting, so a full redirected output buffer cannot
        ' block the process from exiting.
        p.WaitForExit()
        Return lines
    End Function

    <Fact>
    Public Sub Preview_and_print_draw_the_days_sheet()
        ' The preview needs a printer with A4: stubs/pdf-printer.sh.
        Ui.Run(Sub()
                   Dim f = Opened()
                   Dim after As String = Nothing
                   ' Added after the form's own PrintPage handler, so it runs after it and records
                   ' the page unit the form's drawing left on the Graphics.
                   AddHandler f.PrintDocument1.PrintPage, Sub(s, e) after = e.Graphics.PageUnit.ToString()
                   ' 印刷プレビュー then 印刷 (with its dialog's OK), twice in one session: each print sends
                   ' one page to the printer, each preview none.
                   For i = 1 To 2
                       Dim before = Printed()
                       Dim dialogs As New List(Of Form)
                       ' The preview is drawn (its page made) before it is closed; the printing status form is left alone.
                       Assert.Empty(Answer(Sub() f.mnuPview.PerformClick(), Sub(d)
                                                                               ' Only the preview dialog is handled; Refresh forces
                                                                               ' the preview control to render its page, which runs
                                                                               ' PrintPage without sending anything to the printer.
                                                                               If TypeOf d IsNot PrintPreviewDialog Then Return
                                                                               dialogs.Add(d)
                                                                               ' BeginInvoke defers the refresh and close until the
                                                                               ' dialog's own message loop is running.
                                                                               d.BeginInvoke(Sub()
                                                                                                 CType(d, PrintPreviewDialog).PrintPreviewControl.Refresh()
                                                                                                 d.Close()
                                                                                             End Sub)
                                                                           End Sub))
                       Assert.Single(dialogs)
                       Assert.Equal(before, Printed())
                       ' Cleared so the unit checked below comes from the real print, not from the
                       ' preview.
                       after = Nothing
                       ' Dialogs with an AcceptButton (the print dialog) are confirmed; any form
                       ' without one is left to close itself.
                       Assert.Empty(Answer(Sub() f.mnuPrint.PerformClick(), Sub(d) If d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick()))
                       Assert.Equal(before + 1, Printed())
                       ' The page's Graphics belongs to the print controller and is still open after PrintPage.
                       Assert.Equal("Millimeter", after)
                   Next
                   f.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub Csv_export_writes_each_job_record_in_shift_jis()
        Ui.Run(Sub()
                   Dim f = Opened()
                   ' The export shows exactly these two messages, one announcing the file and one
                   ' confirming it was made.
                   Assert.Equal({"コウ助_Ｊｒで入力されたデータのCSVファイルを作成します", "作成が終了しました"}, Answer(Sub() f.mnu_DBexport.PerformClick()))
                   f.Dispose()
               End Sub)
        ' The file is read back in Shift-JIS; reading it with another encoding would garble the
        ' Japanese fields.
        Dim lines = File.ReadAllLines(Path.Combine(exportDir, "コウ助_Ｊｒ.csv"), Text.Encoding.GetEncoding("Shift-JIS"))
        ' There are four jobs and four lines, including the one a week old that the week list
        ' leaves out.
        Assert.Equal(4, lines.Length)
        Assert.Equal(Day(0) & ",山田太郎,00001,00001,開発,00001,9:00,10:30,1:30,1,打合せ,00010,設計,00100,画面設計", lines(0))
        Assert.Equal(Day(-7) & ",山田太郎,00001,00001,開発,00001,9:00,9:30,0:30,1,先週,00010,設計,00100,画面設計", lines(3))
    End Sub

    <Fact>
    Public Sub Exit_and_close_box_ask_to_save_then_end()
        Dim asked = {"これまでの修正内容を保存しますか？"}
        Ui.Run(Sub()
                   Dim f = Opened()
                   ' Changing the first job's memo (originally 打合せ) marks the form as edited, so
                   ' closing must ask about saving.
                   f.TextBox7.Text = "変更"
                   ' Answering Yes to 終了 brings the save question, then the confirmation, and the
                   ' form ends disposed.
                   Assert.Equal({asked(0), "ファイルに登録しました"}, Answer(Sub() f.MenuItem8.PerformClick(), DialogResult.Yes))
                   Assert.True(f.IsDisposed)
               End Sub)
        ' The job file is reloaded so the check reads what was written to disk rather than the
        ' form's memory.
        job_file_load()
        Assert.Equal("変更", job_buf(0, D_JOB_IMEO))
        Ui.Run(Sub()
                   ' Opened writes the records afresh, so the first memo starts as 打合せ again.
                   Dim f = Opened()
                   f.TextBox7.Text = "保存しない"
                   ' The close box asks the same question; answering No shows nothing more, and
                   ' the file keeps 打合せ.
                   Assert.Equal(asked, Answer(Sub() f.Close(), DialogResult.No))
                   Assert.True(f.IsDisposed)
               End Sub)
        job_file_load()
        Assert.Equal("打合せ", job_buf(0, D_JOB_IMEO))
    End Sub

    <Fact>
    Public Sub Setting_menus_change_the_names_items_and_times()
        Ui.Run(Sub()
                   Dim f = Opened()
                   Answer(Sub() f.mnu_Upstaff.PerformClick(), Sub(d)
                                                                 Assert.IsType(Of f_staff_set)(d)
                                                                 ' The staff records are replaced while the setting
                                                                 ' form is open; the name list the main form shows
                                                                 ' after it closes reflects them.
                                                                 Put(TBL_staff, Staff("00001", "山田太郎"), Staff("00002", "鈴木花子"))
                                                                 d.Close()
                                                             End Sub)
                   Assert.Equal({"", "山田太郎", "鈴木花子"}, f.ComboBox1.Items.Cast(Of String)())
                   Answer(Sub() f.mnu_Uptask.PerformClick(), Sub(d)
                                                                Assert.IsType(Of f_task_set)(d)
                                                                Put(TBL_task, Task("設計"))
                                                                d.Close()
                                                            End Sub)
                   Assert.Equal("00001:設計", f.Tree_NTask.Nodes(0).Text)
                   ' The time settings form: a base time of 10:00 with a 15-minute step gives time
                   ' choices 10:00, 10:15 and so on after the empty first entry.
                   Answer(Sub() f.MenuItem4.PerformClick(), Sub(d)
                                                               Dim s = DirectCast(d, init_set_p1)
                                                               s.cmb_BeseTime.SelectedItem = "10:00"
                                                               s.cmb_minute.SelectedItem = "15"
                                                               s.btn_save.PerformClick()
                                                           End Sub)
                   Assert.Equal("10:00", f.Label41.Text)
                   Assert.Equal({"", "10:00", "10:15"}, f.cmbTime.Items.Cast(Of String)().Take(3))
                   f.Dispose()
               End Sub)
    End Sub
End Class
