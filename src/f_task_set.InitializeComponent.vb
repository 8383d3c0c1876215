Option Strict On
Option Explicit On 

Imports System.data.OleDb

Partial Public Class f_task_set
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As Resources.ResourceManager = New Resources.ResourceManager(GetType(f_task_set))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnPrev = New System.Windows.Forms.Button
        Me.lblPosition = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnLast = New System.Windows.Forms.Button
        Me.btnFirst = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btn_add = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtsday = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.btn_color = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.Listv_oya = New System.Windows.Forms.ListView
        Me.txtTaskName = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.ChkLB_ko = New System.Windows.Forms.CheckedListBox
        Me.Treev_ko = New System.Windows.Forms.TreeView
        Me.Listv_ko = New System.Windows.Forms.ListView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmb_Ko_oya = New System.Windows.Forms.ComboBox
        Me.txt_Koname = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txt_KoCode = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.ChkLB_mago = New System.Windows.Forms.CheckedListBox
        Me.Treev_mago = New System.Windows.Forms.TreeView
        Me.Listv_mago = New System.Windows.Forms.ListView
        Me.txtmago_name = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtmago_code = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cmbmago_oya = New System.Windows.Forms.ComboBox
        Me.cmbmago_ko = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Treev_v4 = New System.Windows.Forms.TreeView
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.Controls.Add(Me.btnPrev)
        Me.Panel1.Controls.Add(Me.lblPosition)
        Me.Panel1.Controls.Add(Me.btnNext)
        Me.Panel1.Controls.Add(Me.btnLast)
        Me.Panel1.Controls.Add(Me.btnFirst)
        Me.Panel1.Controls.Add(Me.btnUpdate)
        Me.Panel1.Controls.Add(Me.btn_add)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(852, 40)
        Me.Panel1.TabIndex = 0
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(140, 5)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(48, 25)
        Me.btnPrev.TabIndex = 136
        Me.btnPrev.Text = "<"
        '
        'lblPosition
        '
        Me.lblPosition.BackColor = System.Drawing.SystemColors.Window
        Me.lblPosition.Location = New System.Drawing.Point(190, 5)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.Size = New System.Drawing.Size(48, 25)
        Me.lblPosition.TabIndex = 139
        Me.lblPosition.Text = "--"
        Me.lblPosition.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(235, 5)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(48, 25)
        Me.btnNext.TabIndex = 137
        Me.btnNext.Text = ">"
        '
        'btnLast
        '
        Me.btnLast.Location = New System.Drawing.Point(285, 5)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(48, 25)
        Me.btnLast.TabIndex = 138
        Me.btnLast.Text = ">>"
        '
        'btnFirst
        '
        Me.btnFirst.Location = New System.Drawing.Point(90, 5)
        Me.btnFirst.Name = "btnFirst"
        Me.btnFirst.Size = New System.Drawing.Size(48, 25)
        Me.btnFirst.TabIndex = 135
        Me.btnFirst.Text = "<<"
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUpdate.Location = New System.Drawing.Point(430, 5)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(64, 25)
        Me.btnUpdate.TabIndex = 134
        Me.btnUpdate.Text = "登録"
        '
        'btn_add
        '
        Me.btn_add.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btn_add.Location = New System.Drawing.Point(350, 5)
        Me.btn_add.Name = "btn_add"
        Me.btn_add.Size = New System.Drawing.Size(64, 25)
        Me.btn_add.TabIndex = 140
        Me.btn_add.Text = "追加"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnNew.Location = New System.Drawing.Point(15, 5)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(64, 25)
        Me.btnNew.TabIndex = 133
        Me.btnNew.Text = "新規追加"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.DockPadding.All = 8
        Me.Panel2.Location = New System.Drawing.Point(0, 40)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(852, 293)
        Me.Panel2.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(836, 277)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Listv_oya)
        Me.TabPage1.Controls.Add(Me.txtTaskName)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(828, 252)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "大項目設定"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(LT_VW_X, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 20)
        Me.Label3.TabIndex = 156
        Me.Label3.Text = "大項目名設定確認リスト"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Location = New System.Drawing.Point(195, 10)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(110, 40)
        Me.GroupBox4.TabIndex = 155
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "項目名非表示"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(10, 15)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(65, 20)
        Me.CheckBox1.TabIndex = 141
        Me.CheckBox1.TabStop = False
        Me.CheckBox1.Text = "非表示"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 95)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(300, 150)
        Me.GroupBox1.TabIndex = 144
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "詳細設定"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.txtsday)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 25)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(140, 55)
        Me.GroupBox6.TabIndex = 144
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "登録日設定"
        '
        'txtsday
        '
        Me.txtsday.Location = New System.Drawing.Point(10, 15)
        Me.txtsday.Name = "txtsday"
        Me.txtsday.Size = New System.Drawing.Size(105, 19)
        Me.txtsday.TabIndex = 136
        Me.txtsday.Text = ""
        Me.txtsday.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(15, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 10)
        Me.Label9.TabIndex = 142
        Me.Label9.Text = "例　2007/09/01"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btn_color)
        Me.GroupBox7.Controls.Add(Me.Label7)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Location = New System.Drawing.Point(10, 85)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(225, 55)
        Me.GroupBox7.TabIndex = 144
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "色設定"
        '
        'btn_color
        '
        Me.btn_color.Location = New System.Drawing.Point(10, 20)
        Me.btn_color.Name = "btn_color"
        Me.btn_color.Size = New System.Drawing.Size(90, 25)
        Me.btn_color.TabIndex = 88
        Me.btn_color.Text = "色選択"
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(125, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 15)
        Me.Label7.TabIndex = 95
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(120, 15)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 13)
        Me.Label8.TabIndex = 101
        Me.Label8.Text = "選択色サンプル"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckBox3)
        Me.GroupBox5.Location = New System.Drawing.Point(155, 25)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(115, 40)
        Me.GroupBox5.TabIndex = 155
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "中項目と連結設定"
        '
        'CheckBox3
        '
        Me.CheckBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox3.Location = New System.Drawing.Point(10, 15)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(50, 20)
        Me.CheckBox3.TabIndex = 154
        Me.CheckBox3.Text = "連結"
        '
        'Listv_oya
        '
        Me.Listv_oya.GridLines = True
        Me.Listv_oya.Location = New System.Drawing.Point(LT_VW_X, LT_VW_Y)
        Me.Listv_oya.Name = "Listv_oya"
        Me.Listv_oya.Size = New System.Drawing.Size(LT_VW_W, LT_VW_H)
        Me.Listv_oya.TabIndex = 143
        Me.Listv_oya.TabStop = False
        Me.Listv_oya.View = System.Windows.Forms.View.SmallIcon
        '
        'txtTaskName
        '
        Me.txtTaskName.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtTaskName.Location = New System.Drawing.Point(55, 55)
        Me.txtTaskName.MaxLength = 20
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.Size = New System.Drawing.Size(220, 19)
        Me.txtTaskName.TabIndex = 135
        Me.txtTaskName.Text = ""
        '
        'TextBox1
        '
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TextBox1.Location = New System.Drawing.Point(55, 20)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(104, 19)
        Me.TextBox1.TabIndex = 140
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 17)
        Me.Label2.TabIndex = 138
        Me.Label2.Text = "項目名"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 16)
        Me.Label1.TabIndex = 137
        Me.Label1.Text = "コード"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.ChkLB_ko)
        Me.TabPage2.Controls.Add(Me.Treev_ko)
        Me.TabPage2.Controls.Add(Me.Listv_ko)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.txt_Koname)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txt_KoCode)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(828, 252)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "中項目設定"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(LT_VW_X, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 20)
        Me.Label4.TabIndex = 173
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Location = New System.Drawing.Point(5, 170)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(335, 75)
        Me.GroupBox8.TabIndex = 172
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "詳細設定"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.CheckBox4)
        Me.GroupBox9.Location = New System.Drawing.Point(15, 20)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(165, 45)
        Me.GroupBox9.TabIndex = 173
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "小項目と連結するかの設定"
        '
        'CheckBox4
        '
        Me.CheckBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(10, 20)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(50, 20)
        Me.CheckBox4.TabIndex = 150
        Me.CheckBox4.Text = "連結"
        '
        'ChkLB_ko
        '
        Me.ChkLB_ko.Enabled = False
        Me.ChkLB_ko.Location = New System.Drawing.Point(420, 165)
        Me.ChkLB_ko.Name = "ChkLB_ko"
        Me.ChkLB_ko.Size = New System.Drawing.Size(365, 46)
        Me.ChkLB_ko.TabIndex = 152
        Me.ChkLB_ko.Visible = False
        '
        'Treev_ko
        '
        Me.Treev_ko.Enabled = False
        Me.Treev_ko.ImageIndex = -1
        Me.Treev_ko.Location = New System.Drawing.Point(420, 95)
        Me.Treev_ko.Name = "Treev_ko"
        Me.Treev_ko.SelectedImageIndex = -1
        Me.Treev_ko.Size = New System.Drawing.Size(360, 50)
        Me.Treev_ko.TabIndex = 151
        Me.Treev_ko.Visible = False
        '
        'Listv_ko
        '
        Me.Listv_ko.Enabled = False
        Me.Listv_ko.Location = New System.Drawing.Point(420, 40)
        Me.Listv_ko.Name = "Listv_ko"
        Me.Listv_ko.Size = New System.Drawing.Size(360, 45)
        Me.Listv_ko.TabIndex = 151
        Me.Listv_ko.TabStop = False
        Me.Listv_ko.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.cmb_Ko_oya)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(5, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(330, 70)
        Me.GroupBox2.TabIndex = 149
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "連結する項目を選択"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(290, 17)
        Me.Label10.TabIndex = 132
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_Ko_oya
        '
        Me.cmb_Ko_oya.Location = New System.Drawing.Point(10, 40)
        Me.cmb_Ko_oya.Name = "cmb_Ko_oya"
        Me.cmb_Ko_oya.Size = New System.Drawing.Size(300, 20)
        Me.cmb_Ko_oya.TabIndex = 136
        '
        'txt_Koname
        '
        Me.txt_Koname.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txt_Koname.Location = New System.Drawing.Point(55, 130)
        Me.txt_Koname.MaxLength = 20
        Me.txt_Koname.Name = "txt_Koname"
        Me.txt_Koname.Size = New System.Drawing.Size(220, 19)
        Me.txt_Koname.TabIndex = 146
        Me.txt_Koname.Text = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(5, 130)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 17)
        Me.Label13.TabIndex = 147
        Me.Label13.Text = "項目名"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_KoCode
        '
        Me.txt_KoCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txt_KoCode.Location = New System.Drawing.Point(55, 100)
        Me.txt_KoCode.Name = "txt_KoCode"
        Me.txt_KoCode.ReadOnly = True
        Me.txt_KoCode.Size = New System.Drawing.Size(104, 19)
        Me.txt_KoCode.TabIndex = 145
        Me.txt_KoCode.TabStop = False
        Me.txt_KoCode.Text = ""
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(5, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 16)
        Me.Label12.TabIndex = 144
        Me.Label12.Text = "コード"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.ChkLB_mago)
        Me.TabPage3.Controls.Add(Me.Treev_mago)
        Me.TabPage3.Controls.Add(Me.Listv_mago)
        Me.TabPage3.Controls.Add(Me.txtmago_name)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.txtmago_code)
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(828, 252)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "小項目設定"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(LT_VW_X, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(340, 20)
        Me.Label5.TabIndex = 174
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChkLB_mago
        '
        Me.ChkLB_mago.Enabled = False
        Me.ChkLB_mago.Location = New System.Drawing.Point(415, 175)
        Me.ChkLB_mago.Name = "ChkLB_mago"
        Me.ChkLB_mago.Size = New System.Drawing.Size(360, 46)
        Me.ChkLB_mago.TabIndex = 169
        Me.ChkLB_mago.Visible = False
        '
        'Treev_mago
        '
        Me.Treev_mago.Enabled = False
        Me.Treev_mago.ImageIndex = -1
        Me.Treev_mago.Location = New System.Drawing.Point(415, 100)
        Me.Treev_mago.Name = "Treev_mago"
        Me.Treev_mago.SelectedImageIndex = -1
        Me.Treev_mago.Size = New System.Drawing.Size(360, 50)
        Me.Treev_mago.TabIndex = 168
        Me.Treev_mago.Visible = False
        '
        'Listv_mago
        '
        Me.Listv_mago.Enabled = False
        Me.Listv_mago.Location = New System.Drawing.Point(415, 40)
        Me.Listv_mago.Name = "Listv_mago"
        Me.Listv_mago.Size = New System.Drawing.Size(360, 50)
        Me.Listv_mago.TabIndex = 167
        Me.Listv_mago.TabStop = False
        Me.Listv_mago.Visible = False
        '
        'txtmago_name
        '
        Me.txtmago_name.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.txtmago_name.Location = New System.Drawing.Point(60, 200)
        Me.txtmago_name.MaxLength = 20
        Me.txtmago_name.Name = "txtmago_name"
        Me.txtmago_name.Size = New System.Drawing.Size(220, 19)
        Me.txtmago_name.TabIndex = 165
        Me.txtmago_name.Text = ""
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(5, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 17)
        Me.Label18.TabIndex = 166
        Me.Label18.Text = "項目名"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtmago_code
        '
        Me.txtmago_code.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtmago_code.Location = New System.Drawing.Point(60, 170)
        Me.txtmago_code.Name = "txtmago_code"
        Me.txtmago_code.ReadOnly = True
        Me.txtmago_code.Size = New System.Drawing.Size(104, 19)
        Me.txtmago_code.TabIndex = 164
        Me.txtmago_code.TabStop = False
        Me.txtmago_code.Text = ""
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(5, 170)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 16)
        Me.Label19.TabIndex = 163
        Me.Label19.Text = "コード"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.cmbmago_oya)
        Me.GroupBox3.Controls.Add(Me.cmbmago_ko)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(343, 140)
        Me.GroupBox3.TabIndex = 162
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "連結する項目を選択"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(10, 35)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 17)
        Me.Label14.TabIndex = 132
        Me.Label14.Text = "大項目選択"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbmago_oya
        '
        Me.cmbmago_oya.Location = New System.Drawing.Point(10, 55)
        Me.cmbmago_oya.Name = "cmbmago_oya"
        Me.cmbmago_oya.Size = New System.Drawing.Size(315, 20)
        Me.cmbmago_oya.TabIndex = 136
        '
        'cmbmago_ko
        '
        Me.cmbmago_ko.Enabled = False
        Me.cmbmago_ko.Location = New System.Drawing.Point(10, 105)
        Me.cmbmago_ko.Name = "cmbmago_ko"
        Me.cmbmago_ko.Size = New System.Drawing.Size(315, 20)
        Me.cmbmago_ko.TabIndex = 136
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(10, 85)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 17)
        Me.Label16.TabIndex = 132
        Me.Label16.Text = "中項目選択"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(325, 17)
        Me.Label6.TabIndex = 132
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Treev_v4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(828, 252)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "項目構成確認"
        '
        'Treev_v4
        '
        Me.Treev_v4.ImageIndex = -1
        Me.Treev_v4.Location = New System.Drawing.Point(35, 15)
        Me.Treev_v4.Name = "Treev_v4"
        Me.Treev_v4.SelectedImageIndex = -1
        Me.Treev_v4.Size = New System.Drawing.Size(575, 225)
        Me.Treev_v4.TabIndex = 1
        '
        'f_task_set
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(852, 333)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "f_task_set"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
