''' <summary>
''' 項目別集計: the hours each staff member spent in one month on the item chosen through the
''' selection tree (f_task_sect), with their total.
''' </summary>
Public Class f_task_total_p1

    ' 項目選択画面（f_task_sect）が選ばれた項目の名称（"大--->中--->小"）を書き込む
    Public WriteOnly Property LabelText() As String
        Set(ByVal Value As String)
            lbl_task.Text = Value
        End Set
    End Property

    Private Sub f_task_total_p1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = titl_task

        '今月を初期表示
        num_year.Value = Today.Year
        num_month.Value = Today.Month

        ' 前回選ばれた項目を残さない（空のときは未選択）
        tree_sect_text = ""
    End Sub

    Private Sub btn_sect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_sect.Click
        Dim frm_obj As New f_task_sect(Me)

        ' 選ばれると tree_sect_text と LabelText が書き込まれる
        frm_obj.ShowDialog()

        frm_obj.Dispose()
    End Sub

    Private Sub btn_total_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_total.Click
        If tree_sect_text = "" Then
            MsgBox("集計する項目を選択して下さい", MsgBoxStyle.OkOnly, Msg_titl)
            Exit Sub
        End If

        'スタッフごとに集計
        job_total_list(ListView1, num_year.Value & "/" & Format(num_month.Value, "00"), "", tree_sect_text, D_JOB_SCODE)
    End Sub
End Class
