''' <summary>
''' Dialog for the header of the selected estimate. Main_F.Button2_Click binds the controls to the
''' current row of BSource and passes 月日 through Main_F.TextBox2, which this dialog reads on Load
''' and writes on OK.
''' </summary>
Public Class KenEditDlg

    Private Sub KenEditDlg_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If IsDate(Main_F.TextBox2.Text) Then
                DateTimePicker1.Value = CDate(Main_F.TextBox2.Text)
            End If

            NewKenmei.ComboSet(ComboBox1, ComboBox2)
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Main_F.TextBox2.Text = DateTimePicker1.Value.ToShortDateString

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
