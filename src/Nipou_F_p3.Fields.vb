' Holds the state of a Windows Forms form: 16-row string grids, per-row color and selection
' buffers, twenty drawing pens with matching coordinate arrays, and tables that map a row to a
' number. The constructor builds the form's controls through InitializeComponent after these field
' initializers have run. Dispose releases the designer's component container before handing off to
' the base form.
Partial Public Class Nipou_F_p3

    Inherits System.Windows.Forms.Form

    Private Array_flag As Integer = 0
    ''' <summary>
    ''' Bounds are inclusive, so (15, 23) gives 16 rows by 24 columns. The other buffers declared
    ''' with a first bound of 15 share the same 16 rows, matching the 16 entries of each txtno
    ''' table.
    ''' </summary>
    Private Idata_buf(15, 23) As String
    Private Idata_dmybuf(15, 23) As String
    Private update_buf(15, 23) As String
    Private PrvtTim_buf(200) As String
    Private Slct_Name(0, 2) As String
    Private task_color(15, 2) As Integer
    Private slct_s_buf(15, 1) As String
    Private slct_e_buf(15, 1) As String
    Private slct_t_buf(15, 5) As String
    Private memo_buf(15) As String
    Private jit_time(15) As String
    ''' <summary>
    ''' An upper bound of 42 gives 43 labels, indexed 0 to 42.
    ''' </summary>
    Private lblDays(42) As System.Windows.Forms.Label
    ''' <summary>
    ''' Index 0 is Monday and index 6 is Sunday.
    ''' </summary>
    Private week_hyj() As String = {"月", "火", "水", "木", "金", "土", "日"}
    Private slct_arryf As Integer = 0
    Private date_hyj(2) As String
    Private p_date_hyj(2) As String
    ''' <summary>
    ''' Each of these six arrays has 21 slots, 0 to 20, one more than the twenty pens.
    ''' </summary>
    Private sngStartX1(20) As Integer
    Private sngStartY1(20) As Integer
    Private sngX1(20) As Integer
    Private sngY1(20) As Integer
    Private com_Sindx1(20) As Integer
    Private com_Eindx1(20) As Integer
    ''' <summary>
    ''' Every pen starts blue with the default width of 1.
    ''' </summary>
    Private objPen1 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen2 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen3 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen4 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen5 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen6 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen7 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen8 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen9 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen10 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen11 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen12 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen13 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen14 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen15 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen16 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen17 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen18 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen19 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    Private objPen20 As New System.Drawing.Pen(System.Drawing.Color.Blue)
    ''' <summary>
    ''' The seven tables interleave: table k holds 7*r + k for row r, so 0 to 111 cover 16 rows of
    ''' seven. For row 3, the start entry is 21 and the memo entry is 27.
    ''' </summary>
    Private txtno_stime_Tbl() As Integer = {0, 7, 14, 21, 28, 35, 42, 49, 56, 63, 70, 77, 84, 91, 98, 105}
    Private txtno_etime_Tbl() As Integer = {1, 8, 15, 22, 29, 36, 43, 50, 57, 64, 71, 78, 85, 92, 99, 106}
    Private txtno_task_Tbl() As Integer = {2, 9, 16, 23, 30, 37, 44, 51, 58, 65, 72, 79, 86, 93, 100, 107}
    Private txtno_task_m_Tbl() As Integer = {3, 10, 17, 24, 31, 38, 45, 52, 59, 66, 73, 80, 87, 94, 101, 108}
    Private txtno_task_l_Tbl() As Integer = {4, 11, 18, 25, 32, 39, 46, 53, 60, 67, 74, 81, 88, 95, 102, 109}
    Private txtno_jitime_Tbl() As Integer = {5, 12, 19, 26, 33, 40, 47, 54, 61, 68, 75, 82, 89, 96, 103, 110}
    Private txtno_memo_Tbl() As Integer = {6, 13, 20, 27, 34, 41, 48, 55, 62, 69, 76, 83, 90, 97, 104, 111}
    Private minute_buf(160, 1) As String
    Private strData1() As String = {"30", "15", "10"}
    Private set_posj(2) As Integer
    Private label_time_buf(24) As String
    ''' <summary>
    ''' FreeFile runs once, while the form is being constructed, so fileNo keeps the number that was
    ''' free at that moment.
    ''' </summary>
    Private fileNo As Integer = FreeFile()
    ''' <summary>
    ''' A bare file name resolves against the process's current directory.
    ''' </summary>
    Private fname As String = "name_save.txt"
    Private bk_t_idx As Integer = 0
    ''' <summary>
    ''' Holds 31 strings, 0 to 30; def_tbl_m below holds 25, 0 to 24.
    ''' </summary>
    Private def_tbl_t() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"}
    Private def_tbl_m() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24"}
    Private sect_task(4, 1) As String
    Private befor_time(1) As String
    Private abs_chg_time(1) As String
    Private tab1_sect_day(6) As String

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        ' The field initializers above run after this base call and before InitializeComponent.
        MyBase.New()

        InitializeComponent()
    End Sub

    '--- フォームオブジェクトを破棄します。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components are released only on an explicit Dispose; during finalization, disposing
        ' is False and they are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form's cleanup runs in both cases.
        MyBase.Dispose(disposing)
    End Sub

    '--- Windows フォーム設計機能にとって必要です。

#End Region

End Class
