''' <summary>
''' 個人別集計: the hours of one staff member in one month, per major item, with their total.
''' </summary>
Public Class f_Private_p1

    ''' <summary>
    ''' The combo is filled from f_staff_buf, and btn_total_Click scans the same buffer by name with
    ''' the same flag test, so both filters must stay equal for a chosen name to map back to its
    ''' code.
    ''' </summary>
    Private Sub f_Private_p1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        Me.Text = titl_Private

        '今月を初期表示
        num_year.Value = Today.Year
        num_month.Value = Today.Month

        ' メイン画面のコンボと同じく、表示するスタッフ（フラグが1以外）だけを並べる
        staff_file_load()
        For i = 0 To DB_staff_cnt - 1
            ' Val turns a blank or non-numeric flag into 0, so such staff are listed.
            If Val(f_staff_buf(i, D_STAFF_FLAG)) <> 1 Then
                cmb_staff.Items.Add(f_staff_buf(i, D_STAFF_NAME))
            End If
        Next
    End Sub

    ''' <summary>
    ''' The month is passed as a "yyyy/MM" string: year 2024 and month 3 give "2024/03".
    ''' </summary>
    Private Sub btn_total_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_total.Click
        Dim i As Integer
        Dim w_code As String

        ' スタッフが選ばれていなければ何もしない
        If cmb_staff.SelectedIndex < 0 Then
            Exit Sub
        End If

        ' 名前からスタッフコードを得る（同名ならメイン画面と同じく最初の人）
        For i = 0 To DB_staff_cnt - 1
            If Val(f_staff_buf(i, D_STAFF_FLAG)) <> 1 And f_staff_buf(i, D_STAFF_NAME) = cmb_staff.Text Then
                w_code = f_staff_buf(i, D_STAFF_CODE)
                Exit For
            End If
        Next

        '大項目ごとに集計
        job_total_list(ListView1, num_year.Value & "/" & Format(num_month.Value, "00"), w_code, "", D_JOB_TCODE)
    End Sub
End Class
