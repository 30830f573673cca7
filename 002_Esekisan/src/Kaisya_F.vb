''' <summary>
''' Edits company details held in the "Company" section of an INI store, one text box per key, and
''' writes them back on close if the user agrees. Load and save both point the shared
''' sekisan.IniFileName at OfficeiniFilename for their INI calls and then reset it to
''' DefiniFileName. ChgFlg connects the two: every text box edit sets it, and it alone decides
''' whether closing asks to save.
''' </summary>
Public Class Kaisya_F
    Dim ChgFlg As Boolean

    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox14.TextChanged, TextBox10.TextChanged, TextBox9.TextChanged, TextBox8.TextChanged, TextBox7.TextChanged, TextBox6.TextChanged, TextBox5.TextChanged, TextBox4.TextChanged, TextBox3.TextChanged, TextBox2.TextChanged, TextBox1.TextChanged
        ' Assigning Text during Load also raises this handler, so Load must clear the flag after
        ' filling the boxes.
        ChgFlg = True
    End Sub

    Private Sub Kaisya_F_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Switched only around the reads and set back to DefiniFileName afterwards, so other INI
        ' users keep their usual file.
        sekisan.IniFileName = sekisan.OfficeiniFilename

        TextBox1.Text = INI.ReadINI("Company", "Co_name", "")
        TextBox2.Text = INI.ReadINI("Company", "Co_Titol", "")
        TextBox3.Text = INI.ReadINI("Company", "Co_PreName", "")
        TextBox4.Text = INI.ReadINI("Company", "Co_Address1", "")
        TextBox5.Text = INI.ReadINI("Company", "Co_Address2", "")
        TextBox6.Text = INI.ReadINI("Company", "Co_Address3", "")
        TextBox7.Text = INI.ReadINI("Company", "Co_Tel", "")
        TextBox8.Text = INI.ReadINI("Company", "Co_Fax", "")
        TextBox9.Text = INI.ReadINI("Company", "Co_Url", "")
        TextBox10.Text = INI.ReadINI("Company", "Co_Mail", "")
        TextBox14.Text = INI.ReadINI("Company", "Co_Yuubin", "")

        sekisan.IniFileName = sekisan.DefiniFileName

        ' Cleared last, after the loaded values have set the flag, so opening and closing without
        ' edits asks nothing.
        ChgFlg = False
    End Sub


    Private Sub Kaisya_F_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Choosing No closes without writing, and the edits are lost.
        If ChgFlg = True Then
            Dim dlg As System.Windows.Forms.DialogResult = MessageBox.Show("会社情報の変更内容を保存しますか？", "設定情報の保存", _
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                                      MessageBoxDefaultButton.Button1)

            '「はい」が選択されたとき
            If dlg = DialogResult.Yes Then
                sekisan.IniFileName = sekisan.OfficeiniFilename
                Call INI.WriteINI("Company", "Co_name", TextBox1.Text)
                Call INI.WriteINI("Company", "Co_Titol", TextBox2.Text)
                Call INI.WriteINI("Company", "Co_PreName", TextBox3.Text)
                Call INI.WriteINI("Company", "Co_Address1", TextBox4.Text)
                Call INI.WriteINI("Company", "Co_Address2", TextBox5.Text)
                Call INI.WriteINI("Company", "Co_Address3", TextBox6.Text)
                Call INI.WriteINI("Company", "Co_Tel", TextBox7.Text)
                Call INI.WriteINI("Company", "Co_Fax", TextBox8.Text)
                Call INI.WriteINI("Company", "Co_Url", TextBox9.Text)
                Call INI.WriteINI("Company", "Co_Mail", TextBox10.Text)
                Call INI.WriteINI("Company", "Co_Yuubin", TextBox14.Text)
                sekisan.IniFileName = sekisan.DefiniFileName
            End If
        End If
        ' Set whether or not anything was saved, so callers cannot tell from it if changes were
        ' kept.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Close goes through FormClosing, so the save prompt also runs from this button.
        Me.Close()
    End Sub

End Class
