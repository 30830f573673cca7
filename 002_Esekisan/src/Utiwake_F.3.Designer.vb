Partial Class Utiwake_F
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip1 As StatusStrip
    Protected WithEvents DataGridView1 As DataGridView
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Button2 As Button
    Protected WithEvents DataGridView2 As DataGridView
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents CheckBox23 As CheckBox
    Friend WithEvents CheckBox22 As CheckBox
    Friend WithEvents CheckBox21 As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents ChkBox1 As CheckBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripButton
    Friend WithEvents Panel4 As Panel
    Friend WithEvents ZaiInCB11 As ComboBox
    Friend WithEvents ZaiInCb18 As ComboBox
    Friend WithEvents ZaiInTxt17 As TextBox
    Friend WithEvents ZaiInTxt16 As TextBox
    Friend WithEvents ZaiInCb15 As ComboBox
    Friend WithEvents ZaiInTxt14 As TextBox
    Friend WithEvents Button6 As Button
    Friend WithEvents Label3 As Label
End Class
