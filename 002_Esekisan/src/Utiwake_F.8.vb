' Handles the row actions and totals of the Utiwake_F form's two grids. DataGridView1 works with
' ZaiBSce, ZaiZaiTbl and ZaiZaiDadp, and DataGridView2 with KeiBsce, ZaiKeiTbl and ZaiKeiDadp.
' Most actions follow one order: change rows through the binding source, renumber 材料番号, write the
' table out, clear it and refill it from the adapter into Dset, recompute the sums, then redraw
' the grid with RefSet. The material and expense number ranges are kept consecutive, because
' KeiNoset starts counting where the material rows end. The summary labels chain together, since
' changing their text triggers ZaiKeiCalc or RoumuCalc.
Option Explicit On
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Settei.INI

Partial Public Class Utiwake_F


    ''' <summary>
    ''' Swaps the current DataGridView2 row with the row below it by exchanging their 材料番号 values
    ''' and re-sorting. For example, current ID 7 with number 12 and next ID 9 with number 13 become
    ''' 13 and 12, so ID 9 sorts above ID 7.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim dgv1 As DataGridView = DataGridView2
        Try


            Dim TCode As String = Nothing
            Dim ZNo1 As String
            Dim ZNo2 As String
            Dim id1 As Integer
            Dim id2 As Integer
            Dim Pt As New Point
            Pt = dgv1.CurrentCellAddress
            ' X is -1 when the grid has no current cell, so there is no row to move.
            If Pt.X = -1 Then
                Beep()
                Exit Sub
            End If
            If dgv1.Rows.Count = 0 Then
                Beep()
                Exit Sub
            End If

            ' Only a single-row move is supported, so a multi-row selection is refused.
            If dgv1.SelectedRows.Count > 1 Then
                Beep()
                dgv1.Focus()
                Exit Sub
            End If

            Dim sl As Integer
            sl = dgv1.CurrentRow.Index
            ' The last row has no row below it to swap with.
            If sl = dgv1.Rows.Count - 1 Then
                Beep()
                dgv1.Focus()
                Exit Sub
            End If
            'codeが4桁より長いば，除外
            If dgv1(dgv1.Columns("分類コード").Index, sl).Value.ToString.Length > 4 Then
                Beep()
                dgv1.Focus()
                Exit Sub
            End If
            If dgv1(dgv1.Columns("分類コード").Index, sl + 1).Value.ToString.Length > 4 Then
                Beep()
                dgv1.Focus()
                Exit Sub
            End If
            Dim HCodeSl As String
            HCodeSl = dgv1(dgv1.Columns("分類コード").Index, sl).Value
            TCode = dgv1(dgv1.Columns("分類コード").Index, sl + 1).Value

            If HCodeSl <> TCode Then
                Beep()
                dgv1.Focus()
                Exit Sub
            End If

            'ここからが入れかえ処理
            ZNo1 = dgv1(dgv1.Columns("材料番号").Index, sl).Value
            ZNo2 = dgv1(dgv1.Columns("材料番号").Index, sl + 1).Value

            id1 = dgv1(dgv1.Columns("ID").Index, sl).Value
            id2 = dgv1(dgv1.Columns("ID").Index, sl + 1).Value

            ' The swap is made in ZaiKeiTbl, matched by ID, instead of in the grid cells. The two
            ' tests are separate Ifs so that each row of the pair gets the other's number in the
            ' same pass.
            For Each drv As Object In ZaiKeiTbl.Rows
                If drv("ID") = id1 Then
                    drv("材料番号") = ZNo2
                End If
                If drv("ID") = id2 Then
                    drv("材料番号") = ZNo1
                End If
            Next
            KeiBsce.EndEdit()
            ' Sorting by 分類コード and then 材料番号 is what makes the exchanged numbers show up as
            ' exchanged positions.
            KeiBsce.Sort = "分類コード , 材料番号"
            RefSet(DataGridView2, False, True)

            KeiSumCalc()
            dgv1.Focus()
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the whole rows selected in DataGridView1 after confirmation, then reloads the
    ''' material table. After deleting, it puts the view on the first row whose 分類コード equals Bcode.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click


        Dim dgv1 As DataGridView = DataGridView1
        Try


            Dim res As Integer = dgv1.SelectedRows.Count
            Dim rm As Integer
            If res <> 0 Then
                Dim dlgres As DialogResult
                dlgres = MessageBox.Show("選択した項目は " & res & " 件あります" & vbCrLf & "この項目を削除しますか", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                If dlgres = Windows.Forms.DialogResult.Yes Then
                    ' Rows are deleted through their DataRowView so the deletion reaches the
                    ' underlying table. The uncommitted new row has no bound item, so it is
                    ' skipped.
                    For Each rw As DataGridViewRow In dgv1.SelectedRows
                        If Not rw.IsNewRow Then
                            CType(rw.DataBoundItem, DataRowView).Delete()
                        End If
                    Next
                End If

                ' This renumber, write and reload sequence runs whenever rows were selected, even
                ' when the answer was No. The table is then refilled from the adapter so the grid
                ' shows what was written.
                ZaiBSce.EndEdit()

                ZaiNoSet()

                WriteZaiZaidata()
                ZaiZaiTbl.Clear()
                ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")

                ZaiSumCalc()

                RefSet(DataGridView1, True, True)
                res = 0
                ' rm stays 0 when no row has 分類コード equal to Bcode, so the grid then scrolls to the
                ' top.
                For Each DGVR As DataGridViewRow In dgv1.Rows
                    If DGVR.Cells("分類コード").Value = Bcode Then
                        rm = res
                        Exit For
                    End If
                    res += 1
                Next

                If dgv1.RowCount = 0 Then
                Else
                    dgv1.FirstDisplayedScrollingRowIndex = rm
                    ZaiBSce.Position = rm
                End If
            Else
                If dgv1.RowCount = 0 Then
                    Exit Sub
                Else
                    MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
                End If

            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same delete flow as the material grid, applied to DataGridView2, KeiBsce and ZaiKeiTbl.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim dgv1 As DataGridView = DataGridView2
        Try


            Dim res As Integer = dgv1.SelectedRows.Count
            Dim rm As Integer
            If res <> 0 Then
                Dim dlgres As DialogResult
                dlgres = MessageBox.Show("選択した項目は " & res & " 件あります" & vbCrLf & "この項目を削除しますか", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
                If dlgres = Windows.Forms.DialogResult.Yes Then
                    For Each rw As DataGridViewRow In dgv1.SelectedRows
                        If Not rw.IsNewRow Then
                            CType(rw.DataBoundItem, DataRowView).Delete()
                        End If
                    Next
                End If

                KeiBsce.EndEdit()

                ' keiCalcFlg is cleared while the expense rows are renumbered, written and
                ' refilled, and it is set again before KeiSumCalc recomputes the expense totals.
                keiCalcFlg = False
                KeiNoset()

                WriteZaiKeidata()
                ZaiKeiTbl.Clear()
                ZaiKeiDadp.Fill(Dset, "ZaiKeitbl")
                keiCalcFlg = True
                KeiSumCalc()

                RefSet(DataGridView2, True, True)
                res = 0
                For Each DGVR As DataGridViewRow In dgv1.Rows
                    If DGVR.Cells("分類コード").Value = Bcode Then
                        rm = res
                        Exit For
                    End If
                    res += 1
                Next

                If DataGridView2.RowCount = 0 Then
                Else
                    DataGridView2.FirstDisplayedScrollingRowIndex = rm
                    KeiBsce.Position = rm
                End If
            Else
                If dgv1.RowCount = 0 Then
                    Exit Sub
                Else
                    MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
                End If

            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Both buttons open the same material calculation dialog and differ only in the
    ''' ZatuOnlyCalcFlg value they set first.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ZatuOnlyCalcFlg = False
        AutoCalcSet()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ZatuOnlyCalcFlg = True
        AutoCalcSet()
    End Sub

    ''' <summary>
    ''' Writes the material rows out before showing AutoCalcZai, so the dialog works from current
    ''' data. On OK the table is written again, refilled, renumbered and redrawn. The dialog is
    ''' disposed after each showing, whatever the result.
    ''' </summary>
    Public Sub AutoCalcSet()
        WriteZaiZaidata()
        ' TanKake is shown with two decimals, so 1.2 is displayed as "1.20".
        AutoCalcZai.Label14.Text = TanKake.ToString("0.00")
        If AutoCalcZai.ShowDialog() = DialogResult.OK Then
            WriteZaiZaidata()
            ZaiZaiTbl.Clear()
            ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")
            ZaiNoSet()
            RefSet(DataGridView1, True, True)
            ZaiSumCalc()
        End If
        AutoCalcZai.Dispose()
    End Sub

    ''' <summary>
    ''' Inserts a material row next to the current DataGridView1 row. The new row takes the current
    ''' row's 材料番号 and the four-character prefix of the next row's 分類コード; ZaiNoSet then renumbers
    ''' all rows.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStrip2MenuItem.Click
        Dim dgv1 As DataGridView = DataGridView1
        Dim rFst, rSt, rc As Integer
        Dim LineNo As String
        If dgv1.RowCount <> 0 Then
            Dim hantei As Integer
            Try
                ' The current 材料番号 is read first, so a non-numeric value fails here before
                ' anything is added.
                hantei = CInt(dgv1("材料番号", dgv1.CurrentRow.Index).Value)
                ' The scroll position, row and column are saved now, because RefSet redraws the
                ' grid and they are restored at the end.
                rFst = dgv1.FirstDisplayedScrollingRowIndex
                rSt = dgv1.CurrentRow.Index
                rc = dgv1.CurrentCell.ColumnIndex
                If rSt = dgv1.Rows.Count - 1 Then
                    MsgBox("最後の行には追加できません")
                    Exit Sub
                End If
                LineNo = Nothing
                ' The prefix always ends up equal to the next row's first four characters. For
                ' example, current "A001X" and next "A002Y" give "A002", while current "A001X" and
                ' next "A001Z" give "A001".
                LineNo = dgv1("分類コード", dgv1.CurrentRow.Index).Value.ToString.Substring(0, 4)
                If LineNo <> dgv1("分類コード", dgv1.CurrentRow.Index + 1).Value.ToString.Substring(0, 4) Then
                    LineNo = dgv1("分類コード", dgv1.CurrentRow.Index + 1).Value.ToString.Substring(0, 4)
                End If
                Dim drv As DataRowView
                ' The new row gets the current estimate's SekisanCode and KoumokuCode, so it
                ' belongs to the same estimate and item as the rows it is listed with.
                drv = ZaiBSce.AddNew
                drv("見積コード") = sekisan.SekisanCode
                drv("工事項目コード") = sekisan.KoumokuCode
                drv("材料番号") = hantei
                drv("分類コード") = LineNo
                drv.EndEdit()
                ZaiNoSet()

                WriteZaiZaidata()
                ZaiZaiTbl.Clear()
                ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")
                ZaiSumCalc()
                ' Expense totals are recomputed as well, because some expense rows are computed
                ' from material totals.
                KeiSumCalc()
                RefSet(DataGridView1, True, True)
                dgv1.FirstDisplayedScrollingRowIndex = rFst
                dgv1.FirstDisplayedScrollingRowIndex = rFst
                dgv1.CurrentCell = dgv1(rc, rSt)
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same insert flow as the material grid, applied to DataGridView2 and the expense table. It is
    ''' guarded by an early exit on an empty grid instead of a surrounding If.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Dim dgv1 As DataGridView = DataGridView2
        Dim rFst, rSt, rc As Integer
        Dim LineNo As String
        Try


            If dgv1.RowCount = 0 Then
                Exit Sub
            End If
            Dim hantei As Integer
            hantei = CInt(dgv1("材料番号", dgv1.CurrentRow.Index).Value)
            rFst = dgv1.FirstDisplayedScrollingRowIndex
            rSt = dgv1.CurrentRow.Index
            rc = dgv1.CurrentCell.ColumnIndex
            If rSt = dgv1.Rows.Count - 1 Then
                MsgBox("最後の行には追加できません")
                Exit Sub
            End If
            LineNo = Nothing
            LineNo = dgv1("分類コード", dgv1.CurrentRow.Index).Value.ToString.Substring(0, 4)
            If LineNo <> dgv1("分類コード", dgv1.CurrentRow.Index + 1).Value.ToString.Substring(0, 4) Then
                LineNo = dgv1("分類コード", dgv1.CurrentRow.Index + 1).Value.ToString.Substring(0, 4)
            End If
            Dim drv As DataRowView
            drv = KeiBsce.AddNew
            drv("見積コード") = sekisan.SekisanCode
            drv("工事項目コード") = sekisan.KoumokuCode
            drv("材料番号") = hantei
            drv("分類コード") = LineNo
            drv.EndEdit()
            KeiNoset()
            WriteZaiKeidata()
            ZaiKeiTbl.Clear()
            ZaiKeiDadp.Fill(Dset, "Zaikeitbl")
            KeiSumCalc()
            ZaiSumCalc()
            RefSet(DataGridView2, True, True)
            dgv1.FirstDisplayedScrollingRowIndex = rFst
            dgv1.FirstDisplayedScrollingRowIndex = rFst
            dgv1.CurrentCell = dgv1(rc, rSt)
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sorts the material rows by 分類コード and then 材料番号, and numbers them 1, 2, 3 in that order. For
    ''' example, A001 #5, A001 #2 and A002 #1 become A001 #1, A001 #2 and A002 #3.
    ''' </summary>
    Private Sub ZaiNoSet()
        ZaiBSce.Sort = "分類コード , 材料番号"
        Dim rec As Integer = 0
        For Each drv As Object In ZaiBSce
            rec += 1
            drv("材料番号") = rec
        Next
        ZaiBSce.EndEdit()
    End Sub

    ''' <summary>
    ''' Numbers the expense rows in the same sorted way but continues after the material rows. With
    ''' 5 material rows and 3 expense rows, the expense rows get 6, 7 and 8.
    ''' </summary>
    Private Sub KeiNoset()
        KeiBsce.Sort = "分類コード , 材料番号"
        Dim rec As Integer = ZaiBSce.Count
        For Each drv As Object In KeiBsce
            rec += 1
            drv("材料番号") = rec
        Next
        KeiBsce.EndEdit()
    End Sub

    ''' <summary>
    ''' Recomputes the prices of DataGridView2 rows whose 分類コード is "Z010A" from the 経費マスタ rows that
    ''' match on 分類コード and on 経費名 equal to the grid's 材料名. Rows are processed from top to bottom.
    ''' </summary>
    Private Sub Button10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Keta is read from the KeiBunrui section of the INI file. It defaults to 100 when no
        ' value is set.
        Dim Keta As Single = INI.ReadINI("KeiBunrui", "Keta", 100)
        Dim dgv1 As DataGridView = DataGridView2

        Dim ds1 As DataSet
        Dim adp1 As OleDbDataAdapter
        Dim dtb1 As DataTable
        Dim SQL As String
        Dim bunrui As String
        Dim calKouti As Object
        Dim gentemp As Integer
        Dim teitemp As Integer
        Try

            ' The expense rows are written out first, so the stored data matches the grid before
            ' prices are recalculated.
            WriteZaiKeidata()

            ds1 = New DataSet
            adp1 = New OleDbDataAdapter
            dtb1 = New DataTable
            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & DefFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;")
            SQL = "SELECT 経費マスタ.* FROM 経費マスタ ORDER BY     分類コード, 順番"
            adp1 = New OleDbDataAdapter(SQL, cn)
            adp1.Fill(ds1, "KeiMasTbl")
            dtb1 = ds1.Tables("KeiMasTbl")
            ' The labour unit prices are this estimate's, as ReadMdb and 基本計算設定 set them.
            Dim ZatuGen As Integer = Kake(GenRoumuTanka, AllKouSum, 1)
            Dim ZatuTei As Integer = Kake(TeiRoumuTanka, AllKouSum, 1)
            ' gentemp and teitemp start at the material sums and take in each grid row's prices
            ' after that row is handled. Case C and D rows therefore see the material total plus
            ' every row above them. For example, ZaiGenSum 1000 followed by a row priced 200 gives
            ' gentemp 1200 for the next row.
            gentemp = ZaiGenSum
            teitemp = ZaiTeiSum
            For Each DGVR As DataGridViewRow In dgv1.Rows

                bunrui = DGVR.Cells("分類コード").Value.ToString
                If bunrui = "Z010A" Then
                    For Each drw As Object In dtb1.Rows
                        If drw("分類コード") = DGVR.Cells("分類コード").Value And drw("経費名") = DGVR.Cells("材料名").Value Then
                            calKouti = drw("計算基準")
                            ' A uses the material totals, B the labour amount, this estimate's
                            ' labour unit price times AllKouSum, and C and D the running totals. C and
                            ' D differ only in passing Keta or 1 to Kake. Any other basis leaves
                            ' the row's prices as they were.
                            Select Case calKouti
                                Case "A"
                                    ' When 原価使用 is false, the cost unit price is set to 0 but the
                                    ' submitted unit price is still calculated.
                                    If drw("原価使用") Then
                                        DGVR.Cells("原価単価").Value = Kake(ZaiGenSum, CSng(drw("掛率1")), Keta)
                                    Else
                                        DGVR.Cells("原価単価").Value = 0
                                    End If
                                    DGVR.Cells("提出単価").Value = Kake(ZaiTeiSum, CSng(drw("掛率1")), Keta)
                                Case "B"
                                    If drw("原価使用") Then
                                        DGVR.Cells("原価単価").Value = Kake(ZatuGen, CSng(drw("掛率1")), Keta)
                                    Else
                                        DGVR.Cells("原価単価").Value = 0
                                    End If
                                    DGVR.Cells("提出単価").Value = Kake(ZatuTei, CSng(drw("掛率1")), Keta)
                                Case "C"
                                    If drw("原価使用") Then
                                        DGVR.Cells("原価単価").Value = Kake(gentemp, CSng(drw("掛率1")), Keta)
                                    Else
                                        DGVR.Cells("原価単価").Value = 0
                                    End If
                                    DGVR.Cells("提出単価").Value = Kake(teitemp, CSng(drw("掛率1")), Keta)
                                Case "D"
                                    If drw("原価使用") Then
                                        DGVR.Cells("原価単価").Value = Kake(gentemp, CSng(drw("掛率1")), 1)
                                    Else
                                        DGVR.Cells("原価単価").Value = 0
                                    End If
                                    DGVR.Cells("提出単価").Value = Kake(teitemp, CSng(drw("掛率1")), 1)
                            End Select

                        End If
                    Next
                End If


                ' Empty (DBNull) prices count as 0, so a row without prices does not break the
                ' running totals.
                gentemp += IIf(IsDBNull(DGVR.Cells("原価単価").Value), 0, DGVR.Cells("原価単価").Value)
                teitemp += IIf(IsDBNull(DGVR.Cells("提出単価").Value), 0, DGVR.Cells("提出単価").Value)
            Next

            ' After the loop, KeiSumCalc refreshes the expense totals from the updated cells, and
            ' KeiCalcFlg is set.
            KeiSumCalc()
            KeiCalcFlg = True

            adp1.Dispose()
            ds1.Dispose()
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the current totals to AutoCalcKei and reloads the expense table if the dialog returns
    ''' OK. The expense rows are written out first so the dialog starts from saved data.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim dgv1 As DataGridView = DataGridView1
        Dim dt1 As New DataTable
        Dim Bs1 As New BindingSource
        Dim lno As Integer
        WriteZaiKeidata()
        AutoCalcKei.Label1.Text = ZaiGenSum.ToString("#,##0")
        AutoCalcKei.Label2.Text = ZaiTeiSum.ToString("#,##0")
        AutoCalcKei.Label3.Text = AllKouSum.ToString("#,0.00")
        ' The last material row's 材料番号 is shown as the highest material number, or 0 when there
        ' are no material rows. Because ZaiNoSet numbers rows consecutively, this equals the
        ' material row count.
        If dgv1.Rows.Count = 0 Then
            AutoCalcKei.Label4.Text = 0
        Else
            lno = dgv1("材料番号", dgv1.Rows.Count - 1).Value
            AutoCalcKei.Label4.Text = lno.ToString("#,##0")
        End If
        AutoCalcKei.Label5.Text = Label33.Text
        AutoCalcKei.Label6.Text = Label34.Text
        AutoCalcKei.Label20.Text = TanKake.ToString("0.00")
        If AutoCalcKei.ShowDialog = DialogResult.OK Then
            ' On OK the expense table is refilled from the adapter rather than taken from the
            ' grid. keiCalcFlg stays cleared until the refresh, L_Sync and KeiSumCalc are done.
            FirstFlg = False
            keiCalcFlg = False
            ZaiKeiTbl.Clear()
            ZaiKeiDadp.Fill(Dset, "ZaiKeitbl")
            RefSet(DataGridView2, True, True)
            L_Sync(DataGridView2)
            KeiSumCalc()
            keiCalcFlg = True
        End If
        AutoCalcKei.Dispose()
    End Sub
    ''' <summary>
    ''' Redraws and re-totals whichever grid's tab is now shown. Button19 is enabled only on tab 0,
    ''' and on tab 1 Button10 is enabled only while CheckBox8 is unchecked.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case Me.TabControl1.SelectedIndex
            Case 0
                RefSet(DataGridView1, True, True)
                L_Sync(DataGridView1)
                ZaiSumCalc()
                Button19.Enabled = True

            Case 1
                RefSet(DataGridView2, True, True)
                L_Sync(DataGridView2)
                KeiSumCalc()
                Button19.Enabled = False
                If CheckBox8.Checked = True Then
                    Button10.Enabled = False
                Else
                    Button10.Enabled = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Any change to a material or expense total, or to their ratio labels, re-runs ZaiKeiCalc.
    ''' ZaiKeiCalc itself sets the text of Label_ZaiKake and Label_KeiKake, so one update can lead
    ''' to a nested call.
    ''' </summary>
    Private Sub Label_ZaiGen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_ZaiGen.TextChanged
        ZaiKeiCalc()
    End Sub

    Private Sub Label_ZaiTei_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_ZaiTei.TextChanged, Label_ZaiKake.TextChanged
        ZaiKeiCalc()
    End Sub

    Private Sub Label_KeiGen_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_KeiGen.TextChanged
        ZaiKeiCalc()
    End Sub

    Private Sub Label_KeiTei_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_KeiTei.TextChanged, Label_KeiKake.TextChanged
        ZaiKeiCalc()
    End Sub


    ''' <summary>
    ''' A change to the labour sum or the labour ratio label re-runs RoumuCalc.
    ''' </summary>
    Private Sub Label_KouSum_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label_KouSum.TextChanged, Label_RouKake.TextChanged
        RoumuCalc()
    End Sub

    ''' <summary>
    ''' Reads the cost and submitted totals back from their labels and shows their sums. It then
    ''' sets each ratio label from Wari of submitted over cost, marking it pink when the ratio is 1
    ''' or less.
    ''' </summary>
    Private Sub ZaiKeiCalc()
        Try

            Dim W1 As Integer
            Dim W2 As Integer
            Dim E1 As Integer
            Dim E2 As Integer
            Dim Tmp1 As Integer
            Dim Tmp2 As Integer
            Dim Tmp3 As Single
            ' Nothing is recalculated while ErrKaihiflg is false.
            If ErrKaihiflg = False Then Exit Sub
            W1 = CInt(Label_ZaiGen.Text)
            W2 = CInt(Label_ZaiTei.Text)
            E1 = CInt(Label_KeiGen.Text)
            E2 = CInt(Label_KeiTei.Text)
            Tmp1 = E1 + W1
            Tmp2 = E2 + W2
            Label_SumGen.Text = (Tmp1).ToString("#,##0")
            Label_SumTei.Text = (Tmp2).ToString("#,##0")
            ' A ratio is computed only when both of its totals are non-zero. Otherwise its label
            ' keeps its previous text and colour.
            If W1 <> 0 And W2 <> 0 Then
                Tmp3 = Wari(W2, W1, 0.01)
                Label_ZaiKake.Text = Tmp3.ToString("0.00")
                ' A submitted-to-cost ratio at or below 1 gets a pink background. For example,
                ' 1.00 or 0.95 shows pink, and 1.05 shows white.
                If Tmp3 <= 1 Then
                    Label_ZaiKake.BackColor = Color.LightPink
                Else
                    Label_ZaiKake.BackColor = Color.White
                End If
            End If
            If E1 <> 0 And E2 <> 0 Then
                Tmp3 = Wari(E2, E1, 0.01)
                Label_KeiKake.Text = Tmp3.ToString("0.00")
                If Tmp3 <= 1 Then
                    Label_KeiKake.BackColor = Color.LightPink
                Else
                    Label_KeiKake.BackColor = Color.White
                End If
            End If
            If Tmp1 <> 0 And Tmp2 <> 0 Then
                Tmp3 = Wari(Tmp2, Tmp1, 0.01)
                Label_SumKake.Text = Tmp3.ToString("0.00")
                If Tmp3 <= 1 Then
                    Label_SumKake.BackColor = Color.LightPink
                Else
                    Label_SumKake.BackColor = Color.White
                End If
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub

End Class
