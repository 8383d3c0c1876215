''' <summary>
''' バージョン情報: the program's name, version and copyright; OK closes it.
''' </summary>
Public Class f_ver

    Private Sub f_ver_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = titl_ver_inf

        lbl_name.Text = Msg_titl
        lbl_ver.Text = "Version " & Application.ProductVersion
        ' ステータスバーと同じ表記
        lbl_copy.Text = "Copyright (Ｃ) 2008 allarex corp."
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click
        Me.Close()
    End Sub
End Class
