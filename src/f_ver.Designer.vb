<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_ver
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lbl_name As System.Windows.Forms.Label
    Friend WithEvents lbl_ver As System.Windows.Forms.Label
    Friend WithEvents lbl_copy As System.Windows.Forms.Label
    Friend WithEvents btn_ok As System.Windows.Forms.Button

    'System.Windows.Forms.Form デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはシステム'Window フォームデザイナで必要です。
    'システム'Window フォームデザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_name = New System.Windows.Forms.Label
        Me.lbl_ver = New System.Windows.Forms.Label
        Me.lbl_copy = New System.Windows.Forms.Label
        Me.btn_ok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lbl_name
        '
        Me.lbl_name.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_name.Location = New System.Drawing.Point(20, 15)
        Me.lbl_name.Name = "lbl_name"
        Me.lbl_name.Size = New System.Drawing.Size(260, 25)
        Me.lbl_name.TabIndex = 0
        Me.lbl_name.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ver
        '
        Me.lbl_ver.Location = New System.Drawing.Point(20, 45)
        Me.lbl_ver.Name = "lbl_ver"
        Me.lbl_ver.Size = New System.Drawing.Size(260, 20)
        Me.lbl_ver.TabIndex = 1
        Me.lbl_ver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_copy
        '
        Me.lbl_copy.Location = New System.Drawing.Point(20, 70)
        Me.lbl_copy.Name = "lbl_copy"
        Me.lbl_copy.Size = New System.Drawing.Size(260, 20)
        Me.lbl_copy.TabIndex = 2
        Me.lbl_copy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(215, 100)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(65, 25)
        Me.btn_ok.TabIndex = 3
        Me.btn_ok.Text = "OK"
        '
        'f_ver
        '
        Me.AcceptButton = Me.btn_ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(300, 135)
        Me.Controls.Add(Me.lbl_name)
        Me.Controls.Add(Me.lbl_ver)
        Me.Controls.Add(Me.lbl_copy)
        Me.Controls.Add(Me.btn_ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "f_ver"
        Me.ResumeLayout(False)

    End Sub
End Class
