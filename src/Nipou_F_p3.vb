' Declares the state of a Windows Forms form and holds no methods: its controls (TextBox1 through
' TextBox112, labels, panels, menus, a TreeView, a ListView and print components) and the Integer
' constants and working buffers that sit beside them. Most controls are Friend WithEvents fields,
' so handlers written with Handles clauses follow whichever instance each field holds. Several
' two-dimensional String arrays are declared next to Integer counters, and groups of consecutive
' constants give positions 0, 1, 2 and so on. Nothing here has an initialiser, so arrays, Strings
' and object fields start as Nothing and numbers start at 0 until assigned.
Partial Public Class Nipou_F_p3
    Inherits System.Windows.Forms.Form

#Region " 宣言 "

#Region " テキストボックス配列宣言 "
    ''' <summary>
    ''' Friend makes these fields reachable from any code in the same assembly. WithEvents means
    ''' assigning another TextBox to a field moves every Handles-clause handler onto the new
    ''' instance, and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents TextBox95 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox94 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox93 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox92 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox91 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox90 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox89 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox88 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox87 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox86 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox85 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox84 As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents TextBox83 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox82 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox81 As System.Windows.Forms.TextBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Menu_ver As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox97 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox98 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox99 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox100 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox101 As System.Windows.Forms.TextBox
    Friend WithEvents Menu_help As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox102 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox103 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox104 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox105 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox106 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox107 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox108 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox109 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox110 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox111 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox112 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This field is not WithEvents, so it cannot be named in a Handles clause. Components added to
    ''' a Container are disposed when the container itself is disposed.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Private and declared without bounds, so it stays Nothing until an array is assigned or ReDim
    ''' runs, and reading an element before that throws NullReferenceException. It holds references
    ''' only and does not replace the named TextBox fields.
    ''' </summary>
    Private textboxArray() As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents Tree_NTask As System.Windows.Forms.TreeView
    Friend WithEvents Lab_Nmida As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    ''' <summary>
    ''' A PrintPreviewDialog or PrintDialog works on whatever PrintDocument is set in its Document
    ''' property, so declaring these three fields side by side does not link them.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    ''' <summary>
    ''' WithEvents on the PrintDocument allows a Handles clause for its PrintPage event, which is
    ''' raised for each page when printing or previewing runs.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
#End Region
    ''' <summary>
    ''' A MainMenu is displayed only after it is assigned to the form's Menu property. Its MenuItem
    ''' children raise Click, which WithEvents lets Handles clauses catch.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents mnuPview As System.Windows.Forms.MenuItem
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents mnuPrint As System.Windows.Forms.MenuItem
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents mnuUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuttl_prvt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuttl_task As System.Windows.Forms.MenuItem
    Friend WithEvents mnuttl_month As System.Windows.Forms.MenuItem
    Friend WithEvents mnuttl_year As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_DBexport As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_Upstaff As System.Windows.Forms.MenuItem
    Friend WithEvents mnu_Uptask As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in the docking order, so the order of
    ''' the splitters and panels in Controls decides which area each one drags.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Lbl_year As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents btnsave As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents Lab_week As System.Windows.Forms.Label
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox28 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox29 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox30 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents Lab_stotal As System.Windows.Forms.Label
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox36 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox37 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox38 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox39 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox43 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox44 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox45 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox46 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox47 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox48 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox49 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox50 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox51 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox52 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox96 As System.Windows.Forms.TextBox
    Friend WithEvents Lab_today As System.Windows.Forms.Label
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox54 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox55 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox56 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox57 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox58 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox59 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox61 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox62 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox63 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox64 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox65 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox66 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox67 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox68 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox69 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox70 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox71 As System.Windows.Forms.TextBox
    Friend WithEvents cmbTime As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox72 As System.Windows.Forms.TextBox
#Region " 配列テキストボックス宣言 "

#Region " 作業報告配列ラベル宣言 "
    Friend WithEvents TextBox73 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox74 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox75 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox76 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox77 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox78 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox79 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox80 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This is the only Label-typed member in this region, whose other eight fields are TextBoxes.
    ''' Like textboxArray, it has no size of its own and is Nothing until assigned.
    ''' </summary>
    Private LabelArray() As System.Windows.Forms.Label
#End Region

#End Region

#Region " 配列選択定数・変数宣言 "
    ''' <summary>
    ''' MAX_LINE_S is one less than MAX_LINE (15 against 16). A loop from 0 To MAX_LINE_S visits 16
    ''' items, while 0 To MAX_LINE visits 17, so the two are not interchangeable as upper bounds.
    ''' </summary>
    Const MAX_LINE As Integer = 16
    Const MAX_LINE_S As Integer = 15
    ''' <summary>
    ''' 112 equals the highest TextBox number declared in this class. TextBox1 through TextBox112
    ''' are all present, so the value also equals their count, and adding or removing a numbered
    ''' TextBox breaks that match.
    ''' </summary>
    Const TEXTBOX_MAX As Integer = 112
#End Region

#Region " Pcitureboxコントロール位置設定定数・変数宣言 "
    Friend WithEvents txt_Dmy As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each of the values 20, 10 and 7 has a Y twin with the same value. They are separate
    ''' constants, so changing one does not move the other.
    ''' </summary>
    Const C_LINE_30 As Integer = 20
    Const C_LINE_15 As Integer = 10
    Const C_LINE_10 As Integer = 7
    Const C_PEN_WID As Integer = 15
    Const C_LINE_Y30 As Integer = 20
    Const C_LINE_Y15 As Integer = 10
    Const C_LINE_Y10 As Integer = 7
    ''' <summary>
    ''' C_NP_STIME has the same value, 0, as TXT_STIME below, and C_TXT_ARY has the same value, 1,
    ''' as C_TEXTBOX_TOP.
    ''' </summary>
    Const C_TXT_ARY As Integer = 1
    Const C_NP_STIME As Integer = 0
    ''' <summary>
    ''' These counters start at 0 with no initialiser. They are separate from the similarly named
    ''' PrvtTim_buf_cnt and PrvtTim_cmb_cnt further down.
    ''' </summary>
    Dim PrvtT_buf_cnt As Integer
    Dim PrvtT_cmb_cnt As Integer
#End Region

#Region " 週間先行タスク変数宣言 "
    '-------------------------------------------------------------------*
    '   先行タスクリスト作成に使用します。
    '
    '   add_data_t       :休務マスタより先行タスクを読込
    '   data_t_cnt       :add_data_tの数
    '-------------------------------------------------------------------*
    Dim add_data_t(,) As String
    ''' <summary>
    ''' The counter is a separate field from the array bounds, so it does not change when add_data_t
    ''' is resized. ReDim Preserve can change only the last dimension of a two-dimensional buffer
    ''' like this one.
    ''' </summary>
    Dim data_t_cnt As Integer
    ''' <summary>
    ''' DEF_KNO_S to DEF_KNO_E covers 5 through 24 inclusive, which is 20 values (24 - 5 + 1).
    ''' </summary>
    Const DEF_KNO_S As Integer = 5
    Const DEF_KNO_E As Integer = 24
#End Region

#Region " 先行ミダシリスト作成に使用します。 "
    '-------------------------------------------------------------------*
    '
    '   add_data_m       :休務マスタより先行タスクを読込
    '   data_m_cnt       :add_data_mの数
    '-------------------------------------------------------------------*
    Dim add_data_m(,) As String
    Dim data_m_cnt As Integer

    ''' <summary>
    ''' DEF_LNO_S to DEF_LNO_E covers 8 through 27. That is also 20 values: the KNO range shifted up
    ''' by 3.
    ''' </summary>
    Const DEF_LNO_S As Integer = 8
    Const DEF_LNO_E As Integer = 27
#End Region

#Region " ミダシコードよりタスクを作成に使用します。 "
    '-------------------------------------------------------------------*
    '   ChcLB_data_l       :選択したミダシコードより設定されている
    '                       タスクを作成する。
    '   data_l_cnt         :ChcLB_data_lの数
    '-------------------------------------------------------------------*
    Dim ChkLB_data_l(,) As String
    ''' <summary>
    ''' As declared, the array is named ChkLB_data_l, and data_l_cnt is its separate counter.
    ''' </summary>
    Dim data_l_cnt As Integer
#End Region

#Region " TREEVIEWの変数宣言 "
    'TREEVIEW CODES
    Const Tr_CODE As Integer = 0
    ''' <summary>
    ''' Tr_CODE through Tr_FLAG are five consecutive values, 0 to 4. A second dimension indexed by
    ''' all of them needs an upper bound of at least Tr_FLAG (4).
    ''' </summary>
    Const Tr_MCODE As Integer = 1
    Const Tr_LCODE As Integer = 2
    Const Tr_NAME As Integer = 3
    Const Tr_FLAG As Integer = 4
    ''' <summary>
    ''' tree_oya, tree_ko and tree_mago are three separate buffers, each with its own counter below.
    ''' None has a size until ReDim runs.
    ''' </summary>
    Dim tree_oya(,) As String
    Dim tree_ko(,) As String
    Dim tree_mago(,) As String

    'TREEVIEWのカウント数を数える
    Dim tree_oya_cnt As Integer
    Dim tree_ko_cnt As Integer
    Dim tree_mago_cnt As Integer
#End Region

#Region " データベースライン変数宣言 "
    Dim load_buf(,) As String          '読込データバッファー
    Dim load_rcd_cnt As Integer         '読込レコードカウンター
#End Region

#Region " 時間選択項目作成に使用します。 "
    Dim PrvtTim_buf_cnt As Integer
    Dim PrvtTim_cmb_cnt As Integer
#End Region

#Region " 検索項目名保存配列定数・変数宣言 "
    ''' <summary>
    ''' S_CODE and S_NAME share the values 0 and 1 with SL_CODE and SL_NAME, and also with SL_OCODE
    ''' and SL_MCODE. S_GCODE adds position 2.
    ''' </summary>
    Const S_CODE As Integer = 0
    Const S_NAME As Integer = 1
    Const S_GCODE As Integer = 2                ''2004/09/23
#End Region

#Region " タスク色変更用の定数・変数宣言 "
    ''' <summary>
    ''' T_RED, T_GREEN and T_BLUE are 0 to 2, while the C_CMB colour parts are 3 to 5 (C_CMB_TR -
    ''' T_RED = 3). The two sets therefore give different positions for the same colour part and are
    ''' not interchangeable.
    ''' </summary>
    Const T_RED As Integer = 0
    Const T_GREEN As Integer = 1
    Const T_BLUE As Integer = 2
#End Region

#Region " 先行時間選択項目作成に使用します。（色変更処理用）"
    ''' <summary>
    ''' C_CMB_IDX through C_CMB_TB are six consecutive positions, 0 to 5, with the three colour
    ''' parts last.
    ''' </summary>
    Const C_CMB_IDX As Integer = 0
    Const C_CMB_ITM As Integer = 1
    Const C_CMB_TCODE As Integer = 2
    Const C_CMB_TR As Integer = 3
    Const C_CMB_TG As Integer = 4
    Const C_CMB_TB As Integer = 5

#End Region

#Region " その他、ワークバッファー用変数宣言 "
    ''' <summary>
    ''' Both fields start at 0, which is also a valid array index, so a zero value does not by
    ''' itself mean that nothing was selected.
    ''' </summary>
    Dim slct_indx As Integer
    Dim select_textno As Integer

    'スクランブル用・ソート用一時保管(SELECT文）
    Dim slct_s_idx As Integer
    Dim slct_e_idx As Integer
    Dim slct_t_idx As Integer
    Dim slct_time_f As Integer

    Dim slct_week_idx As Integer            '2004.10.26
    Dim slct_week_line As Integer
    Dim Line_del_f As Integer               'ライン削除ファンクション

    Dim curPosCalendar As Integer
    ''' <summary>
    ''' These fields start at 0. Passing 0 as the month or day to the DateTime constructor throws
    ''' ArgumentOutOfRangeException, so they need real values before a Date is built from them.
    ''' </summary>
    Dim currentYear As Integer              'カレンダー年
    Dim currentMonth As Integer             'カレンダー月
    Dim currentDay As Integer               'カレンダー日

    ''' <summary>
    ''' Declared with Dim and without WithEvents, so this Label cannot be a Handles target, and it
    ''' is Nothing until a Label is assigned.
    ''' </summary>
    Dim lblYearMonth As Label               'ラベル変数宣言
    ''' <summary>
    ''' A Date field with no initialiser holds Date's default, the minimum DateTime value, until it
    ''' is assigned. It does not hold the current day.
    ''' </summary>
    Dim monday As Date                      '月曜日セット用
    Const C_TEXTBOX_TOP As Integer = 1
    Dim dteData As Date                     '週間計画用サーチロジック
    '------------------------------------------------*
    '       週間計画用　
    '------------------------------------------------*
    '----------------------------------------
#End Region

#Region " Line座標配列（描画線）　（NEW）"
    '-----------------------------------------------------------------------------------*
    ' 2004/07/16　追加
    '-----------------------------------------------------------------------------------*
    Dim line_width As Single
    ''' <summary>
    ''' line_width is a Single that starts at 0.0, and line_time_cnt is an Integer that starts at 0.
    ''' Arithmetic that mixes them widens the Integer to Single.
    ''' </summary>
    Dim line_time_cnt As Integer

#Region "指定色ペン領域確保"
#End Region

#End Region

#Region " テキストBOX操作用-------------------------------*"

#Region " TXTBOXの時間関係の配列宣言 "
    ''' <summary>
    ''' TXT_STIME through TXT_MEMO are five consecutive positions, 0 to 4. TXT_STIME and TXT_ETIME
    ''' use the same values as D_S_TIME and D_E_TIME.
    ''' </summary>
    Const TXT_STIME As Integer = 0
    Const TXT_ETIME As Integer = 1
    Const TXT_TASK As Integer = 2
    Const TXT_JTIME As Integer = 3
    Const TXT_MEMO As Integer = 4
#End Region

    ''' <summary>
    ''' Form_X and Form_Y are plain Integers, separate from the form's own Left and Top, so they do
    ''' not follow the form when it moves.
    ''' </summary>
    Dim Form_X As Integer
    Dim Form_Y As Integer

#Region " 時間をオートセットする為の変数宣言 "
    ''' <summary>
    ''' Slct_day is Nothing until assigned. The &amp; operator treats Nothing as an empty string,
    ''' but calling a String method on it throws NullReferenceException.
    ''' </summary>
    Dim Slct_day As String      '2004.10.12
    '分用連想配列
    Const TME_VAL As Integer = 0
    ''' <summary>
    ''' TME_VAL and ABS_VAL are positions 0 and 1 of a two-column layout.
    ''' </summary>
    Const ABS_VAL As Integer = 1
    Dim sl_time_cnt As Integer
    Dim now_rcd_no As Integer               '現在ＤＢレコード番号
#End Region

#End Region

#Region " 実績系の宣言 "
    ''' <summary>
    ''' TEXTBOX_ON is 0 and TEXTBOX_OFF is 1, the reverse of C_ON (1) and C_OFF (0) below. A flag's
    ''' meaning therefore depends on which pair it is compared with.
    ''' </summary>
    Const TEXTBOX_ON As Integer = 0
    Const TEXTBOX_OFF As Integer = 1
    Dim input_line_cnt As Integer

#Region " 時刻標示用ラベルの配列 "
    ''' <summary>
    ''' A one-dimensional Integer array with no size, which is Nothing until assigned or until ReDim
    ''' runs.
    ''' </summary>
    Dim time_abslt_val() As Integer
    ''' <summary>
    ''' SET_TIME (700) is 100 times S_TIME (7). The two are written out separately, so changing one
    ''' leaves the other as it is.
    ''' </summary>
    Const SET_TIME As Integer = 700
    Const S_TIME As Integer = 7
#End Region
    ''' <summary>
    ''' E_TIME (31) is 24 more than S_TIME (7).
    ''' </summary>
    Const E_TIME As Integer = 31

#End Region

#Region " ファイル保存、呼出用変数宣言 "
    '------------------------------------------------------------------------------------------*
    '   保存先のテーブル名はあらかじめ決められている
    '------------------------------------------------------------------------------------------*
    Dim fname_s As fname_save
    ''' <summary>
    ''' C_ID and C_GRUP both hold 10, but they are separate constants, so changing one does not
    ''' change the other.
    ''' </summary>
    Const C_ID As Integer = 10
    Const C_GRUP As Integer = 10
    Const C_KIND As Integer = 1
    Const C_ON As Integer = 1
    Const C_OFF As Integer = 0
    ''' <summary>
    ''' load_Ncode is Nothing until set and behaves like Slct_day in string code.
    ''' </summary>
    Dim load_Ncode As String
#End Region

#Region " その他保存用 "
    Dim sect_job_buf(,) As String   '休務用バッファー
    Dim sect_job_cnt As Integer
    ''' <summary>
    ''' These values are stored as Strings rather than Integers, so they compare as text: under
    ''' ordinal String comparison, "10" comes before "9".
    ''' </summary>
    Dim sect_day As String
    Dim sect_month As String
    Dim sect_year As String
    Dim tree_sect_txt As String      'ANDタスクＮＯチェック相手
    ''' <summary>
    ''' Starts at 0, which is also the value of C_OFF.
    ''' </summary>
    Dim tree_sect_Frstf As Integer
#End Region

#Region " 選択項目名 "
    ''' <summary>
    ''' SL_OCODE to SL_SCODE are 0 to 4, and SL_CODE and SL_NAME reuse 0 and 1. The two sets
    ''' describe different layouts that share index values.
    ''' </summary>
    Const SL_OCODE As Integer = 0
    Const SL_MCODE As Integer = 1
    Const SL_LCODE As Integer = 2
    Const SL_HCODE As Integer = 3
    Const SL_SCODE As Integer = 4
    Const SL_CODE As Integer = 0
    Const SL_NAME As Integer = 1
#End Region

#Region " 休務計画用定数・変数の宣言 "
    ''' <summary>
    ''' The X values rise from 10 to 200 to 355, leaving gaps of 190 and 155. As Windows Forms
    ''' coordinates, they and the Y value of 120 are pixels from the container's top-left corner.
    ''' </summary>
    Const CMB_1_XPOINT_S As Integer = 10    '1:開始時間
    Const CMB_1_YPOINT As Integer = 120     'ｙ座標
    Const CMB_1_XPOINT_T As Integer = 200   '3:タスク名
    Const CMB_1_XPOINT_M As Integer = 355
    ''' <summary>
    ''' SLCT_NO_1 is 0, the first index.
    ''' </summary>
    Const SLCT_NO_1 As Integer = 0
    ''' <summary>
    ''' sect_txt_task and befor_sect_txt both start at 0, so they compare equal until either is
    ''' assigned.
    ''' </summary>
    Dim sect_txt_task As Integer
    Dim befor_sect_txt As Integer
#End Region

#Region " TEXTBOX1　COMBO選択"
    Dim cli_cnt As Integer
#End Region

#Region " 休務計画用時間セット用定数・変数宣言 "
    '----------------------------------------------------------------------------------------*
    '   現在時刻が出ないようにする為での配列追加
    '----------------------------------------------------------------------------------------*
    Const D_S_TIME As Integer = 0
    Const D_E_TIME As Integer = 1
    Dim time_chk_f As Integer                   'セットファンクション
    Dim befor_sect_idx As Integer               '検索区間のインデックス（２重防止用）

#End Region

#Region " 保存の実行確認 "
    ''' <summary>
    ''' Starts at 0, the value of both C_OFF and TEXTBOX_ON.
    ''' </summary>
    Dim save_on As Integer
#End Region

#Region " ＤＢ変更検出用変数宣言  "
    ''' <summary>
    ''' These are fields of the form instance, not locals, so their values carry over from one call
    ''' to the next until they are reset.
    ''' </summary>
    Dim Chg_data_cnt As Integer
    Dim err_position As Integer
#End Region

#Region "前日データ　変数宣言  "

    ''' <summary>
    ''' Starts at 0. TabControl.SelectedIndex also counts tabs from 0 and is -1 when no tab is
    ''' selected.
    ''' </summary>
    Dim tab_control_no As Integer
#End Region

#End Region

End Class
