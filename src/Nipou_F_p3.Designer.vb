Partial Class Nipou_F_p3
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuUpdate = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuPview = New System.Windows.Forms.MenuItem
        Me.mnuPrint = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnu_DBexport = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuttl_prvt = New System.Windows.Forms.MenuItem
        Me.mnuttl_task = New System.Windows.Forms.MenuItem
        Me.mnuttl_month = New System.Windows.Forms.MenuItem
        Me.mnuttl_year = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnu_Upstaff = New System.Windows.Forms.MenuItem
        Me.mnu_Uptask = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.Menu_help = New System.Windows.Forms.MenuItem
        Me.Menu_ver = New System.Windows.Forms.MenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lab_today = New System.Windows.Forms.Label
        Me.btnsave = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Tree_NTask = New System.Windows.Forms.TreeView
        Me.Lab_Nmida = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Lbl_year = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cmbTime = New System.Windows.Forms.ComboBox
        Me.Lab_stotal = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox15 = New System.Windows.Forms.TextBox
        Me.TextBox16 = New System.Windows.Forms.TextBox
        Me.TextBox17 = New System.Windows.Forms.TextBox
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.TextBox28 = New System.Windows.Forms.TextBox
        Me.TextBox29 = New System.Windows.Forms.TextBox
        Me.TextBox30 = New System.Windows.Forms.TextBox
        Me.TextBox31 = New System.Windows.Forms.TextBox
        Me.TextBox32 = New System.Windows.Forms.TextBox
        Me.TextBox33 = New System.Windows.Forms.TextBox
        Me.TextBox34 = New System.Windows.Forms.TextBox
        Me.TextBox35 = New System.Windows.Forms.TextBox
        Me.TextBox36 = New System.Windows.Forms.TextBox
        Me.TextBox37 = New System.Windows.Forms.TextBox
        Me.TextBox38 = New System.Windows.Forms.TextBox
        Me.TextBox39 = New System.Windows.Forms.TextBox
        Me.TextBox40 = New System.Windows.Forms.TextBox
        Me.TextBox41 = New System.Windows.Forms.TextBox
        Me.TextBox42 = New System.Windows.Forms.TextBox
        Me.TextBox43 = New System.Windows.Forms.TextBox
        Me.TextBox44 = New System.Windows.Forms.TextBox
        Me.TextBox45 = New System.Windows.Forms.TextBox
        Me.TextBox46 = New System.Windows.Forms.TextBox
        Me.TextBox47 = New System.Windows.Forms.TextBox
        Me.TextBox48 = New System.Windows.Forms.TextBox
        Me.TextBox49 = New System.Windows.Forms.TextBox
        Me.TextBox50 = New System.Windows.Forms.TextBox
        Me.TextBox51 = New System.Windows.Forms.TextBox
        Me.TextBox52 = New System.Windows.Forms.TextBox
        Me.TextBox53 = New System.Windows.Forms.TextBox
        Me.TextBox54 = New System.Windows.Forms.TextBox
        Me.TextBox55 = New System.Windows.Forms.TextBox
        Me.TextBox56 = New System.Windows.Forms.TextBox
        Me.TextBox57 = New System.Windows.Forms.TextBox
        Me.TextBox58 = New System.Windows.Forms.TextBox
        Me.TextBox59 = New System.Windows.Forms.TextBox
        Me.TextBox60 = New System.Windows.Forms.TextBox
        Me.TextBox61 = New System.Windows.Forms.TextBox
        Me.TextBox62 = New System.Windows.Forms.TextBox
        Me.TextBox63 = New System.Windows.Forms.TextBox
        Me.TextBox64 = New System.Windows.Forms.TextBox
        Me.TextBox65 = New System.Windows.Forms.TextBox
        Me.TextBox66 = New System.Windows.Forms.TextBox
        Me.TextBox67 = New System.Windows.Forms.TextBox
        Me.TextBox68 = New System.Windows.Forms.TextBox
        Me.TextBox69 = New System.Windows.Forms.TextBox
        Me.TextBox70 = New System.Windows.Forms.TextBox
        Me.TextBox71 = New System.Windows.Forms.TextBox
        Me.TextBox72 = New System.Windows.Forms.TextBox
        Me.TextBox73 = New System.Windows.Forms.TextBox
        Me.TextBox74 = New System.Windows.Forms.TextBox
        Me.TextBox75 = New System.Windows.Forms.TextBox
        Me.TextBox76 = New System.Windows.Forms.TextBox
        Me.TextBox77 = New System.Windows.Forms.TextBox
        Me.TextBox78 = New System.Windows.Forms.TextBox
        Me.TextBox79 = New System.Windows.Forms.TextBox
        Me.TextBox80 = New System.Windows.Forms.TextBox
        Me.TextBox81 = New System.Windows.Forms.TextBox
        Me.TextBox82 = New System.Windows.Forms.TextBox
        Me.TextBox83 = New System.Windows.Forms.TextBox
        Me.TextBox84 = New System.Windows.Forms.TextBox
        Me.TextBox85 = New System.Windows.Forms.TextBox
        Me.TextBox86 = New System.Windows.Forms.TextBox
        Me.TextBox87 = New System.Windows.Forms.TextBox
        Me.TextBox88 = New System.Windows.Forms.TextBox
        Me.TextBox89 = New System.Windows.Forms.TextBox
        Me.TextBox90 = New System.Windows.Forms.TextBox
        Me.TextBox91 = New System.Windows.Forms.TextBox
        Me.TextBox92 = New System.Windows.Forms.TextBox
        Me.TextBox93 = New System.Windows.Forms.TextBox
        Me.TextBox94 = New System.Windows.Forms.TextBox
        Me.TextBox95 = New System.Windows.Forms.TextBox
        Me.TextBox96 = New System.Windows.Forms.TextBox
        Me.TextBox97 = New System.Windows.Forms.TextBox
        Me.TextBox98 = New System.Windows.Forms.TextBox
        Me.TextBox99 = New System.Windows.Forms.TextBox
        Me.TextBox100 = New System.Windows.Forms.TextBox
        Me.TextBox101 = New System.Windows.Forms.TextBox
        Me.TextBox102 = New System.Windows.Forms.TextBox
        Me.TextBox103 = New System.Windows.Forms.TextBox
        Me.TextBox104 = New System.Windows.Forms.TextBox
        Me.TextBox105 = New System.Windows.Forms.TextBox
        Me.TextBox106 = New System.Windows.Forms.TextBox
        Me.TextBox107 = New System.Windows.Forms.TextBox
        Me.TextBox108 = New System.Windows.Forms.TextBox
        Me.TextBox109 = New System.Windows.Forms.TextBox
        Me.TextBox110 = New System.Windows.Forms.TextBox
        Me.TextBox111 = New System.Windows.Forms.TextBox
        Me.TextBox112 = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.Lab_week = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem5, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUpdate, Me.MenuItem6, Me.mnuPview, Me.mnuPrint, Me.MenuItem10, Me.mnu_DBexport, Me.MenuItem7, Me.MenuItem8})
        Me.MenuItem1.Text = "ファイル(&F)"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Index = 0
        Me.mnuUpdate.Text = "登録"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'mnuPview
        '
        Me.mnuPview.Index = 2
        Me.mnuPview.Text = "印刷プレビュー"
        '
        'mnuPrint
        '
        Me.mnuPrint.Index = 3
        Me.mnuPrint.Text = "印刷"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 4
        Me.MenuItem10.Text = "-"
        '
        'mnu_DBexport
        '
        Me.mnu_DBexport.Index = 5
        Me.mnu_DBexport.Text = "CSV出力"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 7
        Me.MenuItem8.Text = "終了"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 1
        Me.MenuItem5.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuttl_prvt, Me.mnuttl_task, Me.mnuttl_month, Me.mnuttl_year})
        Me.MenuItem5.Text = "集計"
        '
        'mnuttl_prvt
        '
        Me.mnuttl_prvt.Index = 0
        Me.mnuttl_prvt.Text = "個人別集計"
        '
        'mnuttl_task
        '
        Me.mnuttl_task.Index = 1
        Me.mnuttl_task.Text = "項目別集計"
        '
        'mnuttl_month
        '
        Me.mnuttl_month.Index = 2
        Me.mnuttl_month.Text = "月間総合集計"
        '
        'mnuttl_year
        '
        Me.mnuttl_year.Index = 3
        Me.mnuttl_year.Text = "年間総合集計"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 2
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnu_Upstaff, Me.mnu_Uptask, Me.MenuItem4})
        Me.MenuItem2.Text = "設定"
        '
        'mnu_Upstaff
        '
        Me.mnu_Upstaff.Index = 0
        Me.mnu_Upstaff.Text = "スタッフ登録"
        '
        'mnu_Uptask
        '
        Me.mnu_Uptask.Index = 1
        Me.mnu_Uptask.Text = "項目登録"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "初期設定"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_help, Me.Menu_ver})
        Me.MenuItem3.Text = "ヘルプ(&H)"
        '
        'Menu_help
        '
        Me.Menu_help.Index = 0
        Me.Menu_help.Text = "ヘルプ"
        '
        'Menu_ver
        '
        Me.Menu_ver.Index = 1
        Me.Menu_ver.Text = "バージョン情報"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.CheckBox1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Lab_today)
        Me.Panel1.Controls.Add(Me.btnsave)
        Me.Panel1.Controls.Add(Me.btnDel)
        Me.Panel1.Controls.Add(Me.PictureBox8)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 40)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "氏名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Location = New System.Drawing.Point(50, 9)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 20)
        Me.ComboBox1.TabIndex = 1
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(220, 9)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(95, 22)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "氏名を記憶"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(330, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "入力日"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lab_today
        '
        Me.Lab_today.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_today.Location = New System.Drawing.Point(380, 12)
        Me.Lab_today.Name = "Lab_today"
        Me.Lab_today.Size = New System.Drawing.Size(130, 16)
        Me.Lab_today.TabIndex = 0
        Me.Lab_today.Text = ""
        Me.Lab_today.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnsave
        '
        Me.btnsave.Location = New System.Drawing.Point(600, 7)
        Me.btnsave.Name = "btnsave"
        Me.btnsave.Size = New System.Drawing.Size(80, 26)
        Me.btnsave.TabIndex = 3
        Me.btnsave.Text = "登録"
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(690, 7)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(80, 26)
        Me.btnDel.TabIndex = 4
        Me.btnDel.Text = "削除"
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(520, 5)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(560, 330)
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(240, 370)
        Me.Panel2.TabIndex = 1
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Lbl_year)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(240, 22)
        Me.Panel5.TabIndex = 0
        '
        'Lbl_year
        '
        Me.Lbl_year.Location = New System.Drawing.Point(60, 3)
        Me.Lbl_year.Name = "Lbl_year"
        Me.Lbl_year.Size = New System.Drawing.Size(130, 16)
        Me.Lbl_year.TabIndex = 0
        Me.Lbl_year.Text = ""
        Me.Lbl_year.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(240, 200)
        Me.Panel3.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Lab_Nmida)
        Me.Panel4.Controls.Add(Me.Tree_NTask)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(240, 148)
        Me.Panel4.TabIndex = 2
        '
        'Lab_Nmida
        '
        Me.Lab_Nmida.Location = New System.Drawing.Point(10, 10)
        Me.Lab_Nmida.Name = "Lab_Nmida"
        Me.Lab_Nmida.Size = New System.Drawing.Size(220, 20)
        Me.Lab_Nmida.TabIndex = 0
        Me.Lab_Nmida.Text = ""
        Me.Lab_Nmida.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tree_NTask
        '
        Me.Tree_NTask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tree_NTask.HideSelection = False
        Me.Tree_NTask.Location = New System.Drawing.Point(10, 35)
        Me.Tree_NTask.Name = "Tree_NTask"
        Me.Tree_NTask.Size = New System.Drawing.Size(220, 105)
        Me.Tree_NTask.TabIndex = 1
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(240, 40)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 370)
        Me.Splitter1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(243, 40)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(549, 370)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.cmbTime)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Controls.Add(Me.TextBox8)
        Me.TabPage1.Controls.Add(Me.TextBox9)
        Me.TabPage1.Controls.Add(Me.TextBox10)
        Me.TabPage1.Controls.Add(Me.TextBox11)
        Me.TabPage1.Controls.Add(Me.TextBox12)
        Me.TabPage1.Controls.Add(Me.TextBox13)
        Me.TabPage1.Controls.Add(Me.TextBox14)
        Me.TabPage1.Controls.Add(Me.TextBox15)
        Me.TabPage1.Controls.Add(Me.TextBox16)
        Me.TabPage1.Controls.Add(Me.TextBox17)
        Me.TabPage1.Controls.Add(Me.TextBox18)
        Me.TabPage1.Controls.Add(Me.TextBox19)
        Me.TabPage1.Controls.Add(Me.TextBox20)
        Me.TabPage1.Controls.Add(Me.TextBox21)
        Me.TabPage1.Controls.Add(Me.TextBox22)
        Me.TabPage1.Controls.Add(Me.TextBox23)
        Me.TabPage1.Controls.Add(Me.TextBox24)
        Me.TabPage1.Controls.Add(Me.TextBox25)
        Me.TabPage1.Controls.Add(Me.TextBox26)
        Me.TabPage1.Controls.Add(Me.TextBox27)
        Me.TabPage1.Controls.Add(Me.TextBox28)
        Me.TabPage1.Controls.Add(Me.TextBox29)
        Me.TabPage1.Controls.Add(Me.TextBox30)
        Me.TabPage1.Controls.Add(Me.TextBox31)
        Me.TabPage1.Controls.Add(Me.TextBox32)
        Me.TabPage1.Controls.Add(Me.TextBox33)
        Me.TabPage1.Controls.Add(Me.TextBox34)
        Me.TabPage1.Controls.Add(Me.TextBox35)
        Me.TabPage1.Controls.Add(Me.TextBox36)
        Me.TabPage1.Controls.Add(Me.TextBox37)
        Me.TabPage1.Controls.Add(Me.TextBox38)
        Me.TabPage1.Controls.Add(Me.TextBox39)
        Me.TabPage1.Controls.Add(Me.TextBox40)
        Me.TabPage1.Controls.Add(Me.TextBox41)
        Me.TabPage1.Controls.Add(Me.TextBox42)
        Me.TabPage1.Controls.Add(Me.TextBox43)
        Me.TabPage1.Controls.Add(Me.TextBox44)
        Me.TabPage1.Controls.Add(Me.TextBox45)
        Me.TabPage1.Controls.Add(Me.TextBox46)
        Me.TabPage1.Controls.Add(Me.TextBox47)
        Me.TabPage1.Controls.Add(Me.TextBox48)
        Me.TabPage1.Controls.Add(Me.TextBox49)
        Me.TabPage1.Controls.Add(Me.TextBox50)
        Me.TabPage1.Controls.Add(Me.TextBox51)
        Me.TabPage1.Controls.Add(Me.TextBox52)
        Me.TabPage1.Controls.Add(Me.TextBox53)
        Me.TabPage1.Controls.Add(Me.TextBox54)
        Me.TabPage1.Controls.Add(Me.TextBox55)
        Me.TabPage1.Controls.Add(Me.TextBox56)
        Me.TabPage1.Controls.Add(Me.TextBox57)
        Me.TabPage1.Controls.Add(Me.TextBox58)
        Me.TabPage1.Controls.Add(Me.TextBox59)
        Me.TabPage1.Controls.Add(Me.TextBox60)
        Me.TabPage1.Controls.Add(Me.TextBox61)
        Me.TabPage1.Controls.Add(Me.TextBox62)
        Me.TabPage1.Controls.Add(Me.TextBox63)
        Me.TabPage1.Controls.Add(Me.TextBox64)
        Me.TabPage1.Controls.Add(Me.TextBox65)
        Me.TabPage1.Controls.Add(Me.TextBox66)
        Me.TabPage1.Controls.Add(Me.TextBox67)
        Me.TabPage1.Controls.Add(Me.TextBox68)
        Me.TabPage1.Controls.Add(Me.TextBox69)
        Me.TabPage1.Controls.Add(Me.TextBox70)
        Me.TabPage1.Controls.Add(Me.TextBox71)
        Me.TabPage1.Controls.Add(Me.TextBox72)
        Me.TabPage1.Controls.Add(Me.TextBox73)
        Me.TabPage1.Controls.Add(Me.TextBox74)
        Me.TabPage1.Controls.Add(Me.TextBox75)
        Me.TabPage1.Controls.Add(Me.TextBox76)
        Me.TabPage1.Controls.Add(Me.TextBox77)
        Me.TabPage1.Controls.Add(Me.TextBox78)
        Me.TabPage1.Controls.Add(Me.TextBox79)
        Me.TabPage1.Controls.Add(Me.TextBox80)
        Me.TabPage1.Controls.Add(Me.TextBox81)
        Me.TabPage1.Controls.Add(Me.TextBox82)
        Me.TabPage1.Controls.Add(Me.TextBox83)
        Me.TabPage1.Controls.Add(Me.TextBox84)
        Me.TabPage1.Controls.Add(Me.TextBox85)
        Me.TabPage1.Controls.Add(Me.TextBox86)
        Me.TabPage1.Controls.Add(Me.TextBox87)
        Me.TabPage1.Controls.Add(Me.TextBox88)
        Me.TabPage1.Controls.Add(Me.TextBox89)
        Me.TabPage1.Controls.Add(Me.TextBox90)
        Me.TabPage1.Controls.Add(Me.TextBox91)
        Me.TabPage1.Controls.Add(Me.TextBox92)
        Me.TabPage1.Controls.Add(Me.TextBox93)
        Me.TabPage1.Controls.Add(Me.TextBox94)
        Me.TabPage1.Controls.Add(Me.TextBox95)
        Me.TabPage1.Controls.Add(Me.TextBox96)
        Me.TabPage1.Controls.Add(Me.TextBox97)
        Me.TabPage1.Controls.Add(Me.TextBox98)
        Me.TabPage1.Controls.Add(Me.TextBox99)
        Me.TabPage1.Controls.Add(Me.TextBox100)
        Me.TabPage1.Controls.Add(Me.TextBox101)
        Me.TabPage1.Controls.Add(Me.TextBox102)
        Me.TabPage1.Controls.Add(Me.TextBox103)
        Me.TabPage1.Controls.Add(Me.TextBox104)
        Me.TabPage1.Controls.Add(Me.TextBox105)
        Me.TabPage1.Controls.Add(Me.TextBox106)
        Me.TabPage1.Controls.Add(Me.TextBox107)
        Me.TabPage1.Controls.Add(Me.TextBox108)
        Me.TabPage1.Controls.Add(Me.TextBox109)
        Me.TabPage1.Controls.Add(Me.TextBox110)
        Me.TabPage1.Controls.Add(Me.TextBox111)
        Me.TabPage1.Controls.Add(Me.TextBox112)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.Lab_stotal)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.Label43)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.Label45)
        Me.TabPage1.Controls.Add(Me.Label46)
        Me.TabPage1.Controls.Add(Me.Label47)
        Me.TabPage1.Controls.Add(Me.Label48)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Controls.Add(Me.Label51)
        Me.TabPage1.Controls.Add(Me.Label52)
        Me.TabPage1.Controls.Add(Me.Label53)
        Me.TabPage1.Controls.Add(Me.Label54)
        Me.TabPage1.Controls.Add(Me.Label55)
        Me.TabPage1.Controls.Add(Me.Label56)
        Me.TabPage1.Controls.Add(Me.Label57)
        Me.TabPage1.Controls.Add(Me.Label58)
        Me.TabPage1.Controls.Add(Me.Label59)
        Me.TabPage1.Controls.Add(Me.Label60)
        Me.TabPage1.Controls.Add(Me.Label61)
        Me.TabPage1.Controls.Add(Me.Label62)
        Me.TabPage1.Controls.Add(Me.Label63)
        Me.TabPage1.Controls.Add(Me.Label64)
        Me.TabPage1.Controls.Add(Me.PictureBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(541, 345)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "新規入力"
        '
        'cmbTime
        '
        Me.cmbTime.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTime.Name = "cmbTime"
        Me.cmbTime.TabStop = False
        Me.cmbTime.Visible = False
        '
        'Lab_stotal
        '
        Me.Lab_stotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lab_stotal.Location = New System.Drawing.Point(600, 15)
        Me.Lab_stotal.Name = "Lab_stotal"
        Me.Lab_stotal.Size = New System.Drawing.Size(50, 20)
        Me.Lab_stotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(10, 45)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(40, 15)
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(50, 45)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(40, 15)
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(90, 45)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(40, 15)
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(130, 45)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(40, 15)
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(170, 45)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(40, 15)
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(210, 45)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(40, 15)
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(250, 45)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(40, 15)
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(290, 45)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 15)
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(330, 45)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(40, 15)
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(370, 45)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(40, 15)
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(410, 45)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(40, 15)
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(450, 45)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(40, 15)
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(490, 45)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(40, 15)
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(530, 45)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(40, 15)
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(570, 45)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(40, 15)
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(610, 45)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(40, 15)
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(650, 45)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(40, 15)
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(690, 45)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(40, 15)
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(730, 45)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(40, 15)
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(770, 45)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(40, 15)
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(810, 45)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(40, 15)
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(850, 45)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(40, 15)
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(890, 45)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(40, 15)
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(930, 45)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(40, 15)
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Location = New System.Drawing.Point(10, 62)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(960, 18)
        Me.PictureBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(10, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 20)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "開始時間"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(65, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "終了時間"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(120, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 20)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "大項目"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(280, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(160, 20)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "中項目"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(440, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 20)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "小項目"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Location = New System.Drawing.Point(600, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "時間"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(650, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(320, 20)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "メモ"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Location = New System.Drawing.Point(10, 120)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(55, 20)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.Text = ""
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.White
        Me.TextBox2.Location = New System.Drawing.Point(65, 120)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(55, 20)
        Me.TextBox2.TabIndex = 2
        Me.TextBox2.Text = ""
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.Location = New System.Drawing.Point(120, 120)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(160, 20)
        Me.TextBox3.TabIndex = 3
        Me.TextBox3.Text = ""
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.Location = New System.Drawing.Point(280, 120)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(160, 20)
        Me.TextBox4.TabIndex = 4
        Me.TextBox4.Text = ""
        '
        'TextBox5
        '
        Me.TextBox5.BackColor = System.Drawing.Color.White
        Me.TextBox5.Location = New System.Drawing.Point(440, 120)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.ReadOnly = True
        Me.TextBox5.Size = New System.Drawing.Size(160, 20)
        Me.TextBox5.TabIndex = 5
        Me.TextBox5.Text = ""
        '
        'TextBox6
        '
        Me.TextBox6.BackColor = System.Drawing.Color.White
        Me.TextBox6.Location = New System.Drawing.Point(600, 120)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.ReadOnly = True
        Me.TextBox6.Size = New System.Drawing.Size(50, 20)
        Me.TextBox6.TabIndex = 6
        Me.TextBox6.Text = ""
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(650, 120)
        Me.TextBox7.MaxLength = 40
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(320, 20)
        Me.TextBox7.TabIndex = 7
        Me.TextBox7.Text = ""
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.Location = New System.Drawing.Point(10, 140)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.ReadOnly = True
        Me.TextBox8.Size = New System.Drawing.Size(55, 20)
        Me.TextBox8.TabIndex = 8
        Me.TextBox8.Text = ""
        '
        'TextBox9
        '
        Me.TextBox9.BackColor = System.Drawing.Color.White
        Me.TextBox9.Location = New System.Drawing.Point(65, 140)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.ReadOnly = True
        Me.TextBox9.Size = New System.Drawing.Size(55, 20)
        Me.TextBox9.TabIndex = 9
        Me.TextBox9.Text = ""
        '
        'TextBox10
        '
        Me.TextBox10.BackColor = System.Drawing.Color.White
        Me.TextBox10.Location = New System.Drawing.Point(120, 140)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.ReadOnly = True
        Me.TextBox10.Size = New System.Drawing.Size(160, 20)
        Me.TextBox10.TabIndex = 10
        Me.TextBox10.Text = ""
        '
        'TextBox11
        '
        Me.TextBox11.BackColor = System.Drawing.Color.White
        Me.TextBox11.Location = New System.Drawing.Point(280, 140)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.ReadOnly = True
        Me.TextBox11.Size = New System.Drawing.Size(160, 20)
        Me.TextBox11.TabIndex = 11
        Me.TextBox11.Text = ""
        '
        'TextBox12
        '
        Me.TextBox12.BackColor = System.Drawing.Color.White
        Me.TextBox12.Location = New System.Drawing.Point(440, 140)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.ReadOnly = True
        Me.TextBox12.Size = New System.Drawing.Size(160, 20)
        Me.TextBox12.TabIndex = 12
        Me.TextBox12.Text = ""
        '
        'TextBox13
        '
        Me.TextBox13.BackColor = System.Drawing.Color.White
        Me.TextBox13.Location = New System.Drawing.Point(600, 140)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.ReadOnly = True
        Me.TextBox13.Size = New System.Drawing.Size(50, 20)
        Me.TextBox13.TabIndex = 13
        Me.TextBox13.Text = ""
        '
        'TextBox14
        '
        Me.TextBox14.Location = New System.Drawing.Point(650, 140)
        Me.TextBox14.MaxLength = 40
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.Size = New System.Drawing.Size(320, 20)
        Me.TextBox14.TabIndex = 14
        Me.TextBox14.Text = ""
        '
        'TextBox15
        '
        Me.TextBox15.BackColor = System.Drawing.Color.White
        Me.TextBox15.Location = New System.Drawing.Point(10, 160)
        Me.TextBox15.Name = "TextBox15"
        Me.TextBox15.ReadOnly = True
        Me.TextBox15.Size = New System.Drawing.Size(55, 20)
        Me.TextBox15.TabIndex = 15
        Me.TextBox15.Text = ""
        '
        'TextBox16
        '
        Me.TextBox16.BackColor = System.Drawing.Color.White
        Me.TextBox16.Location = New System.Drawing.Point(65, 160)
        Me.TextBox16.Name = "TextBox16"
        Me.TextBox16.ReadOnly = True
        Me.TextBox16.Size = New System.Drawing.Size(55, 20)
        Me.TextBox16.TabIndex = 16
        Me.TextBox16.Text = ""
        '
        'TextBox17
        '
        Me.TextBox17.BackColor = System.Drawing.Color.White
        Me.TextBox17.Location = New System.Drawing.Point(120, 160)
        Me.TextBox17.Name = "TextBox17"
        Me.TextBox17.ReadOnly = True
        Me.TextBox17.Size = New System.Drawing.Size(160, 20)
        Me.TextBox17.TabIndex = 17
        Me.TextBox17.Text = ""
        '
        'TextBox18
        '
        Me.TextBox18.BackColor = System.Drawing.Color.White
        Me.TextBox18.Location = New System.Drawing.Point(280, 160)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.ReadOnly = True
        Me.TextBox18.Size = New System.Drawing.Size(160, 20)
        Me.TextBox18.TabIndex = 18
        Me.TextBox18.Text = ""
        '
        'TextBox19
        '
        Me.TextBox19.BackColor = System.Drawing.Color.White
        Me.TextBox19.Location = New System.Drawing.Point(440, 160)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.ReadOnly = True
        Me.TextBox19.Size = New System.Drawing.Size(160, 20)
        Me.TextBox19.TabIndex = 19
        Me.TextBox19.Text = ""
        '
        'TextBox20
        '
        Me.TextBox20.BackColor = System.Drawing.Color.White
        Me.TextBox20.Location = New System.Drawing.Point(600, 160)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.ReadOnly = True
        Me.TextBox20.Size = New System.Drawing.Size(50, 20)
        Me.TextBox20.TabIndex = 20
        Me.TextBox20.Text = ""
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(650, 160)
        Me.TextBox21.MaxLength = 40
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(320, 20)
        Me.TextBox21.TabIndex = 21
        Me.TextBox21.Text = ""
        '
        'TextBox22
        '
        Me.TextBox22.BackColor = System.Drawing.Color.White
        Me.TextBox22.Location = New System.Drawing.Point(10, 180)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.ReadOnly = True
        Me.TextBox22.Size = New System.Drawing.Size(55, 20)
        Me.TextBox22.TabIndex = 22
        Me.TextBox22.Text = ""
        '
        'TextBox23
        '
        Me.TextBox23.BackColor = System.Drawing.Color.White
        Me.TextBox23.Location = New System.Drawing.Point(65, 180)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.ReadOnly = True
        Me.TextBox23.Size = New System.Drawing.Size(55, 20)
        Me.TextBox23.TabIndex = 23
        Me.TextBox23.Text = ""
        '
        'TextBox24
        '
        Me.TextBox24.BackColor = System.Drawing.Color.White
        Me.TextBox24.Location = New System.Drawing.Point(120, 180)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.ReadOnly = True
        Me.TextBox24.Size = New System.Drawing.Size(160, 20)
        Me.TextBox24.TabIndex = 24
        Me.TextBox24.Text = ""
        '
        'TextBox25
        '
        Me.TextBox25.BackColor = System.Drawing.Color.White
        Me.TextBox25.Location = New System.Drawing.Point(280, 180)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.ReadOnly = True
        Me.TextBox25.Size = New System.Drawing.Size(160, 20)
        Me.TextBox25.TabIndex = 25
        Me.TextBox25.Text = ""
        '
        'TextBox26
        '
        Me.TextBox26.BackColor = System.Drawing.Color.White
        Me.TextBox26.Location = New System.Drawing.Point(440, 180)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.ReadOnly = True
        Me.TextBox26.Size = New System.Drawing.Size(160, 20)
        Me.TextBox26.TabIndex = 26
        Me.TextBox26.Text = ""
        '
        'TextBox27
        '
        Me.TextBox27.BackColor = System.Drawing.Color.White
        Me.TextBox27.Location = New System.Drawing.Point(600, 180)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.ReadOnly = True
        Me.TextBox27.Size = New System.Drawing.Size(50, 20)
        Me.TextBox27.TabIndex = 27
        Me.TextBox27.Text = ""
        '
        'TextBox28
        '
        Me.TextBox28.Location = New System.Drawing.Point(650, 180)
        Me.TextBox28.MaxLength = 40
        Me.TextBox28.Name = "TextBox28"
        Me.TextBox28.Size = New System.Drawing.Size(320, 20)
        Me.TextBox28.TabIndex = 28
        Me.TextBox28.Text = ""
        '
        'TextBox29
        '
        Me.TextBox29.BackColor = System.Drawing.Color.White
        Me.TextBox29.Location = New System.Drawing.Point(10, 200)
        Me.TextBox29.Name = "TextBox29"
        Me.TextBox29.ReadOnly = True
        Me.TextBox29.Size = New System.Drawing.Size(55, 20)
        Me.TextBox29.TabIndex = 29
        Me.TextBox29.Text = ""
        '
        'TextBox30
        '
        Me.TextBox30.BackColor = System.Drawing.Color.White
        Me.TextBox30.Location = New System.Drawing.Point(65, 200)
        Me.TextBox30.Name = "TextBox30"
        Me.TextBox30.ReadOnly = True
        Me.TextBox30.Size = New System.Drawing.Size(55, 20)
        Me.TextBox30.TabIndex = 30
        Me.TextBox30.Text = ""
        '
        'TextBox31
        '
        Me.TextBox31.BackColor = System.Drawing.Color.White
        Me.TextBox31.Location = New System.Drawing.Point(120, 200)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.ReadOnly = True
        Me.TextBox31.Size = New System.Drawing.Size(160, 20)
        Me.TextBox31.TabIndex = 31
        Me.TextBox31.Text = ""
        '
        'TextBox32
        '
        Me.TextBox32.BackColor = System.Drawing.Color.White
        Me.TextBox32.Location = New System.Drawing.Point(280, 200)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.ReadOnly = True
        Me.TextBox32.Size = New System.Drawing.Size(160, 20)
        Me.TextBox32.TabIndex = 32
        Me.TextBox32.Text = ""
        '
        'TextBox33
        '
        Me.TextBox33.BackColor = System.Drawing.Color.White
        Me.TextBox33.Location = New System.Drawing.Point(440, 200)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.ReadOnly = True
        Me.TextBox33.Size = New System.Drawing.Size(160, 20)
        Me.TextBox33.TabIndex = 33
        Me.TextBox33.Text = ""
        '
        'TextBox34
        '
        Me.TextBox34.BackColor = System.Drawing.Color.White
        Me.TextBox34.Location = New System.Drawing.Point(600, 200)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.ReadOnly = True
        Me.TextBox34.Size = New System.Drawing.Size(50, 20)
        Me.TextBox34.TabIndex = 34
        Me.TextBox34.Text = ""
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(650, 200)
        Me.TextBox35.MaxLength = 40
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(320, 20)
        Me.TextBox35.TabIndex = 35
        Me.TextBox35.Text = ""
        '
        'TextBox36
        '
        Me.TextBox36.BackColor = System.Drawing.Color.White
        Me.TextBox36.Location = New System.Drawing.Point(10, 220)
        Me.TextBox36.Name = "TextBox36"
        Me.TextBox36.ReadOnly = True
        Me.TextBox36.Size = New System.Drawing.Size(55, 20)
        Me.TextBox36.TabIndex = 36
        Me.TextBox36.Text = ""
        '
        'TextBox37
        '
        Me.TextBox37.BackColor = System.Drawing.Color.White
        Me.TextBox37.Location = New System.Drawing.Point(65, 220)
        Me.TextBox37.Name = "TextBox37"
        Me.TextBox37.ReadOnly = True
        Me.TextBox37.Size = New System.Drawing.Size(55, 20)
        Me.TextBox37.TabIndex = 37
        Me.TextBox37.Text = ""
        '
        'TextBox38
        '
        Me.TextBox38.BackColor = System.Drawing.Color.White
        Me.TextBox38.Location = New System.Drawing.Point(120, 220)
        Me.TextBox38.Name = "TextBox38"
        Me.TextBox38.ReadOnly = True
        Me.TextBox38.Size = New System.Drawing.Size(160, 20)
        Me.TextBox38.TabIndex = 38
        Me.TextBox38.Text = ""
        '
        'TextBox39
        '
        Me.TextBox39.BackColor = System.Drawing.Color.White
        Me.TextBox39.Location = New System.Drawing.Point(280, 220)
        Me.TextBox39.Name = "TextBox39"
        Me.TextBox39.ReadOnly = True
        Me.TextBox39.Size = New System.Drawing.Size(160, 20)
        Me.TextBox39.TabIndex = 39
        Me.TextBox39.Text = ""
        '
        'TextBox40
        '
        Me.TextBox40.BackColor = System.Drawing.Color.White
        Me.TextBox40.Location = New System.Drawing.Point(440, 220)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.ReadOnly = True
        Me.TextBox40.Size = New System.Drawing.Size(160, 20)
        Me.TextBox40.TabIndex = 40
        Me.TextBox40.Text = ""
        '
        'TextBox41
        '
        Me.TextBox41.BackColor = System.Drawing.Color.White
        Me.TextBox41.Location = New System.Drawing.Point(600, 220)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.ReadOnly = True
        Me.TextBox41.Size = New System.Drawing.Size(50, 20)
        Me.TextBox41.TabIndex = 41
        Me.TextBox41.Text = ""
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(650, 220)
        Me.TextBox42.MaxLength = 40
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(320, 20)
        Me.TextBox42.TabIndex = 42
        Me.TextBox42.Text = ""
        '
        'TextBox43
        '
        Me.TextBox43.BackColor = System.Drawing.Color.White
        Me.TextBox43.Location = New System.Drawing.Point(10, 240)
        Me.TextBox43.Name = "TextBox43"
        Me.TextBox43.ReadOnly = True
        Me.TextBox43.Size = New System.Drawing.Size(55, 20)
        Me.TextBox43.TabIndex = 43
        Me.TextBox43.Text = ""
        '
        'TextBox44
        '
        Me.TextBox44.BackColor = System.Drawing.Color.White
        Me.TextBox44.Location = New System.Drawing.Point(65, 240)
        Me.TextBox44.Name = "TextBox44"
        Me.TextBox44.ReadOnly = True
        Me.TextBox44.Size = New System.Drawing.Size(55, 20)
        Me.TextBox44.TabIndex = 44
        Me.TextBox44.Text = ""
        '
        'TextBox45
        '
        Me.TextBox45.BackColor = System.Drawing.Color.White
        Me.TextBox45.Location = New System.Drawing.Point(120, 240)
        Me.TextBox45.Name = "TextBox45"
        Me.TextBox45.ReadOnly = True
        Me.TextBox45.Size = New System.Drawing.Size(160, 20)
        Me.TextBox45.TabIndex = 45
        Me.TextBox45.Text = ""
        '
        'TextBox46
        '
        Me.TextBox46.BackColor = System.Drawing.Color.White
        Me.TextBox46.Location = New System.Drawing.Point(280, 240)
        Me.TextBox46.Name = "TextBox46"
        Me.TextBox46.ReadOnly = True
        Me.TextBox46.Size = New System.Drawing.Size(160, 20)
        Me.TextBox46.TabIndex = 46
        Me.TextBox46.Text = ""
        '
        'TextBox47
        '
        Me.TextBox47.BackColor = System.Drawing.Color.White
        Me.TextBox47.Location = New System.Drawing.Point(440, 240)
        Me.TextBox47.Name = "TextBox47"
        Me.TextBox47.ReadOnly = True
        Me.TextBox47.Size = New System.Drawing.Size(160, 20)
        Me.TextBox47.TabIndex = 47
        Me.TextBox47.Text = ""
        '
        'TextBox48
        '
        Me.TextBox48.BackColor = System.Drawing.Color.White
        Me.TextBox48.Location = New System.Drawing.Point(600, 240)
        Me.TextBox48.Name = "TextBox48"
        Me.TextBox48.ReadOnly = True
        Me.TextBox48.Size = New System.Drawing.Size(50, 20)
        Me.TextBox48.TabIndex = 48
        Me.TextBox48.Text = ""
        '
        'TextBox49
        '
        Me.TextBox49.Location = New System.Drawing.Point(650, 240)
        Me.TextBox49.MaxLength = 40
        Me.TextBox49.Name = "TextBox49"
        Me.TextBox49.Size = New System.Drawing.Size(320, 20)
        Me.TextBox49.TabIndex = 49
        Me.TextBox49.Text = ""
        '
        'TextBox50
        '
        Me.TextBox50.BackColor = System.Drawing.Color.White
        Me.TextBox50.Location = New System.Drawing.Point(10, 260)
        Me.TextBox50.Name = "TextBox50"
        Me.TextBox50.ReadOnly = True
        Me.TextBox50.Size = New System.Drawing.Size(55, 20)
        Me.TextBox50.TabIndex = 50
        Me.TextBox50.Text = ""
        '
        'TextBox51
        '
        Me.TextBox51.BackColor = System.Drawing.Color.White
        Me.TextBox51.Location = New System.Drawing.Point(65, 260)
        Me.TextBox51.Name = "TextBox51"
        Me.TextBox51.ReadOnly = True
        Me.TextBox51.Size = New System.Drawing.Size(55, 20)
        Me.TextBox51.TabIndex = 51
        Me.TextBox51.Text = ""
        '
        'TextBox52
        '
        Me.TextBox52.BackColor = System.Drawing.Color.White
        Me.TextBox52.Location = New System.Drawing.Point(120, 260)
        Me.TextBox52.Name = "TextBox52"
        Me.TextBox52.ReadOnly = True
        Me.TextBox52.Size = New System.Drawing.Size(160, 20)
        Me.TextBox52.TabIndex = 52
        Me.TextBox52.Text = ""
        '
        'TextBox53
        '
        Me.TextBox53.BackColor = System.Drawing.Color.White
        Me.TextBox53.Location = New System.Drawing.Point(280, 260)
        Me.TextBox53.Name = "TextBox53"
        Me.TextBox53.ReadOnly = True
        Me.TextBox53.Size = New System.Drawing.Size(160, 20)
        Me.TextBox53.TabIndex = 53
        Me.TextBox53.Text = ""
        '
        'TextBox54
        '
        Me.TextBox54.BackColor = System.Drawing.Color.White
        Me.TextBox54.Location = New System.Drawing.Point(440, 260)
        Me.TextBox54.Name = "TextBox54"
        Me.TextBox54.ReadOnly = True
        Me.TextBox54.Size = New System.Drawing.Size(160, 20)
        Me.TextBox54.TabIndex = 54
        Me.TextBox54.Text = ""
        '
        'TextBox55
        '
        Me.TextBox55.BackColor = System.Drawing.Color.White
        Me.TextBox55.Location = New System.Drawing.Point(600, 260)
        Me.TextBox55.Name = "TextBox55"
        Me.TextBox55.ReadOnly = True
        Me.TextBox55.Size = New System.Drawing.Size(50, 20)
        Me.TextBox55.TabIndex = 55
        Me.TextBox55.Text = ""
        '
        'TextBox56
        '
        Me.TextBox56.Location = New System.Drawing.Point(650, 260)
        Me.TextBox56.MaxLength = 40
        Me.TextBox56.Name = "TextBox56"
        Me.TextBox56.Size = New System.Drawing.Size(320, 20)
        Me.TextBox56.TabIndex = 56
        Me.TextBox56.Text = ""
        '
        'TextBox57
        '
        Me.TextBox57.BackColor = System.Drawing.Color.White
        Me.TextBox57.Location = New System.Drawing.Point(10, 280)
        Me.TextBox57.Name = "TextBox57"
        Me.TextBox57.ReadOnly = True
        Me.TextBox57.Size = New System.Drawing.Size(55, 20)
        Me.TextBox57.TabIndex = 57
        Me.TextBox57.Text = ""
        '
        'TextBox58
        '
        Me.TextBox58.BackColor = System.Drawing.Color.White
        Me.TextBox58.Location = New System.Drawing.Point(65, 280)
        Me.TextBox58.Name = "TextBox58"
        Me.TextBox58.ReadOnly = True
        Me.TextBox58.Size = New System.Drawing.Size(55, 20)
        Me.TextBox58.TabIndex = 58
        Me.TextBox58.Text = ""
        '
        'TextBox59
        '
        Me.TextBox59.BackColor = System.Drawing.Color.White
        Me.TextBox59.Location = New System.Drawing.Point(120, 280)
        Me.TextBox59.Name = "TextBox59"
        Me.TextBox59.ReadOnly = True
        Me.TextBox59.Size = New System.Drawing.Size(160, 20)
        Me.TextBox59.TabIndex = 59
        Me.TextBox59.Text = ""
        '
        'TextBox60
        '
        Me.TextBox60.BackColor = System.Drawing.Color.White
        Me.TextBox60.Location = New System.Drawing.Point(280, 280)
        Me.TextBox60.Name = "TextBox60"
        Me.TextBox60.ReadOnly = True
        Me.TextBox60.Size = New System.Drawing.Size(160, 20)
        Me.TextBox60.TabIndex = 60
        Me.TextBox60.Text = ""
        '
        'TextBox61
        '
        Me.TextBox61.BackColor = System.Drawing.Color.White
        Me.TextBox61.Location = New System.Drawing.Point(440, 280)
        Me.TextBox61.Name = "TextBox61"
        Me.TextBox61.ReadOnly = True
        Me.TextBox61.Size = New System.Drawing.Size(160, 20)
        Me.TextBox61.TabIndex = 61
        Me.TextBox61.Text = ""
        '
        'TextBox62
        '
        Me.TextBox62.BackColor = System.Drawing.Color.White
        Me.TextBox62.Location = New System.Drawing.Point(600, 280)
        Me.TextBox62.Name = "TextBox62"
        Me.TextBox62.ReadOnly = True
        Me.TextBox62.Size = New System.Drawing.Size(50, 20)
        Me.TextBox62.TabIndex = 62
        Me.TextBox62.Text = ""
        '
        'TextBox63
        '
        Me.TextBox63.Location = New System.Drawing.Point(650, 280)
        Me.TextBox63.MaxLength = 40
        Me.TextBox63.Name = "TextBox63"
        Me.TextBox63.Size = New System.Drawing.Size(320, 20)
        Me.TextBox63.TabIndex = 63
        Me.TextBox63.Text = ""
        '
        'TextBox64
        '
        Me.TextBox64.BackColor = System.Drawing.Color.White
        Me.TextBox64.Location = New System.Drawing.Point(10, 300)
        Me.TextBox64.Name = "TextBox64"
        Me.TextBox64.ReadOnly = True
        Me.TextBox64.Size = New System.Drawing.Size(55, 20)
        Me.TextBox64.TabIndex = 64
        Me.TextBox64.Text = ""
        '
        'TextBox65
        '
        Me.TextBox65.BackColor = System.Drawing.Color.White
        Me.TextBox65.Location = New System.Drawing.Point(65, 300)
        Me.TextBox65.Name = "TextBox65"
        Me.TextBox65.ReadOnly = True
        Me.TextBox65.Size = New System.Drawing.Size(55, 20)
        Me.TextBox65.TabIndex = 65
        Me.TextBox65.Text = ""
        '
        'TextBox66
        '
        Me.TextBox66.BackColor = System.Drawing.Color.White
        Me.TextBox66.Location = New System.Drawing.Point(120, 300)
        Me.TextBox66.Name = "TextBox66"
        Me.TextBox66.ReadOnly = True
        Me.TextBox66.Size = New System.Drawing.Size(160, 20)
        Me.TextBox66.TabIndex = 66
        Me.TextBox66.Text = ""
        '
        'TextBox67
        '
        Me.TextBox67.BackColor = System.Drawing.Color.White
        Me.TextBox67.Location = New System.Drawing.Point(280, 300)
        Me.TextBox67.Name = "TextBox67"
        Me.TextBox67.ReadOnly = True
        Me.TextBox67.Size = New System.Drawing.Size(160, 20)
        Me.TextBox67.TabIndex = 67
        Me.TextBox67.Text = ""
        '
        'TextBox68
        '
        Me.TextBox68.BackColor = System.Drawing.Color.White
        Me.TextBox68.Location = New System.Drawing.Point(440, 300)
        Me.TextBox68.Name = "TextBox68"
        Me.TextBox68.ReadOnly = True
        Me.TextBox68.Size = New System.Drawing.Size(160, 20)
        Me.TextBox68.TabIndex = 68
        Me.TextBox68.Text = ""
        '
        'TextBox69
        '
        Me.TextBox69.BackColor = System.Drawing.Color.White
        Me.TextBox69.Location = New System.Drawing.Point(600, 300)
        Me.TextBox69.Name = "TextBox69"
        Me.TextBox69.ReadOnly = True
        Me.TextBox69.Size = New System.Drawing.Size(50, 20)
        Me.TextBox69.TabIndex = 69
        Me.TextBox69.Text = ""
        '
        'TextBox70
        '
        Me.TextBox70.Location = New System.Drawing.Point(650, 300)
        Me.TextBox70.MaxLength = 40
        Me.TextBox70.Name = "TextBox70"
        Me.TextBox70.Size = New System.Drawing.Size(320, 20)
        Me.TextBox70.TabIndex = 70
        Me.TextBox70.Text = ""
        '
        'TextBox71
        '
        Me.TextBox71.BackColor = System.Drawing.Color.White
        Me.TextBox71.Location = New System.Drawing.Point(10, 320)
        Me.TextBox71.Name = "TextBox71"
        Me.TextBox71.ReadOnly = True
        Me.TextBox71.Size = New System.Drawing.Size(55, 20)
        Me.TextBox71.TabIndex = 71
        Me.TextBox71.Text = ""
        '
        'TextBox72
        '
        Me.TextBox72.BackColor = System.Drawing.Color.White
        Me.TextBox72.Location = New System.Drawing.Point(65, 320)
        Me.TextBox72.Name = "TextBox72"
        Me.TextBox72.ReadOnly = True
        Me.TextBox72.Size = New System.Drawing.Size(55, 20)
        Me.TextBox72.TabIndex = 72
        Me.TextBox72.Text = ""
        '
        'TextBox73
        '
        Me.TextBox73.BackColor = System.Drawing.Color.White
        Me.TextBox73.Location = New System.Drawing.Point(120, 320)
        Me.TextBox73.Name = "TextBox73"
        Me.TextBox73.ReadOnly = True
        Me.TextBox73.Size = New System.Drawing.Size(160, 20)
        Me.TextBox73.TabIndex = 73
        Me.TextBox73.Text = ""
        '
        'TextBox74
        '
        Me.TextBox74.BackColor = System.Drawing.Color.White
        Me.TextBox74.Location = New System.Drawing.Point(280, 320)
        Me.TextBox74.Name = "TextBox74"
        Me.TextBox74.ReadOnly = True
        Me.TextBox74.Size = New System.Drawing.Size(160, 20)
        Me.TextBox74.TabIndex = 74
        Me.TextBox74.Text = ""
        '
        'TextBox75
        '
        Me.TextBox75.BackColor = System.Drawing.Color.White
        Me.TextBox75.Location = New System.Drawing.Point(440, 320)
        Me.TextBox75.Name = "TextBox75"
        Me.TextBox75.ReadOnly = True
        Me.TextBox75.Size = New System.Drawing.Size(160, 20)
        Me.TextBox75.TabIndex = 75
        Me.TextBox75.Text = ""
        '
        'TextBox76
        '
        Me.TextBox76.BackColor = System.Drawing.Color.White
        Me.TextBox76.Location = New System.Drawing.Point(600, 320)
        Me.TextBox76.Name = "TextBox76"
        Me.TextBox76.ReadOnly = True
        Me.TextBox76.Size = New System.Drawing.Size(50, 20)
        Me.TextBox76.TabIndex = 76
        Me.TextBox76.Text = ""
        '
        'TextBox77
        '
        Me.TextBox77.Location = New System.Drawing.Point(650, 320)
        Me.TextBox77.MaxLength = 40
        Me.TextBox77.Name = "TextBox77"
        Me.TextBox77.Size = New System.Drawing.Size(320, 20)
        Me.TextBox77.TabIndex = 77
        Me.TextBox77.Text = ""
        '
        'TextBox78
        '
        Me.TextBox78.BackColor = System.Drawing.Color.White
        Me.TextBox78.Location = New System.Drawing.Point(10, 340)
        Me.TextBox78.Name = "TextBox78"
        Me.TextBox78.ReadOnly = True
        Me.TextBox78.Size = New System.Drawing.Size(55, 20)
        Me.TextBox78.TabIndex = 78
        Me.TextBox78.Text = ""
        '
        'TextBox79
        '
        Me.TextBox79.BackColor = System.Drawing.Color.White
        Me.TextBox79.Location = New System.Drawing.Point(65, 340)
        Me.TextBox79.Name = "TextBox79"
        Me.TextBox79.ReadOnly = True
        Me.TextBox79.Size = New System.Drawing.Size(55, 20)
        Me.TextBox79.TabIndex = 79
        Me.TextBox79.Text = ""
        '
        'TextBox80
        '
        Me.TextBox80.BackColor = System.Drawing.Color.White
        Me.TextBox80.Location = New System.Drawing.Point(120, 340)
        Me.TextBox80.Name = "TextBox80"
        Me.TextBox80.ReadOnly = True
        Me.TextBox80.Size = New System.Drawing.Size(160, 20)
        Me.TextBox80.TabIndex = 80
        Me.TextBox80.Text = ""
        '
        'TextBox81
        '
        Me.TextBox81.BackColor = System.Drawing.Color.White
        Me.TextBox81.Location = New System.Drawing.Point(280, 340)
        Me.TextBox81.Name = "TextBox81"
        Me.TextBox81.ReadOnly = True
        Me.TextBox81.Size = New System.Drawing.Size(160, 20)
        Me.TextBox81.TabIndex = 81
        Me.TextBox81.Text = ""
        '
        'TextBox82
        '
        Me.TextBox82.BackColor = System.Drawing.Color.White
        Me.TextBox82.Location = New System.Drawing.Point(440, 340)
        Me.TextBox82.Name = "TextBox82"
        Me.TextBox82.ReadOnly = True
        Me.TextBox82.Size = New System.Drawing.Size(160, 20)
        Me.TextBox82.TabIndex = 82
        Me.TextBox82.Text = ""
        '
        'TextBox83
        '
        Me.TextBox83.BackColor = System.Drawing.Color.White
        Me.TextBox83.Location = New System.Drawing.Point(600, 340)
        Me.TextBox83.Name = "TextBox83"
        Me.TextBox83.ReadOnly = True
        Me.TextBox83.Size = New System.Drawing.Size(50, 20)
        Me.TextBox83.TabIndex = 83
        Me.TextBox83.Text = ""
        '
        'TextBox84
        '
        Me.TextBox84.Location = New System.Drawing.Point(650, 340)
        Me.TextBox84.MaxLength = 40
        Me.TextBox84.Name = "TextBox84"
        Me.TextBox84.Size = New System.Drawing.Size(320, 20)
        Me.TextBox84.TabIndex = 84
        Me.TextBox84.Text = ""
        '
        'TextBox85
        '
        Me.TextBox85.BackColor = System.Drawing.Color.White
        Me.TextBox85.Location = New System.Drawing.Point(10, 360)
        Me.TextBox85.Name = "TextBox85"
        Me.TextBox85.ReadOnly = True
        Me.TextBox85.Size = New System.Drawing.Size(55, 20)
        Me.TextBox85.TabIndex = 85
        Me.TextBox85.Text = ""
        '
        'TextBox86
        '
        Me.TextBox86.BackColor = System.Drawing.Color.White
        Me.TextBox86.Location = New System.Drawing.Point(65, 360)
        Me.TextBox86.Name = "TextBox86"
        Me.TextBox86.ReadOnly = True
        Me.TextBox86.Size = New System.Drawing.Size(55, 20)
        Me.TextBox86.TabIndex = 86
        Me.TextBox86.Text = ""
        '
        'TextBox87
        '
        Me.TextBox87.BackColor = System.Drawing.Color.White
        Me.TextBox87.Location = New System.Drawing.Point(120, 360)
        Me.TextBox87.Name = "TextBox87"
        Me.TextBox87.ReadOnly = True
        Me.TextBox87.Size = New System.Drawing.Size(160, 20)
        Me.TextBox87.TabIndex = 87
        Me.TextBox87.Text = ""
        '
        'TextBox88
        '
        Me.TextBox88.BackColor = System.Drawing.Color.White
        Me.TextBox88.Location = New System.Drawing.Point(280, 360)
        Me.TextBox88.Name = "TextBox88"
        Me.TextBox88.ReadOnly = True
        Me.TextBox88.Size = New System.Drawing.Size(160, 20)
        Me.TextBox88.TabIndex = 88
        Me.TextBox88.Text = ""
        '
        'TextBox89
        '
        Me.TextBox89.BackColor = System.Drawing.Color.White
        Me.TextBox89.Location = New System.Drawing.Point(440, 360)
        Me.TextBox89.Name = "TextBox89"
        Me.TextBox89.ReadOnly = True
        Me.TextBox89.Size = New System.Drawing.Size(160, 20)
        Me.TextBox89.TabIndex = 89
        Me.TextBox89.Text = ""
        '
        'TextBox90
        '
        Me.TextBox90.BackColor = System.Drawing.Color.White
        Me.TextBox90.Location = New System.Drawing.Point(600, 360)
        Me.TextBox90.Name = "TextBox90"
        Me.TextBox90.ReadOnly = True
        Me.TextBox90.Size = New System.Drawing.Size(50, 20)
        Me.TextBox90.TabIndex = 90
        Me.TextBox90.Text = ""
        '
        'TextBox91
        '
        Me.TextBox91.Location = New System.Drawing.Point(650, 360)
        Me.TextBox91.MaxLength = 40
        Me.TextBox91.Name = "TextBox91"
        Me.TextBox91.Size = New System.Drawing.Size(320, 20)
        Me.TextBox91.TabIndex = 91
        Me.TextBox91.Text = ""
        '
        'TextBox92
        '
        Me.TextBox92.BackColor = System.Drawing.Color.White
        Me.TextBox92.Location = New System.Drawing.Point(10, 380)
        Me.TextBox92.Name = "TextBox92"
        Me.TextBox92.ReadOnly = True
        Me.TextBox92.Size = New System.Drawing.Size(55, 20)
        Me.TextBox92.TabIndex = 92
        Me.TextBox92.Text = ""
        '
        'TextBox93
        '
        Me.TextBox93.BackColor = System.Drawing.Color.White
        Me.TextBox93.Location = New System.Drawing.Point(65, 380)
        Me.TextBox93.Name = "TextBox93"
        Me.TextBox93.ReadOnly = True
        Me.TextBox93.Size = New System.Drawing.Size(55, 20)
        Me.TextBox93.TabIndex = 93
        Me.TextBox93.Text = ""
        '
        'TextBox94
        '
        Me.TextBox94.BackColor = System.Drawing.Color.White
        Me.TextBox94.Location = New System.Drawing.Point(120, 380)
        Me.TextBox94.Name = "TextBox94"
        Me.TextBox94.ReadOnly = True
        Me.TextBox94.Size = New System.Drawing.Size(160, 20)
        Me.TextBox94.TabIndex = 94
        Me.TextBox94.Text = ""
        '
        'TextBox95
        '
        Me.TextBox95.BackColor = System.Drawing.Color.White
        Me.TextBox95.Location = New System.Drawing.Point(280, 380)
        Me.TextBox95.Name = "TextBox95"
        Me.TextBox95.ReadOnly = True
        Me.TextBox95.Size = New System.Drawing.Size(160, 20)
        Me.TextBox95.TabIndex = 95
        Me.TextBox95.Text = ""
        '
        'TextBox96
        '
        Me.TextBox96.BackColor = System.Drawing.Color.White
        Me.TextBox96.Location = New System.Drawing.Point(440, 380)
        Me.TextBox96.Name = "TextBox96"
        Me.TextBox96.ReadOnly = True
        Me.TextBox96.Size = New System.Drawing.Size(160, 20)
        Me.TextBox96.TabIndex = 96
        Me.TextBox96.Text = ""
        '
        'TextBox97
        '
        Me.TextBox97.BackColor = System.Drawing.Color.White
        Me.TextBox97.Location = New System.Drawing.Point(600, 380)
        Me.TextBox97.Name = "TextBox97"
        Me.TextBox97.ReadOnly = True
        Me.TextBox97.Size = New System.Drawing.Size(50, 20)
        Me.TextBox97.TabIndex = 97
        Me.TextBox97.Text = ""
        '
        'TextBox98
        '
        Me.TextBox98.Location = New System.Drawing.Point(650, 380)
        Me.TextBox98.MaxLength = 40
        Me.TextBox98.Name = "TextBox98"
        Me.TextBox98.Size = New System.Drawing.Size(320, 20)
        Me.TextBox98.TabIndex = 98
        Me.TextBox98.Text = ""
        '
        'TextBox99
        '
        Me.TextBox99.BackColor = System.Drawing.Color.White
        Me.TextBox99.Location = New System.Drawing.Point(10, 400)
        Me.TextBox99.Name = "TextBox99"
        Me.TextBox99.ReadOnly = True
        Me.TextBox99.Size = New System.Drawing.Size(55, 20)
        Me.TextBox99.TabIndex = 99
        Me.TextBox99.Text = ""
        '
        'TextBox100
        '
        Me.TextBox100.BackColor = System.Drawing.Color.White
        Me.TextBox100.Location = New System.Drawing.Point(65, 400)
        Me.TextBox100.Name = "TextBox100"
        Me.TextBox100.ReadOnly = True
        Me.TextBox100.Size = New System.Drawing.Size(55, 20)
        Me.TextBox100.TabIndex = 100
        Me.TextBox100.Text = ""
        '
        'TextBox101
        '
        Me.TextBox101.BackColor = System.Drawing.Color.White
        Me.TextBox101.Location = New System.Drawing.Point(120, 400)
        Me.TextBox101.Name = "TextBox101"
        Me.TextBox101.ReadOnly = True
        Me.TextBox101.Size = New System.Drawing.Size(160, 20)
        Me.TextBox101.TabIndex = 101
        Me.TextBox101.Text = ""
        '
        'TextBox102
        '
        Me.TextBox102.BackColor = System.Drawing.Color.White
        Me.TextBox102.Location = New System.Drawing.Point(280, 400)
        Me.TextBox102.Name = "TextBox102"
        Me.TextBox102.ReadOnly = True
        Me.TextBox102.Size = New System.Drawing.Size(160, 20)
        Me.TextBox102.TabIndex = 102
        Me.TextBox102.Text = ""
        '
        'TextBox103
        '
        Me.TextBox103.BackColor = System.Drawing.Color.White
        Me.TextBox103.Location = New System.Drawing.Point(440, 400)
        Me.TextBox103.Name = "TextBox103"
        Me.TextBox103.ReadOnly = True
        Me.TextBox103.Size = New System.Drawing.Size(160, 20)
        Me.TextBox103.TabIndex = 103
        Me.TextBox103.Text = ""
        '
        'TextBox104
        '
        Me.TextBox104.BackColor = System.Drawing.Color.White
        Me.TextBox104.Location = New System.Drawing.Point(600, 400)
        Me.TextBox104.Name = "TextBox104"
        Me.TextBox104.ReadOnly = True
        Me.TextBox104.Size = New System.Drawing.Size(50, 20)
        Me.TextBox104.TabIndex = 104
        Me.TextBox104.Text = ""
        '
        'TextBox105
        '
        Me.TextBox105.Location = New System.Drawing.Point(650, 400)
        Me.TextBox105.MaxLength = 40
        Me.TextBox105.Name = "TextBox105"
        Me.TextBox105.Size = New System.Drawing.Size(320, 20)
        Me.TextBox105.TabIndex = 105
        Me.TextBox105.Text = ""
        '
        'TextBox106
        '
        Me.TextBox106.BackColor = System.Drawing.Color.White
        Me.TextBox106.Location = New System.Drawing.Point(10, 420)
        Me.TextBox106.Name = "TextBox106"
        Me.TextBox106.ReadOnly = True
        Me.TextBox106.Size = New System.Drawing.Size(55, 20)
        Me.TextBox106.TabIndex = 106
        Me.TextBox106.Text = ""
        '
        'TextBox107
        '
        Me.TextBox107.BackColor = System.Drawing.Color.White
        Me.TextBox107.Location = New System.Drawing.Point(65, 420)
        Me.TextBox107.Name = "TextBox107"
        Me.TextBox107.ReadOnly = True
        Me.TextBox107.Size = New System.Drawing.Size(55, 20)
        Me.TextBox107.TabIndex = 107
        Me.TextBox107.Text = ""
        '
        'TextBox108
        '
        Me.TextBox108.BackColor = System.Drawing.Color.White
        Me.TextBox108.Location = New System.Drawing.Point(120, 420)
        Me.TextBox108.Name = "TextBox108"
        Me.TextBox108.ReadOnly = True
        Me.TextBox108.Size = New System.Drawing.Size(160, 20)
        Me.TextBox108.TabIndex = 108
        Me.TextBox108.Text = ""
        '
        'TextBox109
        '
        Me.TextBox109.BackColor = System.Drawing.Color.White
        Me.TextBox109.Location = New System.Drawing.Point(280, 420)
        Me.TextBox109.Name = "TextBox109"
        Me.TextBox109.ReadOnly = True
        Me.TextBox109.Size = New System.Drawing.Size(160, 20)
        Me.TextBox109.TabIndex = 109
        Me.TextBox109.Text = ""
        '
        'TextBox110
        '
        Me.TextBox110.BackColor = System.Drawing.Color.White
        Me.TextBox110.Location = New System.Drawing.Point(440, 420)
        Me.TextBox110.Name = "TextBox110"
        Me.TextBox110.ReadOnly = True
        Me.TextBox110.Size = New System.Drawing.Size(160, 20)
        Me.TextBox110.TabIndex = 110
        Me.TextBox110.Text = ""
        '
        'TextBox111
        '
        Me.TextBox111.BackColor = System.Drawing.Color.White
        Me.TextBox111.Location = New System.Drawing.Point(600, 420)
        Me.TextBox111.Name = "TextBox111"
        Me.TextBox111.ReadOnly = True
        Me.TextBox111.Size = New System.Drawing.Size(50, 20)
        Me.TextBox111.TabIndex = 111
        Me.TextBox111.Text = ""
        '
        'TextBox112
        '
        Me.TextBox112.Location = New System.Drawing.Point(650, 420)
        Me.TextBox112.MaxLength = 40
        Me.TextBox112.Name = "TextBox112"
        Me.TextBox112.Size = New System.Drawing.Size(320, 20)
        Me.TextBox112.TabIndex = 112
        Me.TextBox112.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ListView1)
        Me.TabPage2.Controls.Add(Me.Lab_week)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(541, 345)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "一覧表示"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Location = New System.Drawing.Point(10, 35)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(521, 300)
        Me.ListView1.TabIndex = 0
        '
        'Lab_week
        '
        Me.Lab_week.Location = New System.Drawing.Point(10, 10)
        Me.Lab_week.Name = "Lab_week"
        Me.Lab_week.Size = New System.Drawing.Size(190, 18)
        Me.Lab_week.TabIndex = 0
        Me.Lab_week.Text = ""
        Me.Lab_week.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 410)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(792, 22)
        Me.StatusBar1.TabIndex = 3
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.Document = Me.PrintDocument1
        '
        'Nipou_F_p3
        '
        Me.ClientSize = New System.Drawing.Size(792, 432)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Menu = Me.MainMenu1
        Me.Name = "Nipou_F_p3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
