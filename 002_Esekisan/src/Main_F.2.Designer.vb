Partial Class Main_F
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents Label5 As Label
    Friend WithEvents Timer2 As Timer
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents アップデートをチェックToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ゲームをするToolStripMenuItem As ToolStripMenuItem
    Protected WithEvents Panel1 As Panel
    Protected WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Timer3 As Timer
    Friend WithEvents Label6 As Label
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
End Class
