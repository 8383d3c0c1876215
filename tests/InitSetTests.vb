''' <summary>初期設定 (init_set_p1): the start hour and the minute unit saved to the settings record.</summary>
Public Class InitSetTests

    <Fact>
    Public Sub Start_hour_and_minute_unit_are_saved()
        NewDataFolder()
        Showing(Of init_set_p1)(Sub(f)
            Assert.Equal({"9:00", "30"}, {f.cmb_BeseTime.Text, f.cmb_minute.Text})
            f.cmb_BeseTime.SelectedItem = "8:00"
            f.cmb_minute.SelectedItem = "15"
            f.btn_save.PerformClick()
            Assert.False(f.Visible)
        End Sub)
        Dim r = Records(Of tbl_allarex_init)(TBL_init).Single()
        Assert.Equal({"1", "8:00"}, {Txt(r.minite_type), Txt(r.bese_time)})
    End Sub

    ''' <summary>Saving wrote the name, password, months and item kind as empty, and the day's slots stopped at 0:00.</summary>
    <Fact>
    Public Sub Save_keeps_the_other_settings_and_the_slots_after_midnight()
        NewDataFolder()
        Put(TBL_init, New tbl_allarex_init With {.mente_name = "管理", .mente_pwd = "1234", .minite_type = "0", .kind_1 = "3",
                                                 .s1_month = "04", .e1_month = "03", .task_kind = "3", .bese_time = "9:00"})
        Showing(Of init_set_p1)(Sub(f) f.btn_save.PerformClick())
        Dim r = Records(Of tbl_allarex_init)(TBL_init).Single()
        Assert.Equal({"管理", "1234", "04", "03", "3"}, {r.mente_name, r.mente_pwd, r.s1_month, r.e1_month, r.task_kind}.Select(AddressOf Txt))
        Assert.Equal({" 0:00", " 8:30", " 9:00"}, {sl_time_buf(30), sl_time_buf(47), sl_time_buf(48)})
    End Sub
End Class
