<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_Private_p1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmb_staff As System.Windows.Forms.ComboBox
    Friend WithEvents num_year As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents num_month As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btn_total As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView

    'System.Windows.Forms.Form デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはシステム'Window フォームデザイナで必要です。
    'システム'Window フォームデザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmb_staff = New System.Windows.Forms.ComboBox
        Me.num_year = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.num_month = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.btn_total = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        CType(Me.num_year, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.num_month, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "スタッフ"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_staff
        '
        Me.cmb_staff.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_staff.Location = New System.Drawing.Point(80, 10)
        Me.cmb_staff.Name = "cmb_staff"
        Me.cmb_staff.Size = New System.Drawing.Size(150, 20)
        Me.cmb_staff.TabIndex = 1
        '
        'num_year
        '
        Me.num_year.Location = New System.Drawing.Point(80, 40)
        Me.num_year.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.num_year.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.num_year.Name = "num_year"
        Me.num_year.Size = New System.Drawing.Size(60, 19)
        Me.num_year.TabIndex = 2
        Me.num_year.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(145, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "年"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'num_month
        '
        Me.num_month.Location = New System.Drawing.Point(170, 40)
        Me.num_month.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.num_month.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.num_month.Name = "num_month"
        Me.num_month.Size = New System.Drawing.Size(40, 19)
        Me.num_month.TabIndex = 4
        Me.num_month.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(215, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "月"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_total
        '
        Me.btn_total.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_total.Location = New System.Drawing.Point(285, 37)
        Me.btn_total.Name = "btn_total"
        Me.btn_total.Size = New System.Drawing.Size(65, 25)
        Me.btn_total.TabIndex = 6
        Me.btn_total.Text = "集計"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(10, 70)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(340, 250)
        Me.ListView1.TabIndex = 7
        '
        'f_Private_p1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(360, 330)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmb_staff)
        Me.Controls.Add(Me.num_year)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.num_month)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btn_total)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "f_Private_p1"
        CType(Me.num_year, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.num_month, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
