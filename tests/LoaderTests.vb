''' <summary>Each record file written with FilePut reads back through Module2's loaders.</summary>
Public Class LoaderTests
    <Fact>
    Public Sub Staff_and_groups_load_trimmed()
        NewDataFolder()
        Dim s1 As New tbl_allarex_staff With {.rcd_no = "1", .staff_code = "00001", .staff_name = "山田太郎", .staff_sex = "1", .staff_grup = "2", .staff_flag = "0"}
        Dim s2 As New tbl_allarex_staff With {.rcd_no = "2", .staff_code = "00002", .staff_name = "鈴木花子", .staff_sex = "2", .staff_grup = "2", .staff_flag = "1"}
        ' Both staff records go into one Put. s2 carries flag 1, so the test can tell that the
        ' flag column loads and not only the name.
        Put(TBL_staff, s1, s2)
        Put(TBL_grup, New tbl_allarex_grup With {.rcd_no = "1", .grup_code = "00002", .grup_name = "営業部", .grup_flag = "0"})

        ' The loaders fill module-level counts and arrays, which the asserts read by the D_ column
        ' constants. Rows keep the order they were written in, so index 0 is s1 and index 1 is s2.
        staff_file_load()
        grup_file_load()

        Assert.Equal(2, DB_staff_cnt)
        Assert.Equal("山田太郎", f_staff_buf(0, D_STAFF_NAME))
        Assert.Equal("00002", f_staff_buf(1, D_STAFF_CODE))
        Assert.Equal("1", f_staff_buf(1, D_STAFF_FLAG))
        Assert.Equal(1, DB_grup_cnt)
        Assert.Equal("営業部", DB_Grup_buf(0, D_GRUP_NAME))
    End Sub

    <Fact>
    Public Sub Items_of_three_levels_load()
        NewDataFolder()
        ' The levels link by code. The item's task_M_no1 is 00010, which is the 中 record's
        ' task_code. That record's task_l_no1 is 00100, which is the 小 record's task_L_code.
        Put(TBL_task, New tbl_allarex_task With {.rcd_no = "1", .task_code = "00001", .task_name = "開発", .task_red = "255", .task_M_flag = "1", .task_M_no1 = "00010"})
        Put(TBL_task_m, New tbl_allarex_task_M With {.rcd_no = "1", .task_code = "00010", .task_M_name = "設計", .task_M_flag = "1", .task_l_no1 = "00100"})
        Put(TBL_task_l, New tbl_allarex_task_L With {.rcd_no = "1", .task_L_code = "00100", .task_L_name = "画面設計", .task_L_flag = "1"})

        task_file_load()
        task_M_file_load()
        task_L_file_load()

        ' task_file_load fills both f_task_buf and data_t. The 中 and 小 loaders fill data_m and
        ' data_l, each indexed by its own M_ or L_ constants.
        Assert.Equal(1, Dt_task_cnt)
        Assert.Equal("開発", f_task_buf(0, D_TASK_NAME))
        Assert.Equal("00010", f_task_buf(0, D_TASK_M_NO1))
        Assert.Equal("開発", data_t(0, D_TASK_NAME))
        Assert.Equal("設計", data_m(0, M_TASK_MNAME))
        Assert.Equal("00100", data_m(0, M_TASK_L_NO1))
        Assert.Equal("画面設計", data_l(0, L_TASK_LNAME))
    End Sub

    <Fact>
    Public Sub Jobs_and_settings_load()
        NewDataFolder()
        Put(TBL_job, New tbl_allarex_job With {.job_no = "1", .staff_code = "00001", .staff_name = "山田太郎", .task_code = "00001", .task_name = "開発",
                                             .inp_day = "2026/12/01", .inp_stime = "9:00", .inp_etime = "10:30", .inp_time = "1:30", .inp_memo = "打合せ",
                                             .task_M_code = "00010", .task_M_name = "設計"})
        ' s1_month is written as "4", but it is expected back as "04", so init_file_load pads the
        ' month to two digits. bese_time "8" comes back as written.
        Put(TBL_init, New tbl_allarex_init With {.minite_type = "1", .s1_year = "2026", .s1_month = "4", .bese_time = "8"})

        job_file_load()
        init_file_load()

        ' The job fields come back unchanged, including the slash-separated date and the h:mm
        ' hours string.
        Assert.Equal(1, DB_job_cnt)
        Assert.Equal("山田太郎", job_buf(0, D_JOB_SNAME))
        Assert.Equal("2026/12/01", job_buf(0, D_JOB_IDAY))
        Assert.Equal("1:30", job_buf(0, D_JOB_ITEM))
        Assert.Equal("設計", job_buf(0, D_JOB_MNA))
        Assert.Equal("1", load_DB_buf(D_INIT_MIT))
        Assert.Equal("04", load_DB_buf(D_INIT_S1_M))
        Assert.Equal("8", load_DB_buf(D_INIT_B_TIME))
    End Sub
End Class
