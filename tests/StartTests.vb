''' <summary>The program's start, Sub Main, as a new user meets it and as it goes on later.</summary>
Public Class StartTests

    ''' <summary>
    ''' Runs modexsa_job.Main on a UI thread through Ui.Run and returns the message box texts Main
    ''' shows; every other form it opens has its type name added to opened and is then closed, so
    ''' the setup screens are left unfilled and Main goes on.
    ''' </summary>
    Private Function Start(opened As List(Of String)) As List(Of String)
        Dim shown As List(Of String) = Nothing
        Ui.Run(Sub()
                   shown = Answer(Sub() modexsa_job.Main(),
                                  Sub(f)
                                      opened.Add(f.GetType().Name)
                                      f.Close()
                                  End Sub)
               End Sub)
        Return shown
    End Function

    <Fact>
    Public Sub First_start_creates_the_tables_and_opens_the_setup_screens_then_the_main_window()
        Dim dir = Application.StartupPath & file_dir
        ' With the data folder gone, Main meets a first start and creates eight table files, the
        ' staff one empty.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Dim opened As New List(Of String)

        Dim shown = Start(opened)

        Assert.Equal({"スタッフファイルがありません。" & vbCr & "グループファイルがありません。", "大項目ファイルがありません。"}, shown)
        Assert.Equal({"f_staff_set", "f_task_set", "Nipou_F_p3"}, opened)
        Assert.Equal(8, Directory.GetFiles(dir).Length)
        Assert.Equal(0, New FileInfo(dir & TBL_staff).Length)
        ' Blanking this first means the values checked below are read back from the init table by
        ' init_file_load, not left over from Main.
        load_DB_buf(D_INIT_MIT) = ""
        init_file_load()
        Assert.Equal(1, DB_init_cnt)
        Assert.Equal("0", load_DB_buf(D_INIT_MIT))
        Assert.Equal("9", load_DB_buf(D_INIT_B_TIME))

        ' 次回の起動: スタッフ・グループ・項目があれば、メイン画面だけが開く
        Put(TBL_staff, New tbl_allarex_staff With {.rcd_no = "1", .staff_code = "1", .staff_name = "山田太郎", .staff_grup = "1", .staff_flag = "0"})
        Put(TBL_grup, New tbl_allarex_grup With {.rcd_no = "1", .grup_code = "1", .grup_name = "営業部"})
        Put(TBL_task, New tbl_allarex_task With {.rcd_no = "1", .task_code = "1", .task_name = "開発", .task_flag = "0", .task_M_flag = "2"})
        ' Cleared so the second start's list holds only what that start opens.
        opened.Clear()

        shown = Start(opened)

        Assert.Empty(shown)
        Assert.Equal({"Nipou_F_p3"}, opened)
        Directory.Delete(dir, True)
    End Sub
End Class
