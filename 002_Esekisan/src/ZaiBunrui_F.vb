''' <summary>
''' 付属品雑材他計算設定. Utiwake_F binds DataGridView1 to its 分類マスタ rows below 'C' before
''' ShowDialog; on OK it writes the table back, on Cancel it rejects the changes. The grid's
''' columns are the settings read elsewhere: 数量Chk/単価Chk and their rates by Utiwake_F
''' (GetSuuKake, GetTanKake), AutoCalcChk1-3/AutoCalcSuu1-3 by AutoCalcZai.
''' </summary>
Public Class ZaiBunrui_F

    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Text that is not a number cannot be stored in a rate column; the cell stays in edit.
        MsgBox("掛率には数値を入力してください")
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not DataGridView1.EndEdit() Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DataGridView1.CancelEdit()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
