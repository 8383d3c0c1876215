''' <summary>
''' 月間総合集計: the hours of all staff in one month, per major item, with their total.
''' </summary>
Public Class f_Month_Gtotal_p1

    Private Sub f_Month_Gtotal_p1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = titl_month

        '今月を初期表示
        num_year.Value = Today.Year
        num_month.Value = Today.Month
    End Sub

    Private Sub btn_total_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_total.Click
        '大項目ごとに集計
        job_total_list(ListView1, num_year.Value & "/" & Format(num_month.Value, "00"), "", "", D_JOB_TCODE)
    End Sub
End Class
