<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_Year_Gtotal_p1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents num_year As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btn_total As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView

    'System.Windows.Forms.Form デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはシステム'Window フォームデザイナで必要です。
    'システム'Window フォームデザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.num_year = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.btn_total = New System.Windows.Forms.Button
        Me.ListView1 = New System.Windows.Forms.ListView
        CType(Me.num_year, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'num_year
        '
        Me.num_year.Location = New System.Drawing.Point(80, 10)
        Me.num_year.Maximum = New Decimal(New Integer() {2100, 0, 0, 0})
        Me.num_year.Minimum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.num_year.Name = "num_year"
        Me.num_year.Size = New System.Drawing.Size(60, 19)
        Me.num_year.TabIndex = 0
        Me.num_year.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(145, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "年"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_total
        '
        Me.btn_total.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_total.Location = New System.Drawing.Point(285, 7)
        Me.btn_total.Name = "btn_total"
        Me.btn_total.Size = New System.Drawing.Size(65, 25)
        Me.btn_total.TabIndex = 2
        Me.btn_total.Text = "集計"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(10, 40)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(340, 250)
        Me.ListView1.TabIndex = 3
        '
        'f_Year_Gtotal_p1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(360, 300)
        Me.Controls.Add(Me.num_year)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btn_total)
        Me.Controls.Add(Me.ListView1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "f_Year_Gtotal_p1"
        CType(Me.num_year, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
