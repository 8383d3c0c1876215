''' <summary>項目登録 (f_task_set) driven through its buttons, with the record files read back.</summary>
Public Class TaskSetTests

    ''' <summary>
    ''' Builds a 大項目 record named 大 plus its code, with link flag link in task_M_flag and first
    ''' linked middle code kid; the fixed white colour and year 2020 let a test tell a new record's
    ''' empty year from one copied off this record.
    ''' </summary>
    Private Function Major(code As String, link As String, Optional kid As String = "") As tbl_allarex_task
        Return New tbl_allarex_task With {.task_code = code, .task_name = "大" & code, .task_Sday = "", .task_flag = "2", .task_M_flag = link,
                                          .task_red = "255", .task_green = "255", .task_bule = "255", .task_year = "2020", .task_M_no1 = kid}
    End Function

    ''' <summary>
    ''' Middle records all sit under major 00001; kid is stored as the first linked minor code,
    ''' task_l_no1.
    ''' </summary>
    Private Function Middle(code As String, link As String, Optional kid As String = "") As tbl_allarex_task_M
        Return New tbl_allarex_task_M With {.task_code = "00001", .task_M_code = code, .task_M_name = "中" & code, .task_M_flag = link, .task_l_no1 = kid}
    End Function

    ''' <summary>
    ''' Minor records all sit under major 00001 and middle 00010, with task_L_flag 1.
    ''' </summary>
    Private Function Minor(code As String) As tbl_allarex_task_L
        Return New tbl_allarex_task_L With {.task_code = "00001", .task_M_code = "00010", .task_L_code = code, .task_L_name = "小" & code, .task_L_flag = "1"}
    End Function

    ''' <summary>Two records in each of the three tables.</summary>
    Private Sub TwoEach()
        NewDataFolder()
        ' Two records per table give every tab a count of 2, for the paging tests' 1 / 2 and 2 / 2
        ' positions.
        Put(TBL_task, Major("00001", "2"), Major("00002", "2"))
        Put(TBL_task_m, Middle("00010", "1", "00100"), Middle("00020", "1", "00100"))
        Put(TBL_task_l, Minor("00100"), Minor("00200"))
    End Sub

    ''' <summary>The name box of each tab: 大項目, 中項目, 小項目.</summary>
    Private Function NameBox(f As f_task_set, tab As Integer) As TextBox
        ' Indexed by tab number 0 to 2; tab 3, the structure tree, has no name box and would go
        ' out of range.
        Return {f.txtTaskName, f.txt_Koname, f.txtmago_name}(tab)
    End Function

    ''' <summary>The names in the three record files, by tab.</summary>
    Private Function Names() As String()()
        ' Reads the names straight from the record files, so asserts see what was written, not
        ' what the boxes show.
        Return {Records(Of tbl_allarex_task)(TBL_task).Select(Function(r) Txt(r.task_name)).ToArray(),
                Records(Of tbl_allarex_task_M)(TBL_task_m).Select(Function(r) Txt(r.task_M_name)).ToArray(),
                Records(Of tbl_allarex_task_L)(TBL_task_l).Select(Function(r) Txt(r.task_L_name)).ToArray()}
    End Function

    Private Sub Add(f As f_task_set, tab As Integer, code As String, name As String)
        ' btnNew asks for a code in a dialog that Typing answers with code; the name then goes in
        ' the tab's box, and the record is written later, by 登録 or by paging.
        Answer(Sub() f.btnNew.PerformClick(), Typing(code))
        NameBox(f, tab).Text = name
    End Sub

    <Fact>
    Public Sub Major_items_are_added()
        NewDataFolder()
        Showing(Of f_task_set)(Sub(f)
            ' Code 1 is saved as 00001, as the first record's check below shows.
            Add(f, 0, "1", "開発")
            f.txtsday.Text = "2026/04/01"
            ' CheckBox3 gives task_M_flag 1; the colour preset on ColorDialog1 is taken when
            ' btn_color's dialog is answered, giving red, green and bule 10, 20 and 30.
            f.CheckBox3.Checked = True
            f.ColorDialog1.Color = Drawing.Color.FromArgb(10, 20, 30)
            Answer(Sub() f.btn_color.PerformClick(), Typing())
            ' 登録 first asks whether to save; Yes writes the record and a second box reports it
            ' saved.
            Assert.Equal({"これまでの修正内容を保存しますか？", "保存しました"}, Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes))
            Add(f, 0, "2", "休憩")
            ' CheckBox1 writes task_flag 1, and the list shows 非表示 in column 4 for that record.
            f.CheckBox1.Checked = True
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            Assert.Equal("非表示", f.Listv_oya.Items(1).SubItems(4).Text)
        End Sub)
        Dim t = Records(Of tbl_allarex_task)(TBL_task)
        Assert.Equal({"00001", "開発", "2026/04/01", "10", "20", "30", "2", "1"},
                     {t(0).task_code, t(0).task_name, t(0).task_Sday, t(0).task_red, t(0).task_green, t(0).task_bule, t(0).task_flag, t(0).task_M_flag}.Select(AddressOf Txt))
        ' The second record keeps the white default 255, not the colour chosen for the first, and
        ' task_M_flag 2.
        Assert.Equal({"00002", "休憩", "255", "1", "2"}, {t(1).task_code, t(1).task_name, t(1).task_red, t(1).task_flag, t(1).task_M_flag}.Select(AddressOf Txt))
    End Sub

    <Fact>
    Public Sub Items_are_linked_and_shown_in_the_tree()
        NewDataFolder()
        Put(TBL_task, Major("00001", "1"))
        Showing(Of f_task_set)(Sub(f)
            ' On the 中項目 tab, CheckBox4 gives the new middle item task_M_flag 1.
            f.TabControl1.SelectedIndex = 1
            Add(f, 1, "10", "設計")
            f.CheckBox4.Checked = True
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            ' 追加 starts a link choice: the major picked in cmb_Ko_oya gets the ticked middle
            ' items, so major 00001 ends with task_M_no1 00010; the save question here is worded
            ' differently from a plain item save.
            f.btn_add.PerformClick()
            f.cmb_Ko_oya.SelectedIndex = 0
            f.ChkLB_ko.SetItemChecked(0, True)
            Assert.Equal({"内容を保存しますか？", "保存しました"}, Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes))
            f.TabControl1.SelectedIndex = 2
            Add(f, 2, "100", "画面設計")
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            f.btn_add.PerformClick()
            ' On the 小項目 tab the link needs a major and then one of its middle items; picking the
            ' major raises no message box, and the ticked minor goes into middle 00010's
            ' task_l_no1.
            Assert.Empty(Answer(Sub() f.cmbmago_oya.SelectedIndex = 0))
            f.cmbmago_ko.SelectedIndex = 0
            f.ChkLB_mago.SetItemChecked(0, True)
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            ' Tab 3 builds the structure tree from the saved links, nesting code:name nodes major,
            ' middle, minor.
            f.TabControl1.SelectedIndex = 3
            Dim n = f.Treev_v4.Nodes(0)
            Assert.Equal({"00001:大00001", "00010:設計", "00100:画面設計"}, {n.Text, n.Nodes(0).Text, n.Nodes(0).Nodes(0).Text})
        End Sub)
        Assert.Equal("00010", Txt(Records(Of tbl_allarex_task)(TBL_task)(0).task_M_no1))
        Dim m = Records(Of tbl_allarex_task_M)(TBL_task_m).Single()
        Assert.Equal({"00010", "設計", "1", "00100"}, {m.task_M_code, m.task_M_name, m.task_M_flag, m.task_l_no1}.Select(AddressOf Txt))
        Assert.Equal("00100", Txt(Records(Of tbl_allarex_task_L)(TBL_task_l).Single().task_L_code))
    End Sub

    <Fact>
    Public Sub Edits_are_saved_when_paging_on_each_tab()
        TwoEach()
        Showing(Of f_task_set)(Sub(f)
            ' On each tab, paging away and back shows the edited name again without any save
            ' question, and the renamed first record is in each file after the form closes.
            For i = 0 To 2
                f.TabControl1.SelectedIndex = i
                f.btnFirst.PerformClick()
                Assert.Equal("1 / 2", f.lblPosition.Text)
                NameBox(f, i).Text = "改名"
                f.btnNext.PerformClick()
                f.btnPrev.PerformClick()
                Assert.Equal("改名", NameBox(f, i).Text)
                f.btnLast.PerformClick()
                Assert.Equal("2 / 2", f.lblPosition.Text)
            Next
        End Sub)
        Assert.All(Names(), Sub(n) Assert.Equal("改名", n(0)))
    End Sub

    <Fact>
    Public Sub Code_mistakes_are_refused()
        TwoEach()
        ' Each code typed at 新規登録 must give exactly one message: empty cancels, 1 matches existing
        ' 00001 once padded, a letter is refused, six digits exceed the five-digit code, and all
        ' zeros is refused.
        Dim mistakes As New Dictionary(Of String, String) From {
            {"", "新規登録を中止します"}, {"1", "入力コードが既存のレコードと重複しています"}, {"12a", "半角数字以外は入力できません"},
            {"123456", "入力桁数がオーバーしています"}, {"000", "０コードは登録できません"}}
        Showing(Of f_task_set)(Sub(f)
            For Each m In mistakes
                Assert.Equal({m.Value}, Answer(Sub() f.btnNew.PerformClick(), Typing(m.Key)))
            Next
            ' Closing here leaves the two original major records as the only ones written.
            f.Close()
        End Sub)
        Assert.Equal(2, Names()(0).Length)
    End Sub

    ''' <summary>"&lt;" with no items left the position at -1 and threw, as on the staff screen.</summary>
    <Fact>
    Public Sub Prev_with_no_items_stays_at_0()
        NewDataFolder()
        Showing(Of f_task_set)(Sub(f)
            For i = 0 To 2
                ' With empty tables, < on every tab keeps the position at 0 / 0.
                f.TabControl1.SelectedIndex = i
                f.btnPrev.PerformClick()
                Assert.Equal("0 / 0", f.lblPosition.Text)
            Next
        End Sub)
    End Sub

    ''' <summary>A new item written on paging went to the shown position + 1, over the next item.</summary>
    <Fact>
    Public Sub New_item_is_appended()
        TwoEach()
        Showing(Of f_task_set)(Sub(f)
            For i = 0 To 2
                f.TabControl1.SelectedIndex = i
                ' From the first record, a new item with code 3 is written when Next pages away,
                ' as a third record after both originals.
                f.btnFirst.PerformClick()
                Add(f, i, "3", "新")
                f.btnNext.PerformClick()
            Next
        End Sub)
        Assert.Equal({({"大00001", "大00002", "新"}), ({"中00010", "中00020", "新"}), ({"小00100", "小00200", "新"})}, Names())
    End Sub

    ''' <summary>登録 appended the new item over what the last loaded record left in f_task / f_task_M / f_task_L.</summary>
    <Fact>
    Public Sub New_item_takes_nothing_from_the_last_record()
        TwoEach()
        Showing(Of f_task_set)(Sub(f)
            For i = 0 To 2
                f.TabControl1.SelectedIndex = i
                Add(f, i, "3", "新")
                ' Only on the middle tab is CheckBox4 ticked, so the new middle item's link flag
                ' must read 1, while its task_l_no1 must stay empty though the last loaded middle
                ' record held 00100.
                f.CheckBox4.Checked = (i = 1)
                Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            Next
        End Sub)
        ' Empty year, link code and parent code show the new records were built blank, not from
        ' the records TwoEach loaded.
        Assert.Equal("", Txt(Records(Of tbl_allarex_task)(TBL_task)(2).task_year))
        Dim m = Records(Of tbl_allarex_task_M)(TBL_task_m)(2)
        Assert.Equal({"1", ""}, {Txt(m.task_M_flag), Txt(m.task_l_no1)})
        Assert.Equal("", Txt(Records(Of tbl_allarex_task_L)(TBL_task_l)(2).task_M_code))
    End Sub

    ''' <summary>After 登録 → No, a later 登録 → Yes saved the name as it was before the edit.</summary>
    <Fact>
    Public Sub Edit_after_declining_is_saved()
        NewDataFolder()
        Showing(Of f_task_set)(Sub(f)
            For i = 0 To 2
                f.TabControl1.SelectedIndex = i
                Add(f, i, "3", "旧")
                ' No on the first 登録 writes nothing; after the rename, Yes must write 新, leaving
                ' one record per table.
                Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.No)
                NameBox(f, i).Text = "新"
                Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            Next
        End Sub)
        Assert.Equal({({"新"}), ({"新"}), ({"新"})}, Names())
    End Sub

    ''' <summary>After 追加 and a change of tab, 登録 saved the hidden check list instead of the shown item.</summary>
    <Fact>
    Public Sub Tab_change_ends_the_link_choice()
        NewDataFolder()
        Put(TBL_task, Major("00001", "1", "00010"))
        Put(TBL_task_m, Middle("00010", "1", "00100"))
        Put(TBL_task_l, Minor("00100"))
        Showing(Of f_task_set)(Sub(f)
            ' A link choice is started and its tick removed, then a tab change away and back must
            ' end it, so 登録 writes only the renamed item and the links 00010 and 00100 stay.
            f.TabControl1.SelectedIndex = 2
            f.btn_add.PerformClick()
            f.cmbmago_oya.SelectedIndex = 0
            f.cmbmago_ko.SelectedIndex = 0
            f.ChkLB_mago.SetItemChecked(0, False)
            f.TabControl1.SelectedIndex = 1
            f.TabControl1.SelectedIndex = 2
            f.txtmago_name.Text = "改名"
            ' With no answers given, each message box here is answered OK.
            Answer(Sub() f.btnUpdate.PerformClick())
            ' The same sequence on the 中項目 tab.
            f.TabControl1.SelectedIndex = 1
            f.btn_add.PerformClick()
            f.cmb_Ko_oya.SelectedIndex = 0
            f.ChkLB_ko.SetItemChecked(0, False)
            f.TabControl1.SelectedIndex = 2
            f.TabControl1.SelectedIndex = 1
            f.txt_Koname.Text = "改名"
            Answer(Sub() f.btnUpdate.PerformClick())
        End Sub)
        Assert.Equal("00010", Txt(Records(Of tbl_allarex_task)(TBL_task)(0).task_M_no1))
        Assert.Equal("00100", Txt(Records(Of tbl_allarex_task_M)(TBL_task_m)(0).task_l_no1))
        Assert.Equal({({"大00001"}), ({"改名"}), ({"改名"})}, Names())
    End Sub

    ''' <summary>After a link save, choosing the same item again showed the old ticks.</summary>
    <Fact>
    Public Sub Saved_links_show_when_chosen_again()
        NewDataFolder()
        Put(TBL_task, Major("00001", "1"), Major("00002", "1", "00020"))
        Put(TBL_task_m, Middle("00010", "1"), Middle("00020", "1"))
        Put(TBL_task_l, Minor("00100"))
        Showing(Of f_task_set)(Sub(f)
            f.TabControl1.SelectedIndex = 1
            f.btn_add.PerformClick()
            f.cmb_Ko_oya.SelectedIndex = 0
            f.ChkLB_ko.SetItemChecked(0, True)
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            ' Switching to the other major and back reloads the ticks from the saved link, so the
            ' middle item ticked before must still show.
            f.cmb_Ko_oya.SelectedIndex = 1
            f.cmb_Ko_oya.SelectedIndex = 0
            Assert.True(f.ChkLB_ko.GetItemChecked(0))
            f.TabControl1.SelectedIndex = 2
            f.btn_add.PerformClick()
            f.cmbmago_oya.SelectedIndex = 0
            f.cmbmago_ko.SelectedIndex = 0
            f.ChkLB_mago.SetItemChecked(0, True)
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            ' Same for minors: another major, then back to major 00001 and middle 00010.
            f.cmbmago_oya.SelectedIndex = 1
            f.cmbmago_ko.SelectedIndex = 0
            f.cmbmago_oya.SelectedIndex = 0
            f.cmbmago_ko.SelectedIndex = 0
            Assert.True(f.ChkLB_mago.GetItemChecked(0))
        End Sub)
    End Sub

    ''' <summary>After a middle item was chosen on tab 小項目設定, other majors reported no middle items.</summary>
    <Fact>
    Public Sub Other_majors_still_list_their_middle_items()
        NewDataFolder()
        Put(TBL_task, Major("00001", "1", "00010"), Major("00002", "1", "00020"))
        Put(TBL_task_m, Middle("00010", "1"), Middle("00020", "1"))
        Showing(Of f_task_set)(Sub(f)
            f.TabControl1.SelectedIndex = 2
            f.btn_add.PerformClick()
            f.cmbmago_oya.SelectedIndex = 0
            f.cmbmago_ko.SelectedIndex = 0
            ' Switching to major 00002 after choosing a middle item of major 00001 raises no
            ' message and lists 00020, written code：name with a full-width colon.
            Assert.Empty(Answer(Sub() f.cmbmago_oya.SelectedIndex = 1))
            Assert.Equal("00020：中00020", f.cmbmago_ko.Items(0))
        End Sub)
    End Sub

    ''' <summary>The structure tree showed the children of items whose 連結 flag is 2 (not linked).</summary>
    <Fact>
    Public Sub Tree_shows_children_of_linked_items_only()
        NewDataFolder()
        Put(TBL_task, Major("00001", "1", "00010"), Major("00002", "2", "00010"))
        Put(TBL_task_m, Middle("00010", "2", "00100"))
        Put(TBL_task_l, Minor("00100"))
        Showing(Of f_task_set)(Sub(f)
            f.TabControl1.SelectedIndex = 3
            Dim n = f.Treev_v4.Nodes
            ' Major 00001 is linked and shows middle 00010, but that middle has flag 2, so its
            ' minor is hidden; major 00002 has flag 2, so it shows nothing though it names 00010.
            Assert.Equal({1, 0, 0}, {n(0).Nodes.Count, n(0).Nodes(0).Nodes.Count, n(1).Nodes.Count})
        End Sub)
    End Sub

    ''' <summary>A new major item that differs from the shown one only in red was not written.</summary>
    <Fact>
    Public Sub New_item_differing_in_red_is_written()
        NewDataFolder()
        Dim shown = Major("00001", "2")
        ' The stored record and the new one differ only in red, 200 against 10.
        shown.task_Sday = "2026/04/01" : shown.task_red = "200" : shown.task_green = "20" : shown.task_bule = "30"
        Put(TBL_task, shown)
        Showing(Of f_task_set)(Sub(f)
            Add(f, 0, "2", "大00001")
            f.txtsday.Text = "2026/04/01"
            f.ColorDialog1.Color = Drawing.Color.FromArgb(10, 20, 30)
            Answer(Sub() f.btn_color.PerformClick(), Typing())
            ' Next pages away and writes the new item as the second record, index 1.
            f.btnNext.PerformClick()
        End Sub)
        Assert.Equal("10", Txt(Records(Of tbl_allarex_task)(TBL_task)(1).task_red))
    End Sub
End Class
