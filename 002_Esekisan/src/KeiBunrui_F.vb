Imports System.Data.OleDb
''' <summary>
''' 労務経費他計算設定. Utiwake_F binds DataGridView2 to its 分類マスタ rows above 'C' and saves
''' nothing afterwards, so this dialog writes its own edits on OK: the category rates of
''' DataGridView2 (read by Utiwake_F.GetSuuKake/GetTanKake) and the 経費マスタ rows of DataGridView1
''' (read from the file by AutoCalcKei and by Utiwake_F's 諸経費の再計算).
''' </summary>
Public Class KeiBunrui_F
    Private Dset As New DataSet
    Private KeiMasDadp As OleDbDataAdapter
    Private KeiMasBsce As New BindingSource
    Private cn As OleDbConnection

    Private Sub KeiBunrui_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            KeiMasDadp = New OleDbDataAdapter("SELECT 経費マスタ.* FROM 経費マスタ ORDER BY 分類コード, 順番", cn)
            KeiMasDadp.Fill(Dset, "KeiMasTbl")
            KeiMasBsce.DataSource = Dset
            KeiMasBsce.DataMember = "KeiMasTbl"
            DataGridView1.DataSource = KeiMasBsce
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub DataGridView_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError, DataGridView2.DataError
        ' Text that is not a number cannot be stored in a rate column; the cell stays in edit.
        MsgBox("数値を入力してください")
        e.Cancel = True
    End Sub

    Private Sub DataGridView1_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DataGridView1.CellValidating
        ' AutoCalcKei and 諸経費の再計算 compare the basis with "A" to "E" and read the rates with
        ' CSng, so neither may be left blank.
        Dim txt As String = e.FormattedValue.ToString
        Select Case DataGridView1.Columns(e.ColumnIndex).Name
            Case "計算基準"
                If txt.Length <> 1 OrElse Not "ABCDE".Contains(txt) Then
                    MsgBox("計算基準には A B C D E のどれかを入力してください")
                    e.Cancel = True
                End If
            Case "掛率1", "掛率3"
                If txt = "" Then
                    MsgBox("数値を入力してください")
                    e.Cancel = True
                End If
        End Select
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Cb As New OleDbCommandBuilder
        Try
            If Not DataGridView1.EndEdit() Or Not DataGridView2.EndEdit() Then Exit Sub
            KeiMasBsce.EndEdit()
            Cb.DataAdapter = KeiMasDadp
            KeiMasDadp.Update(Dset, "KeiMasTbl")

            ' The caller's 分類マスタ table is written through an adapter of its own. Update then
            ' accepts the rows, so a later RejectChanges in Utiwake_F keeps them.
            Dim BuBsce As BindingSource = DataGridView2.DataSource
            BuBsce.EndEdit()
            Dim BuTbl As DataTable = CType(BuBsce.List, DataView).Table
            Dim BuDadp As New OleDbDataAdapter("SELECT 分類マスタ.* FROM 分類マスタ", cn)
            Dim BuCb As New OleDbCommandBuilder
            BuCb.DataAdapter = BuDadp
            BuDadp.Update(BuTbl.DataSet, BuTbl.TableName)

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DataGridView1.CancelEdit()
        DataGridView2.CancelEdit()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub KeiBunrui_F_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Without OK the category edits are dropped from the caller's table, as Utiwake_F does
        ' for ZaiBunrui_F; the 経費マスタ copy is this form's own and is simply not written.
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then
            Dim BuBsce As BindingSource = DataGridView2.DataSource
            If BuBsce IsNot Nothing Then
                BuBsce.CancelEdit()
                CType(BuBsce.List, DataView).Table.RejectChanges()
            End If
        End If
    End Sub
End Class
