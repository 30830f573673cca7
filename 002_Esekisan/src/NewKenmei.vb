''' <summary>
''' Dialog for the code and header of a new estimate. Main_F.Button4_Click binds it to the new row of
''' BSource, Main_F.KenCopy and SekiImp_F.ImpKenmei read its controls after OK. OK is accepted only
''' with a 見積コード that the open estimate file does not hold yet, since every table is keyed on it.
''' </summary>
Public Class NewKenmei
    ''' <summary>
    ''' Height at Load. Only a height the user changes is saved, so the fixed height SekiImp_F sets
    ''' does not replace the one kept for new and copied estimates.
    ''' </summary>
    Dim LoadHeight As Integer

    Private Sub NewKenmei_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadHeight = Me.Height

            ' For 新規件名登録 the text boxes are bound to the new row of Main_F.BSource, whose 月日
            ' is set before the dialog opens. The calendar starts on that date.
            If TextBox1.DataBindings.Count > 0 Then
                MonthCalendar1.SetDate(CType(TextBox1.DataBindings(0).DataSource, BindingSource).Current("月日"))
            End If

            ComboSet(ComboBox1, ComboBox2)
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            If Trim(TextBox1.Text) = "" Then
                MsgBox("見積コードを入力してください")
                TextBox1.Focus()
                Exit Sub
            End If

            If CodeChk(TextBox1.Text) Then
                MsgBox("この見積コードは既に登録されています" & vbCrLf &
                       "見積コードを再度指定してください")
                TextBox1.Focus()
                Exit Sub
            End If

            ' The bound row takes the chosen date. The other callers read MonthCalendar1 themselves.
            If TextBox1.DataBindings.Count > 0 Then
                CType(TextBox1.DataBindings(0).DataSource, BindingSource).Current("月日") = MonthCalendar1.SelectionRange.Start
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            sekisan.ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub NewKenmei_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Main_F reads this height when it opens the dialog for a new or copied estimate.
        If Me.Height <> LoadHeight Then
            INI.WriteINI("NewKenmei", "Height", Me.Height)
        End If
    End Sub

    ''' <summary>
    ''' True when the open estimate file already holds the code.
    ''' </summary>
    Private Function CodeChk(Code As String) As Boolean
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath &
                                            ";Jet OLEDB:Database Password=" & File.DbPassword & ";")
        Dim adp As New OleDb.OleDbDataAdapter("SELECT 見積コード FROM 見積マスタ WHERE 見積コード = ?", cn)
        Dim ds As New DataSet

        adp.SelectCommand.Parameters.AddWithValue("@見積コード", Code)
        adp.Fill(ds, "CodeTbl")
        cn.Dispose()

        CodeChk = ds.Tables("CodeTbl").Rows.Count > 0
    End Function

    ''' <summary>
    ''' Lists the 提出先 and 担当者 of the estimates in the open estimate file, so that earlier ones
    ''' can be chosen again (KenEditDlg lists them too).
    ''' </summary>
    Friend Shared Sub ComboSet(ByVal teisyutu As ComboBox, ByVal tantou As ComboBox)
        Dim cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & sekisan.DefFilePath &
                                            ";Jet OLEDB:Database Password=" & File.DbPassword & ";")
        Dim adp1 As New OleDb.OleDbDataAdapter("SELECT DISTINCT 提出先 FROM 見積マスタ ORDER BY 提出先", cn)
        Dim adp2 As New OleDb.OleDbDataAdapter("SELECT DISTINCT 担当者 FROM 見積マスタ ORDER BY 担当者", cn)
        Dim ds As New DataSet

        adp1.Fill(ds, "TeisyutuTbl")
        adp2.Fill(ds, "TantouTbl")
        cn.Dispose()

        teisyutu.Items.Clear()
        tantou.Items.Clear()
        For Each Row As DataRow In ds.Tables("TeisyutuTbl").Rows
            If Not IsDBNull(Row(0)) AndAlso Row(0) <> "" Then teisyutu.Items.Add(Row(0))
        Next
        For Each Row As DataRow In ds.Tables("TantouTbl").Rows
            If Not IsDBNull(Row(0)) AndAlso Row(0) <> "" Then tantou.Items.Add(Row(0))
        Next
    End Sub

End Class
