''' <summary>
''' 年間総合集計: the hours of all staff in one year, per major item, with their total.
''' </summary>
Public Class f_Year_Gtotal_p1

    Private Sub f_Year_Gtotal_p1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = titl_year

        '今年を初期表示
        num_year.Value = Today.Year
    End Sub

    Private Sub btn_total_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_total.Click
        '大項目ごとに集計
        job_total_list(ListView1, CStr(num_year.Value), "", "", D_JOB_TCODE)
    End Sub
End Class
