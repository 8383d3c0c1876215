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
End Class
