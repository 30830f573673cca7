''' <summary>
''' 備考・単位設定. Utiwake_F adds the columns (ID, 備考, 工量掛率, 単価掛率 and ID, 単位) and the rows of
''' BikouTbl and TanniTbl before ShowDialog; on OK it replaces both tables with every grid row. That
''' copy-back does not skip a grid's new row, so the grids take no new row of their own
''' (AllowUserToAddRows False) and rows are added and removed with the buttons.
''' </summary>
Public Class BikouSet_F

    Private Sub BikouSet_F_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' IDs are not copied back; the database gives new ones.
            DataGridView1.Columns("ID").Visible = False
            DataGridView1.Columns("備考").Width = 200
            ' The rates go back into Single columns, so the cells parse typed text as Single.
            DataGridView1.Columns("工量掛率").ValueType = GetType(Single)
            DataGridView1.Columns("単価掛率").ValueType = GetType(Single)
            DataGridView1.Columns("工量掛率").Width = 70
            DataGridView1.Columns("工量掛率").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns("単価掛率").Width = 70
            DataGridView1.Columns("単価掛率").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView2.Columns("ID").Visible = False
            DataGridView2.Columns("単位").Width = 140
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A new remark starts with both rates at 1, which leaves prices and 工量 unchanged.
        Dim i As Integer = DataGridView1.Rows.Add()
        DataGridView1.Rows(i).Cells("ID").Value = DBNull.Value
        DataGridView1.Rows(i).Cells("備考").Value = DBNull.Value
        DataGridView1.Rows(i).Cells("工量掛率").Value = 1.0F
        DataGridView1.Rows(i).Cells("単価掛率").Value = 1.0F
        DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells("備考")
        DataGridView1.BeginEdit(True)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If DataGridView1.CurrentRow Is Nothing Then Exit Sub
        DataGridView1.CancelEdit()
        DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim i As Integer = DataGridView2.Rows.Add()
        DataGridView2.Rows(i).Cells("ID").Value = DBNull.Value
        DataGridView2.Rows(i).Cells("単位").Value = DBNull.Value
        DataGridView2.CurrentCell = DataGridView2.Rows(i).Cells("単位")
        DataGridView2.BeginEdit(True)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If DataGridView2.CurrentRow Is Nothing Then Exit Sub
        DataGridView2.CancelEdit()
        DataGridView2.Rows.Remove(DataGridView2.CurrentRow)
    End Sub

    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Text that is not a number cannot be stored as a rate; the cell stays in edit.
        MsgBox("掛率には数値を入力してください")
        e.Cancel = True
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not DataGridView1.EndEdit() Or Not DataGridView2.EndEdit() Then Exit Sub
        ' Rows left without a remark or unit are dropped rather than saved empty.
        RemoveBlankRows(DataGridView1, "備考")
        RemoveBlankRows(DataGridView2, "単位")
        ' The caller copies back only a grid with rows (and marks the old remarks deleted before it
        ' looks), so each list keeps at least one row.
        If DataGridView1.Rows.Count = 0 Or DataGridView2.Rows.Count = 0 Then
            MsgBox("備考と単位は、それぞれ1行以上入力してください")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub RemoveBlankRows(ByVal dg As DataGridView, ByVal ColName As String)
        For i As Integer = dg.Rows.Count - 1 To 0 Step -1
            Dim v As Object = dg.Rows(i).Cells(ColName).Value
            If v Is Nothing OrElse IsDBNull(v) OrElse v.ToString.Trim = "" Then
                dg.Rows.RemoveAt(i)
            End If
        Next
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
