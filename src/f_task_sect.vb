' Lets the user pick a task from a three-level tree and passes the chosen path back to the calling
' form. On load, all_task_load copies top-level rows from f_task_buf, middle rows from data_m and
' lowest rows from data_l into tree_oya, tree_ko and tree_mago. treeView_disp then builds nodes
' from those arrays by matching code columns. When Button1 is clicked, the selected node's
' FullPath is stored in tree_sect_text, reduced by Label_task_get to names joined by "--->", and
' written to the form given to the constructor before this form closes. Display and parsing share
' the "code:name" node text and the "--->" separator, so they must stay in step.
Option Strict Off
Option Explicit On 
Imports Microsoft.VisualBasic

'名前空間宣言
Public Class f_task_sect
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

    '********************************
    'コンボボックスカーソル行番号(選択された行）
    Private new_clik As Integer
    '********************************

    '編集データレコード数
    Private rcd_o_cnt As Integer
    Private rcd_m_cnt As Integer
    Private rcd_l_cnt As Integer

    Private tab_init As Integer = 0

    '******************************
    'タスク大分類(親）項目選択用
    Private add_data_t(,) As String
    Private data_t_cnt As Integer

    ''' <summary>
    ''' Columns 11 to 30 of a top-level row hold the codes of its middle-level tasks, and columns 5
    ''' to 24 of a middle row hold the codes of its lowest-level tasks.
    ''' </summary>
    Const DEF_TNO_S = 11
    Const DEF_TNO_E = 30
    Const DEF_KNO_S = 5
    Const DEF_KNO_E = 24

    'タスク中分類(子）項目選択用
    Private add_data_m(,) As String
    Private data_m_cnt As Integer

    Const DEF_LNO_S = 8
    Const DEF_LNO_E = 27
    'タスク小分類(孫）項目選択用
    Private ChkLB_data_l(,) As String
    Private data_l_cnt As Integer

    Const Tr_CODE = 0
    Const Tr_MCODE = 1
    Const Tr_LCODE = 2
    Const Tr_NAME = 3
    Const Tr_FLAG = 4

    Private tree_oya(,) As String
    Private tree_ko(,) As String
    Private tree_mago(,) As String

    Private tree_oya_cnt As Integer
    Private tree_ko_cnt As Integer
    Private tree_mago_cnt As Integer

    ''' <summary>
    ''' Maps a loop index to a column number; each entry equals its own index, so a lookup returns
    ''' the same number.
    ''' </summary>
    Private def_tbl_t() As String = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30}
    Private def_tbl_m() As String = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}

    ''' <summary>
    ''' Set to 1 when no top-level rows exist; Button1_Click then ignores clicks.
    ''' </summary>
    Private tree_hyj_flag As Integer

    Private m_form1 As f_task_total_p1

    ''' <summary>
    ''' A return of 1 means there are no top-level rows, so the tree stays empty. An empty middle or
    ''' lowest level only shows the message and returns the default 0, so the tree is still drawn
    ''' without those levels, because their counts are left at zero.
    ''' </summary>
    Private Sub frmtask_sect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ret As Integer
        tree_hyj_flag = 0
        ret = all_task_load()
        If ret <> 1 Then
            treeView_disp()
        End If

    End Sub

    Private Function all_task_load() As Integer
        Dim tno_item, knd_no As Integer
        Dim d_max As Integer
        Dim w_code, w_mcode, w_lcode, w_name, wrk_st1 As String
        Dim i, j, ten As Integer

        Me.Text = titl_sect_task

        Call task_file_load()

        ' Dt_task_cnt is the row count filled by task_file_load.
        d_max = Dt_task_cnt
        If d_max = 0 Then
            Call error_disp(3)
            tree_hyj_flag = 1
            all_task_load = 1
            Exit Function
        End If

        ' ReDim bounds are inclusive, giving d_max + 1 rows and columns 0 to 30; only the first
        ' tree_oya_cnt rows are filled, because skipped rows do not advance iz.
        ReDim tree_oya(d_max, 30)
        Dim tno_chk As Integer
        Dim tno_na As String

        Dim iz As Integer = 0
        If d_max > 0 Then
            For i = 0 To d_max - 1
                w_code = f_task_buf(i, 1) 'task大項目コード読込
                w_name = f_task_buf(i, 2) 'task大項目名称読込
                w_lcode = f_task_buf(i, 9)      '起票年読込
                wrk_st1 = f_task_buf(i, 8)      '未使用
                knd_no = Val(f_task_buf(i, 7))  '分析項目
                tno_item = Val(f_task_buf(i, 10))
                ' A row is kept when column 8 is zero, or otherwise only when its column 9 value
                ' is at least task_slct_year; both branches copy the same columns. Example: column
                ' 8 is "1" and column 9 is below task_slct_year, so the row is dropped.
                If Val(wrk_st1) = 0 Then '未使用
                    tree_oya(iz, 1) = w_code
                    tree_oya(iz, 2) = w_name
                    tree_oya(iz, 9) = w_lcode
                    tree_oya(iz, 7) = knd_no
                    tree_oya(iz, 10) = tno_item
                    ' These codes are matched later in treeView_disp against tree_ko column 2.
                    For ten = DEF_TNO_S To DEF_TNO_E
                        tno_chk = def_tbl_t(ten)
                        tno_na = f_task_buf(i, tno_chk)
                        tree_oya(iz, tno_chk) = tno_na
                    Next
                    iz = iz + 1
                Else
                    If w_lcode >= task_slct_year Then
                        tree_oya(iz, 1) = w_code
                        tree_oya(iz, 2) = w_name
                        tree_oya(iz, 9) = w_lcode
                        tree_oya(iz, 7) = knd_no
                        tree_oya(iz, 10) = tno_item
                        For ten = DEF_TNO_S To DEF_TNO_E
                            tno_chk = def_tbl_t(ten)
                            tno_na = f_task_buf(i, tno_chk)
                            tree_oya(iz, tno_chk) = tno_na
                        Next
                        iz = iz + 1
                    End If
                End If
            Next
        End If
        ' iz counts the kept rows, so it, and not d_max, bounds the display loop.
        tree_oya_cnt = iz


        Call task_M_file_load()
        d_max = Dm_task_cnt
        If d_max = 0 Then
            Call error_disp(3)
            Exit Function
        End If
        ReDim tree_ko(d_max, 24)

        ' Every middle-level row is kept; no filter applies here, unlike the top level.
        tree_ko_cnt = d_max
        If d_max > 0 Then
            For j = 0 To d_max - 1
                w_code = data_m(j, 1)
                w_lcode = data_m(j, 2)
                w_name = data_m(j, 3)
                knd_no = Val(data_m(j, 4)) '子にデータがあればTrue
                tree_ko(j, 1) = w_code
                tree_ko(j, 2) = w_lcode
                tree_ko(j, 3) = w_name
                ' Column 4 tells treeView_disp whether to search for lowest-level children of this
                ' row.
                tree_ko(j, 4) = knd_no

                ' These codes are matched against tree_mago column 3 during display.
                For tno_item = DEF_KNO_S To DEF_KNO_E
                    tno_chk = def_tbl_m(tno_item)
                    tno_na = data_m(j, tno_chk)
                    tree_ko(j, tno_chk) = tno_na
                Next

            Next
        End If

        Call task_L_file_load()
        d_max = Dl_task_cnt
        If d_max = 0 Then
            Call error_disp(3)
            Exit Function
        End If
        ' Only columns 1 to 4 are filled; column 3 is the code matched during display and column 4
        ' is the name shown.
        ReDim tree_mago(d_max, 5)
        tree_mago_cnt = d_max

        If d_max > 0 Then
            For j = 0 To d_max - 1
                w_code = data_l(j, 1)
                w_lcode = data_l(j, 2)
                w_mcode = data_l(j, 3)
                w_name = data_l(j, 4)
                tree_mago(j, 1) = w_code
                tree_mago(j, 2) = w_lcode
                tree_mago(j, 3) = w_mcode
                tree_mago(j, 4) = w_name
            Next
        End If

        all_task_load = 0
    End Function

    ''' <summary>
    ''' A middle row goes under a top row when its column 2 equals any of that row's columns 11 to
    ''' 30, and a lowest row goes under the middle node when its column 3 equals any of the middle
    ''' row's columns 5 to 24. A row is added once per match, so one task can appear under several
    ''' parents. Example: top row "00001:Dev" with column 11 "10001" and a middle row whose column 2
    ''' is "10001" named "Design" gives child "10001:Design".
    ''' </summary>
    Private Sub treeView_disp()

        Dim i, j, k, z, m As Integer
        Dim tno_chk As String
        Dim tno_na As String
        Dim tno_cd As String
        Dim tree_oya_name As String
        Dim tree_oya_flag As Boolean
        Dim tree_ko_flag As Boolean
        Dim tree_mago_name As String
        Dim str_lcode As String

        Dim w_ctgnm, w_mcode As String


        Tree_task.Nodes.Clear()

        For i = 0 To tree_oya_cnt - 1
            Dim nod1 As New TreeNode
            tree_oya_name = tree_oya(i, 1) & ":" & tree_oya(i, 2)
            nod1.Text = tree_oya_name
            Tree_task.Nodes.Add(nod1)
            ' Column 10 converts to Boolean; a stored zero means the row has no children, and the
            ' inner loops are skipped.
            tree_oya_flag = tree_oya(i, 10)

            If tree_oya_flag Then
                For k = DEF_TNO_S To DEF_TNO_E
                    tno_chk = def_tbl_t(k)
                    tno_na = tree_oya(i, tno_chk)
                    ' Empty slots are skipped, so child codes need not fill the columns
                    ' contiguously.
                    If tno_na <> "" Then
                        For j = 0 To tree_ko_cnt - 1
                            w_mcode = tree_ko(j, 2)
                            If tno_na = w_mcode Then
                                w_ctgnm = tree_ko(j, 3)
                                Dim nod11 As New TreeNode
                                ' The "code:name" form of the node text is what Label_task_get
                                ' relies on when it parses the path.
                                nod11.Text = w_mcode & ":" & w_ctgnm
                                nod1.Nodes.Add(nod11)
                                tree_ko_flag = tree_ko(j, 4)
                                If tree_ko_flag Then
                                    For z = DEF_KNO_S To DEF_KNO_E
                                        tno_chk = def_tbl_m(z)
                                        tno_cd = tree_ko(j, tno_chk)
                                        If tno_cd <> "" Then
                                            For m = 0 To tree_mago_cnt - 1

                                                str_lcode = tree_mago(m, 3)
                                                If tno_cd = str_lcode Then
                                                    tree_mago_name = tree_mago(m, 4)
                                                    Dim nod111 As New TreeNode
                                                    nod111.Text = str_lcode & ":" & tree_mago_name
                                                    nod11.Nodes.Add(nod111)
                                                End If
                                            Next

                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next

        Tree_task.ExpandAll()
    End Sub

    '
    '********************************************************************************
    '   コンボボックスから行情報取得                                             　
    '
    '   関数名 getCurrentDataRowView                                      　        
    '
    '   機能　個々のコンボボックスから行情報取得  　      　                       　
    '　　　　　　　　　　　　                                                                      　　　
    '   引数  kind(I) :  コンボボックス種別（0:項目、 1:ステータス） ２：優先度　　      　　   　 　 　　　
    '   戻り  option_selected(0):現在選択中の選択リストボックス項目インデックス  　　　　　　　　　　
    '       　data()(O,1,2):検索したレコードの値を設定　ポイントはLBOX（0:項目、 1:ステータス）　　　　　 　　　　　        　            　
    '   　　  
    '********************************************************************************
    Private Function getCurrentDataRowView(ByVal kind As Integer) As DataRowView
        Dim bindingManager As BindingManagerBase

        Select Case kind
            Case 0
            Case 1
            Case 2
        End Select
        Return CType(bindingManager.Current, DataRowView)
    End Function

    ''' <summary>
    ''' Shows the message for err_no with Msg_titl as the caption; numbers outside 0 to 5 show
    ''' nothing. This form only uses 3, for a level with no rows.
    ''' </summary>
    Private Sub error_disp(ByVal err_no As Integer)
        Select Case err_no
            Case 0
                MsgBox("新規登録を中止します", MsgBoxStyle.OkOnly, Msg_titl)

            Case 1
                MsgBox("タスクコードが既存のレコードと重複しています", MsgBoxStyle.OkOnly, Msg_titl)

            Case 2
                MsgBox("タスク名を入力してください", MsgBoxStyle.OkOnly, Msg_titl)
            Case 3
                MsgBox("指定されたデータはありません", MsgBoxStyle.OkOnly, Msg_titl)
            Case 4
                MsgBox("選択されたタスクの子タスクはありません", MsgBoxStyle.OkOnly, Msg_titl)
            Case 5
                MsgBox("選択された子タスクの孫タスクはありません", MsgBoxStyle.OkOnly, Msg_titl)
        End Select

    End Sub

    ''' <summary>
    ''' With no loaded data or no selected node, the click does nothing and the form stays open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tree_sect_s As String
        If tree_hyj_flag = 1 Then
            Exit Sub
        End If
        If Tree_task.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Must be set before FullPath is read, because Label_task_get splits on this same
        ' separator.
        Tree_task.PathSeparator = "--->"
        ' Receives the full code-and-name path, for example "00001:Dev--->10001:Design", while the
        ' caller's label gets only the names.
        tree_sect_text = ""
        tree_sect_s = Tree_task.SelectedNode.FullPath
        tree_sect_text = Tree_task.SelectedNode.FullPath
        Dim sec_text As String
        sec_text = Label_task_get(tree_sect_s)
        ' With the parameterless constructor m_form1 is Nothing, so only tree_sect_text carries
        ' the result.
        If m_form1 IsNot Nothing Then m_form1.LabelText = sec_text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the calling form so that Button1_Click can write the chosen path into its LabelText.
    ''' </summary>
    Public Sub New(ByVal fr As f_task_total_p1)
        MyBase.New()

        m_form1 = fr

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds one row per path level, with the code in column 0 and the name in column 1; the SL_
    ''' constants index those rows and columns.
    ''' </summary>
    Private sect_task(4, 1) As String
    Private Const SL_OCODE = 0
    Private Const SL_MCODE = 1
    Private Const SL_LCODE = 2
    Private Const SL_HCODE = 3
    Private Const SL_SCODE = 4

    Private Const SL_CODE = 0
    Private Const SL_NAME = 1
    ''' <summary>
    ''' Splits the path on "---&gt;" and keeps the name of each segment. Example:
    ''' "00001:Dev---&gt;10001:Design" has length 25 and its separator at index 9, so the first
    ''' segment "00001:Dev" gives code "00001" and name "Dev". The rest, Mid(w_s, 14, 12), is
    ''' "10001:Design", which gives name "Design", and the result is "Dev---&gt;Design".
    ''' </summary>
    Private Function Label_task_get(ByVal str_text As String) As String
        Dim w_code, w_name, w_str_pos As String
        Dim pos As Integer
        Dim i, j, k As Integer
        Dim cnt_w As String
        For i = 0 To 3
            For j = 0 To SL_CODE
                sect_task(i, j) = ""
            Next
        Next
        Dim w_len, w_pos As Integer
        Dim w_s As String
        w_s = str_text
        w_len = Len(w_s)

        j = 0
        ' IndexOf is zero-based, so adding 1 gives 0 when the separator is missing; otherwise pos
        ' equals the number of characters before the separator.
        w_pos = w_s.IndexOf("--->") + 1
        If w_pos <> 0 Then
            While w_pos <> 0
                pos = w_pos - 1
                w_str_pos = Microsoft.VisualBasic.Strings.Left(w_s, pos)
                cnt_w = Len(w_str_pos)
                ' Codes are taken as exactly five characters followed by ":", so the name is what
                ' remains after the first six characters.
                w_code = Microsoft.VisualBasic.Strings.Left(w_str_pos, 5)
                k = cnt_w - 6
                w_name = Microsoft.VisualBasic.Strings.Right(w_str_pos, k)
                sect_task(j, SL_CODE) = w_code
                sect_task(j, SL_NAME) = w_name
                ' Skips the segment and the four-character separator; Mid is 1-based, so pos + 5
                ' is the first character after "--->".
                k = w_len - (pos + 4)
                w_s = Mid(w_s, (pos + 1 + 4), k)
                w_len = k
                w_pos = w_s.IndexOf("--->") + 1
                j = j + 1
            End While
            ' The text after the last separator is the selected node itself.
            w_str_pos = w_s
            w_code = Microsoft.VisualBasic.Strings.Left(w_str_pos, 5)
            k = w_len - 6
            w_name = Microsoft.VisualBasic.Strings.Right(w_str_pos, k)
            sect_task(j, SL_CODE) = w_code
            sect_task(j, SL_NAME) = w_name
        Else
            ' A top-level node has no separator and is parsed as a single segment into row 0.
            w_code = Microsoft.VisualBasic.Strings.Left(w_s, 5)
            k = w_len - 6
            w_name = Microsoft.VisualBasic.Strings.Right(w_s, k)
            sect_task(j, SL_CODE) = w_code
            sect_task(j, SL_NAME) = w_name
        End If
        Dim lab_text As String
        ' Only names are joined, and levels whose name is empty are skipped.
        lab_text = sect_task(0, SL_NAME)
        For i = 1 To 3
            w_str_pos = sect_task(i, SL_NAME)
            If w_str_pos <> "" Then
                lab_text = lab_text & "--->" & w_str_pos
            End If
        Next
        Label_task_get = lab_text
    End Function
End Class
