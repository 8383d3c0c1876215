' A Windows Forms form that declares the controls for editing tasks, together with the state for
' three item levels (大項目, 中項目 and 小項目 in the comments) and for tree and add-button work. The
' controls are record navigation buttons, new and update buttons, a four-page tab control, group
' boxes, text boxes, a check box, a combo box and a colour button. The constructor calls
' InitializeComponent before anything else. Dispose releases the designer's components container
' only on an explicit dispose, then always hands off to the base form.
Partial Public Class f_task_set
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent assigns it, so this call
    ''' must come before any code that touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is False, as on a finalizer path, the container is left alone, and a
        ' Nothing container is skipped.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs in every case, so the base form is released even when components was never
        ' created.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, Handles clauses bind to whatever control the field holds, so assigning a
    ''' new control to a field moves its handlers to that control.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblPosition As System.Windows.Forms.Label
    Friend WithEvents btnFirst As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnLast As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_color As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtTaskName As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtsday As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmb_Ko_oya As System.Windows.Forms.ComboBox
    Friend WithEvents txt_Koname As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ''' <summary>
    ''' Task codes are fixed at five digits.
    ''' </summary>
    Private Const TASK_CODE_MAX As Integer = 5  '　タスクコードの桁数が5桁
    '色取得時
    Dim input_rgb(2) As String
    ''' <summary>
    ''' These three indexes address input_rgb, whose bound of 2 gives exactly three slots, 0 to 2.
    ''' </summary>
    Private Const DEF_RED As Integer = 0
    Private Const DEF_GREEN As Integer = 1
    Private Const DEF_BULE As Integer = 2

    '新規作成　クリック時
    Dim new_clik As Integer
    Dim rcd_o_cnt As Integer
    Dim rcd_m_cnt As Integer
    Dim rcd_l_cnt As Integer


    '選択したタスクの大項目・中項目　内容
    Dim tab_init As Integer = 0

    '小項目　　関連

    '追加ボタンでのデータ保存用
    Dim add_data_t(,) As String
    '追加数
    Dim data_t_cnt As Integer

    'レコードのフィールドNo
    Private Const DEF_TNO_S As Integer = 11
    ''' <summary>
    ''' 11 + 19 = 30, so the range 11 to 30 spans 20 fields and ends on t_add_buf's last column and
    ''' def_tbl_t's last entry.
    ''' </summary>
    Private Const DEF_TNO_E As Integer = DEF_TNO_S + 19

    Private Const DEF_KNO_S As Integer = 5
    ''' <summary>
    ''' 5 + 19 = 24, which is the last column of tm_add_buf and the last index of def_tbl_m.
    ''' </summary>
    Private Const DEF_KNO_E As Integer = DEF_KNO_S + 19

    '中項目　　関連

    '追加ボタンでのデータ保存用
    Dim add_data_m(,) As String
    '追加数
    Dim data_m_cnt As Integer

    'レコードのフィールドNo
    Private Const DEF_LNO_S As Integer = 8
    ''' <summary>
    ''' 8 + 19 = 27, again a span of 20 fields.
    ''' </summary>
    Private Const DEF_LNO_E As Integer = DEF_LNO_S + 19

    '大項目　　関連

    'チェックリストボックス用データ
    Dim ChkLB_data_l(,) As String
    '追加数
    Dim data_l_cnt As Integer

    'レコードのフィールドNo
    Private Const Tr_CODE As Integer = 0
    ''' <summary>
    ''' The five field indexes run 0 to 4, while tl_add_buf has columns 0 to 5.
    ''' </summary>
    Private Const Tr_MCODE As Integer = 1
    Private Const Tr_LCODE As Integer = 2
    Private Const Tr_NAME As Integer = 3
    Private Const Tr_FLAG As Integer = 4

    '履歴TreeView　その使用目的はTreeView
    'にトップ項目として表示する大項目,中項目
    'がそれぞれの項目の配下
    Dim tree_oya(,) As String
    ''' <summary>
    ''' These arrays are declared without bounds, so they stay Nothing until a ReDim sizes them.
    ''' </summary>
    Dim tree_ko(,) As String
    Dim tree_mago(,) As String

    '個数
    Dim tree_oya_cnt As Integer
    Dim tree_ko_cnt As Integer
    Dim tree_mago_cnt As Integer

    '初期ロードの場合は　１：その他は-1
    Dim init_t_kind As Integer


    '選択されている大項目・中項目・小項目のレコードNo
    Dim Dt_now_no As Integer
    Dim Dm_now_no As Integer
    Dim Dl_now_no As Integer


    ''' <summary>
    ''' These flags start at 0 as Integer fields.
    ''' </summary>
    Dim new_task_f As Integer       '新規タスクボタン押下後（新規タスクボタン押下操作中）
    Dim new_task_m_f As Integer     '新規中項目ボタン押下後（新規中項目ボタン押下操作中）
    Dim new_task_l_f As Integer     '新規大項目ボタン押下後（新規大項目ボタン押下操作中）

    Dim tab_control_no As Integer

    '追加ボタン押下後（小制御,中制御項目　　追加ボタン押下操作中）
    Dim btn_add_ko_f As Integer

    '追加ボタン押下後（孫,小制御項目　　追加ボタン押下操作中）
    Dim btn_add_mago_f As Integer

    '追加ボタンを押す前に選択している孫名を保持する
    Dim t_add_buf(200, 30) As String
    ''' <summary>
    ''' t_add_buf holds 201 rows (0 to 200) by 31 columns, and the counter beside each buffer starts
    ''' at 0.
    ''' </summary>
    Dim t_buf_cnt As Integer
    Dim tm_add_buf(200, 24) As String
    Dim tm_buf_cnt As Integer
    Dim tl_add_buf(200, 5) As String
    Dim tl_buf_cnt As Integer

    'タス実行表示ListView　表示位置　X,Y
    Private Const LT_VW_X As Integer = 395
    Private Const LT_VW_Y As Integer = 30
    'タス実行表示ListView　表示　幅,高さ
    '一覧表示の　大項目ヘッダー表示
    Private Const D_TITLE_TAG0 = "大項目"
    Private Const D_TITLE_TAG1 = "中項目"
    Private Const D_TITLE_TAG2 = "小項目"
    '以前のタブ選択タブ番号
    Dim tab_control_bk As Integer

    Dim save_oya_code As String
    Dim save_oya_name As String
    Dim save_oya_idex As Integer

    ''' <summary>
    ''' Each entry is the decimal text of its own index, "0" to "30", 31 entries in all.
    ''' </summary>
    Private def_tbl_t() As String = New String(30) {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", _
                                                                  "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", _
                                                                  "21", "22", "23", "24", "25", "26", "27", "28", "29", "30"}
    ''' <summary>
    ''' Entries "0" to "24", 25 in all, one for each column of tm_add_buf.
    ''' </summary>
    Private def_tbl_m() As String = New String(24) {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", _
                                                                  "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", _
                                                                  "21", "22", "23", "24"}

    Dim mago_oya_code As String
    Dim mago_oya_name As String

    Dim mago_ko_code As String
    Dim mago_ko_name As String
    ''' <summary>
    ''' Both indexes start at 0, and the code and name strings above them start as Nothing.
    ''' </summary>
    Dim mago_oya_idex As Integer
    Dim mago_ko_idex As Integer

End Class
