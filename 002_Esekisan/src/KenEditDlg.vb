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

            ComboSet()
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

    ''' <summary>
    ''' Lists the 提出先 and 担当者 of the estimates in the open estimate file, so that earlier ones
    ''' can be chosen again.
    ''' </summary>
    Private Sub ComboSet()
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath &
                                            ";Jet OLEDB:Database Password=" & File.DbPassword & ";")
        Dim adp1 As New OleDb.OleDbDataAdapter("SELECT DISTINCT 提出先 FROM 見積マスタ ORDER BY 提出先", cn)
        Dim adp2 As New OleDb.OleDbDataAdapter("SELECT DISTINCT 担当者 FROM 見積マスタ ORDER BY 担当者", cn)
        Dim ds As New DataSet

        adp1.Fill(ds, "TeisyutuTbl")
        adp2.Fill(ds, "TantouTbl")
        cn.Dispose()

        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        For Each Row As DataRow In ds.Tables("TeisyutuTbl").Rows
            If Not IsDBNull(Row(0)) AndAlso Row(0) <> "" Then ComboBox1.Items.Add(Row(0))
        Next
        For Each Row As DataRow In ds.Tables("TantouTbl").Rows
            If Not IsDBNull(Row(0)) AndAlso Row(0) <> "" Then ComboBox2.Items.Add(Row(0))
        Next
    End Sub

End Class
