' Holds part of the estimate-breakdown form's logic, covering two row-grids kept in step with
' DataSet tables. The two tables are ZaiZaiTbl behind DataGridView1 and ZaiKeiTbl behind
' DataGridView2. Entry boxes feed KeiNewData, which adds a row to the second grid, derives the
' submitted quantity and price from category and global multipliers, saves through an OleDb
' adapter and reloads the table. Up/down buttons reorder rows by swapping 材料番号 values between
' neighbours in the same category and re-sorting. Toolbar actions open the category and base-value
' dialogs; the multipliers are written back to KijyunTbl and to the shared fields that later
' calculations read.
Imports System.Data.OleDb

Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Validates the entry boxes, adds one row through KeiBsce, saves and reloads ZaiKeiTbl, then
    ''' scrolls to the first row of the new row's category.
    ''' </summary>
    Private Sub KeiNewData()
        ' The position is saved first so the grid can return to it when no row with the new
        ' category code is found after the reload.
        Dim Idx As Integer = KeiBsce.Position

        With DataGridView2
            Try
                If KeiInCB21.Text = Nothing Then
                    MsgBox("分類名を指定してください")
                    KeiInCB21.Focus()
                    Exit Sub
                End If

                ' In VB an empty string equals Nothing, so a blank box skips the numeric check and
                ' leaves its column unset. A non-numeric entry stops the save before any row is
                ' added.
                If KeiInTxt24.Text <> Nothing And Not IsNumeric(KeiInTxt24.Text) Then
                    MsgBox("数量には数値を指定してください")
                    KeiInTxt24.Focus()
                    Exit Sub
                End If
                If KeiInTxt26.Text <> Nothing And Not IsNumeric(KeiInTxt26.Text) Then
                    MsgBox("単価には数値を指定してください")
                    KeiInTxt26.Focus()
                    Exit Sub
                End If
                If KeiInTxt27.Text <> Nothing And Not IsNumeric(KeiInTxt27.Text) Then
                    MsgBox("工量には数値を指定してください")
                    KeiInTxt27.Focus()
                    Exit Sub
                End If
                ' The code is looked up by display name, and the first match wins. If no name
                ' matches, BCode stays Nothing, and the multiplier lookups fall back to the global
                ' rates.
                Dim BCode As String = Nothing
                For Each drw As DataRowView In BuView
                    If drw("分類名") = KeiInCB21.Text Then
                        BCode = drw("分類コード")
                        Exit For
                    End If
                Next
                Dim rw As DataRowView = KeiBsce.AddNew

                rw("見積コード") = SekisanCode
                rw("工事項目コード") = KoumokuCode
                ' The number is taken from ZaiBSce's count, not KeiBsce's. KeiNoset is called
                ' further down, after the row is committed.
                rw("材料番号") = ZaiBSce.Count + 1
                rw("分類コード") = BCode
                rw("材料名") = KeiInCb22.Text
                rw("規格") = KeiInCb23.Text
                If KeiInTxt24.Text <> Nothing Then rw("原価数量") = KeiInTxt24.Text
                rw("単位") = KeiInCb25.Text
                ' Math.Round with 0 digits rounds halves to even, so 12.5 is stored as 12 and 13.5
                ' as 14.
                If KeiInTxt26.Text <> Nothing Then rw("原価単価") = Math.Round(CSng(KeiInTxt26.Text), 0)
                If KeiInTxt27.Text <> Nothing Then rw("工量") = KeiInTxt27.Text
                ' Submitted values are computed only when the cost value was entered. Until then a
                ' fresh row's column is DBNull.
                If Not IsDBNull(rw("原価数量")) Then rw("提出数量") = Kake(rw("原価数量"), GetSuuKake(BCode), 1)
                If Not IsDBNull(rw("原価単価")) Then rw("提出単価") = Kake(rw("原価単価"), GetTanKake(BCode), 1)
                rw("備考") = KeiInCb28.Text
                rw("Chk") = False
                rw.EndEdit()
                ' keiCalcFlg is held False while the table is saved, cleared and refilled. It is
                ' set back to True just before KeiSumCalc runs.
                keiCalcFlg = False
                KeiNoset()
                WriteZaiKeidata()
                ' The table is cleared before the Fill, so the reload replaces the rows rather
                ' than adding the stored rows on top of those already present.
                ZaiKeiTbl.Clear()
                ZaiKeiDadp.Fill(Dset, "ZaiKeitbl")
                keiCalcFlg = True
                KeiSumCalc()
                RefSet(DataGridView2, True, True)

                ' NewIdx counts grid rows until the first one with the new category code. That
                ' index becomes both the scroll target and the binding position.
                Dim NewIdx As Integer = 0
                For Each RW2 As DataGridViewRow In .Rows
                    If RW2.Cells("分類コード").Value = BCode Then
                        Idx = NewIdx
                        Exit For
                    End If
                    NewIdx += 1
                Next
                If DataGridView2.RowCount <> 0 Then
                    DataGridView2.FirstDisplayedScrollingRowIndex = Idx
                    KeiBsce.Position = Idx
                End If
                KeiInCb22.Focus()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try

        End With
    End Sub

    ''' <summary>
    ''' Starts from the global SuuKake. The loop does not stop at a match, so if several rows share
    ''' the code, the last one with 数量Chk set decides. For example, with a global rate of 1.00 and a
    ''' matching row flagged with 1.20, the result is 1.20; if the row is not flagged, it stays
    ''' 1.00.
    ''' </summary>
    Private Function GetSuuKake(ByVal BCode As String) As Single
        Dim WRet As Single = SuuKake

        For Each drw In BuView
            If drw("分類コード") = BCode Then
                If drw("数量Chk") Then WRet = drw("数量掛率")
            End If
        Next
        Return WRet
    End Function

    ''' <summary>
    ''' Same lookup as GetSuuKake, but for the price rate. It uses 単価Chk and 単価掛率, with TanKake as
    ''' the default.
    ''' </summary>
    Private Function GetTanKake(ByVal BCode As String) As Single
        Dim WRet As Single = TanKake

        For Each drw In BuView
            If drw("分類コード") = BCode Then
                If drw("単価Chk") Then WRet = drw("単価掛率")
            End If
        Next
        Return WRet
    End Function

    '************************************************************************************************
    Private Sub DataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        Editflg = True
    End Sub

    Private Sub DataGridView2_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles DataGridView2.RowsRemoved
        Editflg = True
    End Sub
    '**********************************************************************
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        BuBsce.Filter = Nothing
        ' In a DataView filter the % is a literal character, because only LIKE treats it as a
        ' wildcard. This is a plain string comparison that keeps codes sorting below "C%".
        ' ToolStripButton2 uses the opposite comparison.
        BuBsce.Filter = "分類コード<'C%'"
        BuBsce.Sort = "分類コード"
        ZaiBunrui_F.DataGridView1.DataSource = BuBsce
        ' On OK the command builder supplies the insert, update and delete commands for BuDadp
        ' before the update. Any other result discards the dialog's edits to the table.
        If ZaiBunrui_F.ShowDialog = DialogResult.OK Then
            Dim Cb As New OleDbCommandBuilder
            BuBsce.EndEdit()
            Cb.DataAdapter = BuDadp
            BuDadp.Update(Dset, "BuTbl")
        Else
            Dset.Tables("Butbl").RejectChanges()
        End If
        ZaiBunrui_F.Dispose()
        ' The filter is cleared afterwards so other users of BuBsce see every category again.
        BuBsce.Filter = Nothing
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        BuBsce.Filter = Nothing
        BuBsce.Filter = "分類コード>'C%'"
        BuBsce.Sort = "分類コード"
        KeiBunrui_F.DataGridView2.DataSource = BuBsce
        KeiBunrui_F.ShowDialog()
        KeiBunrui_F.Dispose()
        BuBsce.Filter = Nothing
    End Sub

    Private Sub WriteZaiZaidata()
        ' HasChanges looks at the whole DataSet, so a pending edit in any table lets this table's
        ' update run.
        If Dset.HasChanges Then
            ZaiBSce.EndEdit()
            Dim CB As New OleDbCommandBuilder
            CB.DataAdapter = ZaiZaiDadp
            ZaiZaiDadp.Update(Dset, "ZaiZaiTbl")
        End If
    End Sub

    Private Sub WriteZaiKeidata()
        If Dset.HasChanges Then
            KeiBsce.EndEdit()
            Dim CB As New OleDbCommandBuilder
            CB.DataAdapter = ZaiKeiDadp
            ZaiKeiDadp.Update(Dset, "ZaiKeiTbl")
        End If
    End Sub

    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs) Handles ToolStripLabel1.Click
        Kijyun_F.TextBox1.Text = SuuKake.ToString("#.00")
        Kijyun_F.TextBox2.Text = TanKake.ToString("#.00")
        Kijyun_F.TextBox3.Text = GenRoumuTanka.ToString("#,##0")
        Kijyun_F.TextBox4.Text = TeiRoumuTanka.ToString("#,##0")
        ' The limit is shown as half of ZaiMojiCnt and doubled back on OK. A stored 40 appears as
        ' 20, and entering 25 stores 50.
        Kijyun_F.TextBox5.Text = ZaiMojiCnt / 2
        Kijyun_F.Panel1.BackColor = My.Settings.Col1

        If Kijyun_F.ShowDialog = DialogResult.OK Then
            ZaiMojiCnt = Integer.Parse(Kijyun_F.TextBox5.Text) * 2
            My.Settings.Col1 = Kijyun_F.Panel1.BackColor
            My.Settings.Save()

            ' Rows whose combined 材料名 and 規格 measure more than ZaiMojiCnt by LenB get the chosen
            ' colour in their 材料番号 cell. Other rows return to the grid default.
            For Each Rw As DataGridViewRow In DataGridView1.Rows
                If LenB(Rw.Cells("材料名").Value.ToString & Rw.Cells("規格").Value.ToString) > ZaiMojiCnt Then
                    Rw.Cells("材料番号").Style.BackColor = My.Settings.Col1
                Else
                    Rw.Cells("材料番号").Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
                End If
            Next
            For Each Rw As DataGridViewRow In DataGridView2.Rows
                If LenB(Rw.Cells("材料名").Value.ToString & Rw.Cells("規格").Value.ToString) > ZaiMojiCnt Then
                    Rw.Cells("材料番号").Style.BackColor = My.Settings.Col1
                Else
                    Rw.Cells("材料番号").Style.BackColor = DataGridView2.DefaultCellStyle.BackColor
                End If
            Next

            ' Only base-value rows for the current estimate code receive the dialog's values.
            For Each R In KijyunTbl.Rows
                If R("見積コード") = SekisanCode Then
                    R("数量掛率") = Kijyun_F.TextBox1.Text
                    R("単価掛率") = Kijyun_F.TextBox2.Text
                    R("原価労務単価") = Kijyun_F.TextBox3.Text
                    R("提出労務単価") = Kijyun_F.TextBox4.Text
                    R.EndEdit()
                End If
            Next

            ' The shared fields and labels are updated after the table, and RoumuCalc runs last so
            ' it sees the new unit prices.
            SuuKake = CSng(Kijyun_F.TextBox1.Text)
            TanKake = CSng(Kijyun_F.TextBox2.Text)
            GenRoumuTanka = CInt(Kijyun_F.TextBox3.Text)
            TeiRoumuTanka = CInt(Kijyun_F.TextBox4.Text)
            Label31.Text = SuuKake.ToString("#.00")
            Label32.Text = TanKake.ToString("#.00")
            Label33.Text = GenRoumuTanka.ToString("#,##0")
            Label34.Text = TeiRoumuTanka.ToString("#,##0")
            RoumuCalc()

        End If

        ' The update and reload run whether or not the dialog returned OK. The dialog is disposed
        ' only after its values have been read.
        Dim Cb As New OleDbCommandBuilder
        Cb.DataAdapter = KijyunDadp
        KijyunDadp.Update(Dset, "KijyunTbl")
        KijyunTbl.Clear()
        KijyunDadp.Fill(Dset, "KijyunTbl")
        Kijyun_F.Dispose()
    End Sub

    '********************************************************************************************************

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click
        ' Moves the current row up one place within its category.
        With DataGridView1
            Try
                Dim CurrentCell As Point = .CurrentCellAddress
                If CurrentCell.X = -1 Then
                    Beep()
                    Exit Sub
                End If

                If .Rows.Count = 0 Then
                    Beep()
                    Exit Sub
                End If

                If .SelectedRows.Count > 1 Then
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                Dim CRowIdx As Integer = .CurrentRow.Index
                If CRowIdx = 0 Then
                    Beep()
                    .Focus()
                    Exit Sub
                End If

                ' Rows with a category code longer than four characters are rejected, as are rows
                ' whose neighbour above has a different code.
                If .Item(.Columns("分類コード").Index, CRowIdx).Value.ToString.Length > 4 Then '細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If

                Dim BCode As String = .Item(.Columns("分類コード").Index, CRowIdx).Value
                Dim BCode1 As String = .Item(.Columns("分類コード").Index, CRowIdx - 1).Value
                If BCode <> BCode1 Then  '別細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                Dim KNo As String = .Item(.Columns("材料番号").Index, CRowIdx).Value
                Dim KNo1 As String = .Item(.Columns("材料番号").Index, CRowIdx - 1).Value
                Dim ID As Integer = .Item(.Columns("ID").Index, CRowIdx).Value
                Dim ID1 As Integer = .Item(.Columns("ID").Index, CRowIdx - 1).Value

                ' The two 材料番号 values are swapped in the underlying table by matching ID.
                ' Re-sorting on 分類コード and 材料番号 then makes the rows trade places in the grid.
                For Each R In ZaiZaiTbl.Rows
                    If R("ID") = ID Then
                        R("材料番号") = KNo1
                    End If
                    If R("ID") = ID1 Then
                        R("材料番号") = KNo
                    End If

                Next
                ZaiBSce.EndEdit()
                ZaiBSce.Sort = "分類コード , 材料番号"
                RefSet(DataGridView1, False, True)


                ZaiSumCalc()
                .Focus()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub

    ''' <summary>
    ''' Mirror of Button8 that moves the current row down. Here the last row is refused, and both
    ''' the row and the one below must have a code no longer than four characters.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        With DataGridView1
            Try
                Dim CurrentCell As Point = .CurrentCellAddress
                If CurrentCell.X = -1 Then
                    Beep()
                    Exit Sub
                End If

                If .SelectedRows.Count > 1 Then
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                Dim CRowIdx As Integer = .CurrentRow.Index
                If CRowIdx = .Rows.Count - 1 Then
                    Beep()
                    .Focus()
                    Exit Sub
                End If

                If .Item(.Columns("分類コード").Index, CRowIdx).Value.ToString.Length > 4 Then '細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If

                If .Item(.Columns("分類コード").Index, CRowIdx + 1).Value.ToString.Length > 4 Then '細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If

                Dim BCode As String = .Item(.Columns("分類コード").Index, CRowIdx).Value
                Dim BCode1 As String = .Item(.Columns("分類コード").Index, CRowIdx + 1).Value
                If BCode <> BCode1 Then  '別細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                Dim KNo As String = .Item(.Columns("材料番号").Index, CRowIdx).Value
                Dim KNo1 As String = .Item(.Columns("材料番号").Index, CRowIdx + 1).Value
                Dim ID As Integer = .Item(.Columns("ID").Index, CRowIdx).Value
                Dim ID1 As Integer = .Item(.Columns("ID").Index, CRowIdx + 1).Value

                For Each R In ZaiZaiTbl.Rows
                    If R("ID") = ID Then
                        R("材料番号") = KNo1
                    End If
                    If R("ID") = ID1 Then
                        R("材料番号") = KNo
                    End If

                Next
                ZaiBSce.EndEdit()
                ZaiBSce.Sort = "分類コード , 材料番号"
                RefSet(DataGridView1, False, True)

                ZaiSumCalc()
                .Focus()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub


    '********************************************************************************************************


    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        ' Same move-up logic as Button8, applied to DataGridView2 and ZaiKeiTbl, followed by
        ' KeiSumCalc.
        With DataGridView2
            Try
                Dim CurrentCell As Point = .CurrentCellAddress
                If CurrentCell.X = -1 Then
                    Beep()
                    Exit Sub
                End If
                If .Rows.Count = 0 Then
                    Beep()
                    Exit Sub
                End If
                If .SelectedRows.Count > 1 Then
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                Dim CRowIdx As Integer = .CurrentRow.Index
                If CRowIdx = 0 Then
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                If .Item(.Columns("分類コード").Index, CRowIdx).Value.ToString.Length > 4 Then '細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If

                Dim BCode As String = .Item(.Columns("分類コード").Index, CRowIdx).Value
                Dim BCode1 As String = .Item(.Columns("分類コード").Index, CRowIdx - 1).Value
                If BCode <> BCode1 Then  '別細目のとき
                    Beep()
                    .Focus()
                    Exit Sub
                End If
                Dim KNo As String = .Item(.Columns("材料番号").Index, CRowIdx).Value
                Dim KNo1 As String = .Item(.Columns("材料番号").Index, CRowIdx - 1).Value
                Dim ID As Integer = .Item(.Columns("ID").Index, CRowIdx).Value
                Dim ID1 As Integer = .Item(.Columns("ID").Index, CRowIdx - 1).Value

                For Each R In ZaiKeiTbl.Rows
                    If R("ID") = ID Then
                        R("材料番号") = KNo1
                    End If
                    If R("ID") = ID1 Then
                        R("材料番号") = KNo
                    End If

                Next
                KeiBsce.EndEdit()
                KeiBsce.Sort = "分類コード , 材料番号"
                RefSet(DataGridView2, False, True)

                KeiSumCalc()
                .Focus()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub

End Class
