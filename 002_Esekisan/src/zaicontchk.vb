''' <summary>
''' The warning Utiwake_F.ZaicontChk shows for a doubtful line when 完了 is pressed. Label1 holds the
''' message. OK means the user fixes the line (the caller selects it and does not close). Cancel
''' means go on; then CheckBox1 ticked stops the checks for the rest of the breakdown's session.
''' </summary>
Public Class zaicontchk

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
