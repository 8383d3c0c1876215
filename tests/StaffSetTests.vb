''' <summary>
''' Helpers for the tests of the three setting screens: answers for their input boxes and dialogs,
''' and the record files written and read with FilePut / FileGet.
''' </summary>
Friend Module SetScreens

    ''' <summary>Answers each dialog by typing the next text (if any) into its first box and pressing OK.</summary>
    Friend Function Typing(ParamArray texts() As String) As Action(Of Form)
        ' The queue is captured by the returned closure, so each successive dialog takes the next
        ' text; once the texts are used up, a dialog only gets OK pressed.
        Dim q As New Queue(Of String)(texts)
        Return Sub(f)
                   If q.Count > 0 Then f.Controls.OfType(Of TextBox)().First().Text = q.Dequeue()
                   ' First with a predicate throws if the dialog has no button labelled OK.
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>Runs body with a new shown form of type T on the UI thread, and disposes it even when body throws.</summary>
    Friend Sub Showing(Of T As {Form, New})(body As Action(Of T))
        Ui.Run(Sub()
                   Dim f As New T
                   Try
                       f.Show()
                       body(f)
                   Finally
                       ' The Finally disposes the form even when an assertion in body fails, so a
                       ' failed test leaves no open window behind.
                       f.Dispose()
                   End Try
               End Sub)
    End Sub

    Friend Function Records(Of T As Structure)(table As String) As List(Of T)
        Dim list As New List(Of T)
        ' r is boxed as ValueType so that FileGet can fill the record in place through its
        ' ValueType overload.
        Dim r As ValueType = New T
        Dim no = FreeFile()
        ' Random mode with record length Len(r) reads the file as fixed-length records of the
        ' structure's size.
        FileOpen(no, exfolder & table, OpenMode.Random, , , Len(r))
        ' Integer division drops any partial trailing record; for example, three records of length
        ' L give LOF = 3L and three reads, numbered from 1.
        For i = 1 To CInt(LOF(no) \ Len(r))
            FileGet(no, r, i)
            ' Unboxing copies the structure, so the next FileGet into r does not change records
            ' already in the list.
            list.Add(CType(r, T))
        Next
        FileClose(no)
        Return list
    End Function

    ''' <summary>A field as the loaders see it: without padding (spaces or NULs).</summary>
    Friend Function Txt(field As String) As String
        ' NULs are removed before Trim, so padding of either kind, or a mix of both, is stripped.
        Return Trim(Replace(field, vbNullChar, ""))
    End Function
End Module

''' <summary>スタッフ登録 (f_staff_set) driven through its buttons, with the record files read back.</summary>
Public Class StaffSetTests

    Private Function Staff(code As String, name As String) As tbl_allarex_staff
        ' Made with flag "2" and no group, the values the screen saves for a visible staff member
        ' without a group.
        Return New tbl_allarex_staff With {.staff_code = code, .staff_name = name, .staff_sex = "1", .staff_grup = "", .staff_flag = "2"}
    End Function

    Private Sub Add(f As f_staff_set, code As String, name As TextBox, text As String)
        ' 新規 opens an input box that receives the code; the name is typed into the screen
        ' afterwards.
        Answer(Sub() f.btnNew.PerformClick(), Typing(code))
        name.Text = text
    End Sub

    <Fact>
    Public Sub Staff_and_groups_are_added()
        NewDataFolder()
        Showing(Of f_staff_set)(Sub(f)
            ' Tab 1 is the group page; the code "5" is stored as "00005", as the record check
            ' below shows.
            f.TabControl1.SelectedIndex = 1
            Add(f, "5", f.TextBox3, "営業部")
            Assert.Equal({"これまでの修正内容を保存しますか？", "保存しました"}, Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes))
            f.TabControl1.SelectedIndex = 0
            Add(f, "1", f.txtStaffName, "山田花子")
            f.rdbStaffSex2.Checked = True
            ' Group choices read as the five-digit code, a full-width colon and the name.
            f.ComboBox1.SelectedItem = "00005：営業部"
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            Add(f, "2", f.txtStaffName, "鈴木一郎")
            ' Checking CheckBox1 hides the staff member: the list shows 非表示 and the record's flag
            ' is "1" instead of "2".
            f.CheckBox1.Checked = True
            Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            Assert.Equal("営業部", f.ListView1.Items(0).SubItems(2).Text)
            Assert.Equal("非表示", f.ListView1.Items(1).SubItems(4).Text)
            f.Close()
        End Sub)
        Dim g = Records(Of tbl_allarex_grup)(TBL_grup).Single()
        Assert.Equal({"00005", "営業部", "2"}, {Txt(g.grup_code), Txt(g.grup_name), Txt(g.grup_flag)})
        Dim s = Records(Of tbl_allarex_staff)(TBL_staff)
        Assert.Equal({"00001", "山田花子", "2", "00005", "2"}, {Txt(s(0).staff_code), Txt(s(0).staff_name), Txt(s(0).staff_sex), Txt(s(0).staff_grup), Txt(s(0).staff_flag)})
        Assert.Equal({"00002", "鈴木一郎", "1", "", "1"}, {Txt(s(1).staff_code), Txt(s(1).staff_name), Txt(s(1).staff_sex), Txt(s(1).staff_grup), Txt(s(1).staff_flag)})
    End Sub

    <Fact>
    Public Sub Edits_are_saved_when_paging_on_both_tabs()
        NewDataFolder()
        Put(TBL_staff, Staff("00001", "山田"), Staff("00002", "鈴木"), Staff("00003", "佐藤"))
        Put(TBL_grup, New tbl_allarex_grup With {.grup_code = "00001", .grup_name = "総務", .grup_flag = "2"},
                      New tbl_allarex_grup With {.grup_code = "00002", .grup_name = "営業", .grup_flag = "2"})
        Showing(Of f_staff_set)(Sub(f)
            ' The screen opens on the last of the three records.
            Assert.Equal("3 / 3", f.lblPosition.Text)
            f.btnFirst.PerformClick()
            f.btnNext.PerformClick()
            Assert.Equal("00002", f.TextBox1.Text)
            f.txtStaffName.Text = "鈴木次郎"
            ' Paging away from an edited record saves it without asking, as the record read after
            ' closing shows.
            f.btnPrev.PerformClick()
            Assert.Equal("1 / 3", f.lblPosition.Text)
            f.btnLast.PerformClick()
            Assert.Equal("佐藤", f.txtStaffName.Text)
            f.TabControl1.SelectedIndex = 1
            f.btnFirst.PerformClick()
            Assert.Equal("1 / 2", f.lblPosition.Text)
            f.TextBox3.Text = "総務部"
            ' CheckBox2 sets grup_flag to "1".
            f.CheckBox2.Checked = True
            f.btnNext.PerformClick()
            Assert.Equal("営業", f.TextBox3.Text)
            f.Close()
        End Sub)
        Assert.Equal("鈴木次郎", Txt(Records(Of tbl_allarex_staff)(TBL_staff)(1).staff_name))
        Dim g = Records(Of tbl_allarex_grup)(TBL_grup)(0)
        Assert.Equal({"総務部", "1"}, {Txt(g.grup_name), Txt(g.grup_flag)})
    End Sub

    <Fact>
    Public Sub Code_mistakes_are_refused()
        NewDataFolder()
        Put(TBL_staff, Staff("00001", "山田"))
        Put(TBL_grup, New tbl_allarex_grup With {.grup_code = "00007", .grup_name = "総務", .grup_flag = "2"})
        ' Each typed code maps to the one message it must produce: empty cancels, "1" becomes
        ' 00001 which already exists, "12a" has a letter, six digits exceed the five allowed, and
        ' "000" is a zero code.
        Dim mistakes As New Dictionary(Of String, String) From {
            {"", "新規登録を中止します"}, {"1", "スタッフコードが既存のレコードと重複しています"}, {"12a", "半角数字以外は入力できません"},
            {"123456", "入力桁数がオーバーしています"}, {"000", "０コードは登録できません"}}
        Showing(Of f_staff_set)(Sub(f)
            For Each m In mistakes
                Assert.Equal({m.Value}, Answer(Sub() f.btnNew.PerformClick(), Typing(m.Key)))
            Next
            f.TabControl1.SelectedIndex = 1
            ' "7" pads to 00007, the group put above.
            Assert.Equal({"グループコードが既存のレコードと重複しています"}, Answer(Sub() f.btnNew.PerformClick(), Typing("7")))
            f.Close()
        End Sub)
        ' None of the refused codes added a record.
        Assert.Equal(1, Records(Of tbl_allarex_staff)(TBL_staff).Count)
        Assert.Equal(1, Records(Of tbl_allarex_grup)(TBL_grup).Count)
    End Sub

    ''' <summary>"&lt;" with no records left the cursor at -1 and threw, then again on close.</summary>
    <Fact>
    Public Sub Prev_with_no_records_stays_at_0()
        NewDataFolder()
        Showing(Of f_staff_set)(Sub(f)
            ' Both tabs are checked, since each pages its own list.
            For i = 0 To 1
                f.TabControl1.SelectedIndex = i
                f.btnPrev.PerformClick()
                Assert.Equal("0 / 0", f.lblPosition.Text)
            Next
            f.Close()
        End Sub)
    End Sub

    ''' <summary>After 登録 → No, a later 登録 → Yes saved the entry as it was before the edit.</summary>
    <Fact>
    Public Sub Edit_after_declining_is_saved()
        NewDataFolder()
        Showing(Of f_staff_set)(Sub(f)
            For Each t In {(0, f.txtStaffName), (1, f.TextBox3)}
                f.TabControl1.SelectedIndex = t.Item1
                Add(f, "1", t.Item2, "山田")
                ' Declining the first save leaves the entry unsaved; the later Yes must write the
                ' edited name.
                Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.No)
                t.Item2.Text = "山田太郎"
                Answer(Sub() f.btnUpdate.PerformClick(), DialogResult.Yes)
            Next
            f.Close()
        End Sub)
        Assert.Equal("山田太郎", Txt(Records(Of tbl_allarex_staff)(TBL_staff).Single().staff_name))
        Assert.Equal("山田太郎", Txt(Records(Of tbl_allarex_grup)(TBL_grup).Single().grup_name))
    End Sub
End Class
