' Fills 24 hour labels like "9:00", counting up one hour from a start hour and wrapping after 23
' to 0. Btime_fset starts at w_bstime into bstime_buf, and Btime_cmbset starts at p_timeidx into
' the caller's array.
Option Strict Off
Option Explicit On
Module _sub
    Public w_bstime As String = "9"

    Public Const B_TIME_BUF As Integer = 23
    Public Sub Btime_fset()
        Dim w_chk As String
        Dim i As Integer

        w_chk = w_bstime

        For i = 0 To B_TIME_BUF

            bstime_buf(i) = w_chk & ":00"

            ' With the default "9", the labels run 9:00 … 23:00, then 0:00 … 8:00.
            w_chk = w_chk + 1
            If Val(w_chk) > B_TIME_BUF Then
                w_chk = "0"
            End If
        Next

    End Sub
    Public Sub Btime_cmbset(ByVal p_timeidx As Integer, ByVal w_buf() As String)
        Dim w_chk As String
        Dim i As Integer

        w_chk = CStr(p_timeidx)
        For i = 0 To B_TIME_BUF
            w_buf(i) = w_chk & ":00"
            w_chk = w_chk + 1
            If Val(w_chk) > B_TIME_BUF Then
                w_chk = "0"
            End If
        Next

    End Sub
End Module
