Partial Class f_task_set
    Inherits System.Windows.Forms.Form

    Friend WithEvents txt_KoCode As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtmago_name As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtmago_code As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmbmago_oya As System.Windows.Forms.ComboBox
    Friend WithEvents cmbmago_ko As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Listv_oya As System.Windows.Forms.ListView
    Friend WithEvents Treev_ko As System.Windows.Forms.TreeView
    Friend WithEvents Listv_ko As System.Windows.Forms.ListView
    Friend WithEvents Treev_mago As System.Windows.Forms.TreeView
    Friend WithEvents Listv_mago As System.Windows.Forms.ListView
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ChkLB_ko As System.Windows.Forms.CheckedListBox
    Friend WithEvents ChkLB_mago As System.Windows.Forms.CheckedListBox
    Friend WithEvents Treev_v4 As System.Windows.Forms.TreeView
    Friend WithEvents btn_add As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
