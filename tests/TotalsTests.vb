''' <summary>The four totals screens and the version screen, driven through their handlers.</summary>
Public Class TotalsTests

    ' 2026/05: 山田 開発 1:30 (中 設計, 小 画面設計) + 開発 0:45 + 営業 2:00, 鈴木 開発 1:00 (中 設計)
    ' 2026/06: 鈴木 開発 3:00; 2025/05: 鈴木 営業 4:00; when asked, a deleted 2026/05 entry (day emptied) 山田 開発 5:00
    Private Sub Data(Optional deleted As Boolean = False)
        ' Two staff, majors 開発 (linked to middle 設計) and 営業, one middle and one minor under 開発,
        ' then jobs over three months, so each totals screen must filter by month or year.
        NewDataFolder()
        Put(TBL_staff, New tbl_allarex_staff With {.rcd_no = "1", .staff_code = "00001", .staff_name = "山田", .staff_flag = "0"},
                       New tbl_allarex_staff With {.rcd_no = "2", .staff_code = "00002", .staff_name = "鈴木", .staff_flag = "0"})
        Put(TBL_task, New tbl_allarex_task With {.rcd_no = "1", .task_code = "00001", .task_name = "開発", .task_M_flag = "1", .task_M_no1 = "00010"},
                      New tbl_allarex_task With {.rcd_no = "2", .task_code = "00002", .task_name = "営業", .task_M_flag = "0"})
        Put(TBL_task_m, New tbl_allarex_task_M With {.rcd_no = "1", .task_code = "00001", .task_M_code = "00010", .task_M_name = "設計", .task_M_flag = "1", .task_l_no1 = "00100"})
        Put(TBL_task_l, New tbl_allarex_task_L With {.rcd_no = "1", .task_code = "00001", .task_M_code = "00010", .task_L_code = "00100", .task_L_name = "画面設計"})
        ' Held as ValueType because Put takes boxed records; Put sizes every record by the first
        ' one's length.
        Dim jobs As New List(Of ValueType) From {
            Job(1, "00001", "山田", "00001", "開発", "2026/05/10", "1:30", "00010", "設計", "00100", "画面設計"),
            Job(2, "00001", "山田", "00001", "開発", "2026/05/11", "0:45"),
            Job(3, "00001", "山田", "00002", "営業", "2026/05/12", "2:00"),
            Job(4, "00002", "鈴木", "00001", "開発", "2026/05/10", "1:00", "00010", "設計"),
            Job(5, "00002", "鈴木", "00001", "開発", "2026/06/01", "3:00"),
            Job(6, "00002", "鈴木", "00002", "営業", "2025/05/10", "4:00")}
        ' 削除 keeps the record and empties its day
        If deleted Then jobs.Add(Job(7, "00001", "山田", "00001", "開発", "", "5:00"))
        Put(TBL_job, jobs.ToArray())
    End Sub

    ''' <summary>
    ''' Middle and minor codes and names default to empty, so such a job counts only at the major
    ''' level.
    ''' </summary>
    Private Function Job(no As Integer, scode As String, sname As String, tcode As String, tname As String, day As String, hours As String,
                         Optional mcode As String = "", Optional mname As String = "", Optional lcode As String = "", Optional lname As String = "") As ValueType
        Return New tbl_allarex_job With {.job_no = CStr(no), .staff_code = scode, .staff_name = sname, .task_code = tcode, .task_name = tname,
                                         .inp_day = day, .inp_time = hours, .task_M_code = mcode, .task_M_name = mname, .task_L_code = lcode, .task_L_name = lname}
    End Function

    ' Presses 集計 and returns the message boxes shown and the list as "name=hours" rows.
    Private Function Total(f As Form, ByRef rows As String) As List(Of String)
        ' The handler is private, so it is called by reflection with a null sender; message boxes
        ' it shows are answered OK and returned.
        Dim shown = Answer(Sub() CallPrivate(f, "btn_total_Click", Nothing, EventArgs.Empty))
        ' The list is read through the private field _ListView1 by reflection.
        Dim lv = CType(Field(f, "_ListView1"), ListView)
        ' Each row becomes name=hours from columns 0 and 1, joined by spaces, so an empty list
        ' gives an empty string.
        rows = String.Join(" ", lv.Items.Cast(Of ListViewItem).Select(Function(it) it.Text & "=" & it.SubItems(1).Text))
        Return shown
    End Function

    ' Opens the selection tree from the item totals screen and picks the node at path (Nothing: closes it).
    Private Sub Choose(f As f_task_total_p1, ParamArray path() As Integer)
        Answer(Sub() CallPrivate(f, "btn_sect_Click", Nothing, EventArgs.Empty),
               Sub(d)
                   ' Without a path the selection dialog is closed with nothing chosen.
                   If path.Length = 0 Then d.Close() : Return
                   Dim tv = CType(d, f_task_sect).Tree_task
                   ' path walks the tree: the first index picks the major node, each further index
                   ' a child, so 0, 0, 0 is 開発, 設計, 画面設計; the dialog's OK handler is then called
                   ' directly.
                   Dim n = tv.Nodes(path(0))
                   For Each i In path.Skip(1) : n = n.Nodes(i) : Next
                   tv.SelectedNode = n
                   CallPrivate(d, "Button1_Click", Nothing, EventArgs.Empty)
               End Sub)
    End Sub

    <Fact>
    Public Sub Private_totals_one_person_per_major_item()
        Ui.Run(Sub()
                   Data()
                   Dim rows As String = Nothing
                   Using f As New f_Private_p1
                       f.Show()
                       ' 山田 in 2026/05: 開発 1:30 + 0:45 = 2:15, 営業 2:00, total 4:15; 鈴木 has nothing
                       ' in April, so the no-data message shows and the list is empty.
                       f.cmb_staff.SelectedIndex = 0
                       f.num_year.Value = 2026 : f.num_month.Value = 5
                       Assert.Empty(Total(f, rows))
                       Assert.Equal("開発=2:15 営業=2:00 合計=4:15", rows)
                       f.cmb_staff.SelectedIndex = 1
                       f.num_month.Value = 4
                       Assert.Equal({data_not_msg}, Total(f, rows))
                       Assert.Equal("", rows)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Task_totals_per_staff_for_the_chosen_item()
        Ui.Run(Sub()
                   Data()
                   Dim rows As String = Nothing
                   Using f As New f_task_total_p1
                       f.Show()
                       f.num_year.Value = 2026 : f.num_month.Value = 5
                       ' Totalling before an item is chosen only asks for one; after choosing 開発,
                       ' 山田 has 2:15 and 鈴木 1:00 in May, total 3:15, and 鈴木's June 3:00 is left
                       ' out.
                       Choose(f)
                       Assert.Equal({"集計する項目を選択して下さい"}, Total(f, rows))
                       Choose(f, 0)
                       Assert.Equal("開発", f.lbl_task.Text)
                       Total(f, rows)
                       Assert.Equal("山田=2:15 鈴木=1:00 合計=3:15", rows)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Task_totals_at_deeper_levels_count_only_that_middle_or_minor_item()
        Ui.Run(Sub()
                   Data()
                   Dim rows As String = Nothing
                   Using f As New f_task_total_p1
                       f.Show()
                       f.num_year.Value = 2026 : f.num_month.Value = 5
                       ' At 設計 only jobs 1 and 4 count, 1:30 + 1:00 = 2:30; at 画面設計 only job 1,
                       ' 山田's 1:30.
                       Choose(f, 0, 0)
                       Assert.Equal("開発--->設計", f.lbl_task.Text)
                       Total(f, rows)
                       Assert.Equal("山田=1:30 鈴木=1:00 合計=2:30", rows)
                       Choose(f, 0, 0, 0)
                       Assert.Equal("開発--->設計--->画面設計", f.lbl_task.Text)
                       Total(f, rows)
                       Assert.Equal("山田=1:30 合計=1:30", rows)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Month_totals_all_staff_per_major_item_in_that_month_only()
        Ui.Run(Sub()
                   Data()
                   Dim rows As String = Nothing
                   Using f As New f_Month_Gtotal_p1
                       f.Show()
                       ' All staff in 2026/05: 開発 1:30 + 0:45 + 1:00 = 3:15, 営業 2:00, total 5:15;
                       ' June and 2025 are left out.
                       f.num_year.Value = 2026 : f.num_month.Value = 5
                       Total(f, rows)
                       Assert.Equal("開発=3:15 営業=2:00 合計=5:15", rows)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Year_totals_all_staff_per_major_item_in_that_year_only()
        Ui.Run(Sub()
                   Data()
                   Dim rows As String = Nothing
                   Using f As New f_Year_Gtotal_p1
                       f.Show()
                       ' 2026 adds 鈴木's June 3:00 to May's 開発 3:15, giving 6:15; 2025's 営業 4:00 is
                       ' left out, so the total is 8:15.
                       f.num_year.Value = 2026
                       Total(f, rows)
                       Assert.Equal("開発=6:15 営業=2:00 合計=8:15", rows)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub A_deleted_entry_is_not_counted()
        Ui.Run(Sub()
                   ' Job 7 has an empty day, so its 5:00 is left out and May's totals match the
                   ' plain data.
                   Data(deleted:=True)
                   Dim rows As String = Nothing
                   Using f As New f_Month_Gtotal_p1
                       f.Show()
                       f.num_year.Value = 2026 : f.num_month.Value = 5
                       Total(f, rows)
                       Assert.Equal("開発=3:15 営業=2:00 合計=5:15", rows)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub Version_shows_name_version_copyright_and_closes_with_OK()
        Ui.Run(Sub()
                   Dim f As New f_ver
                   f.Show()
                   Assert.Equal(titl_ver_inf, f.Text)
                   Assert.Equal(Msg_titl, f.lbl_name.Text)
                   ' The version label shows the first three parts of the assembly version.
                   Assert.Equal("Version " & GetType(f_ver).Assembly.GetName().Version.ToString(3), f.lbl_ver.Text)
                   Assert.Equal("Copyright (Ｃ) 2008 allarex corp.", f.lbl_copy.Text)
                   ' btn_ok closes the form, and a form shown with Show is disposed on closing.
                   CallPrivate(f, "btn_ok_Click", Nothing, EventArgs.Empty)
                   Assert.True(f.IsDisposed)
               End Sub)
    End Sub
End Class
