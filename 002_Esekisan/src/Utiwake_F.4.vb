' Keeps each row's cost and submitted figures in DataGridView1 and DataGridView2 consistent as the
' user edits them, then refreshes the totals. ValChg serves both grids' CellValueChanged events
' and recomputes totals and rates from the price, quantity and labour columns. The CellEndEdit
' handlers apply edited rate columns back to submitted quantity or price, then call ZaiSumCalc or
' KeiSumCalc. All of this recalculation runs only while keiCalcFlg and ZaiCalcFlg are both True.
' RefSet totals a grid into the summary labels and fills class names and cell colours, and the
' Delete key handler saves, reloads and re-totals DataGridView1 after removing rows.
Imports System.Data.OleDb

Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles a committed edit in DataGridView1. It recolours the 材料番号 cell, and when the edited
    ''' cell is 数量掛率 or 単価掛率 it recomputes 提出数量 or 提出単価. ValChg returns early for those two columns,
    ''' so their edits are applied here. A value that fails conversion lands in the Catch and shows
    ''' a message instead of propagating.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        With DataGridView1
            Dim colno As Integer
            Dim rowno As Integer
            Dim GKak As Integer
            Dim JKak As Integer
            Dim EigyoTa As Integer
            Dim EigyoSu As Integer
            Dim Suryo As Single
            Dim Tanka As Single
            Dim Kou As Single
            ''汎用　DatagridView.CellEndEdit
            Try
                ' Both flags must be True; if either is False, the method skips recalculation and
                ' the sum refresh.
                If keiCalcFlg = False Then
                    Exit Sub
                End If
                If ZaiCalcFlg = False Then
                    Exit Sub
                End If
                colno = e.ColumnIndex
                rowno = e.RowIndex
                ' When LenB of 材料名 joined with 規格 exceeds ZaiMojiCnt, the 材料番号 cell is highlighted
                ' with My.Settings.Col1; otherwise it returns to the grid's default colour.
                If LenB(.Item("材料名", rowno).Value.ToString + .Item("規格", rowno).Value.ToString) > ZaiMojiCnt Then
                    .Item("材料番号", rowno).Style.BackColor = My.Settings.Col1
                Else
                    .Item("材料番号", rowno).Style.BackColor = .DefaultCellStyle.BackColor
                End If

                If .Columns(colno).Name = "数量掛率" Or .Columns(colno).Name = "単価掛率" Then
                    ' An empty cell leaves its variable at 0, and the guards below treat 0 as no
                    ' value.
                    JKak = 0
                    If IsDBNull((.Item("原価単価", rowno).Value)) = False Then
                        ' The cost price is rounded to a whole number; Math.Round rounds halves to
                        ' even by default, so 122.5 gives 122 and 123.5 gives 124.
                        GKak = Math.Round(.Item("原価単価", rowno).Value, 0)
                    End If
                    If IsDBNull((.Item("原価数量", rowno).Value)) = False Then
                        JKak = (.Item("原価数量", rowno).Value)
                    End If
                    If IsDBNull((.Item("提出単価", rowno).Value)) = False Then
                        EigyoTa = Math.Round(.Item("提出単価", rowno).Value, 0)
                    End If
                    If IsDBNull((.Item("提出数量", rowno).Value)) = False Then
                        EigyoSu = (.Item("提出数量", rowno).Value)
                    End If
                    If IsDBNull((.Item("数量掛率", rowno).Value)) = False Then
                        ' The rate is kept as a Single, so fractional rates such as 1.05 survive.
                        Suryo = CSng((.Item("数量掛率", rowno).Value))
                    End If
                    If IsDBNull((.Item("単価掛率", rowno).Value)) = False Then
                        Tanka = (.Item("単価掛率", rowno).Value)
                    End If
                    If IsDBNull((.Item("工量", rowno).Value)) = False Then
                        Kou = (.Item("工量", rowno).Value)
                    End If

                    ' Only the rate that was edited is applied, and it is skipped when the rate or
                    ' the cost value is 0 or empty. Writing 提出数量 raises CellValueChanged, so
                    ' ValChg then recomputes 提出合計 and 数量掛率 for the row.
                    If .Columns(colno).Name = "数量掛率" AndAlso JKak <> 0 AndAlso Suryo <> 0 Then
                        .Item("提出数量", rowno).Value = Kake(JKak, Suryo, 1)
                    End If

                    If .Columns(colno).Name = "単価掛率" AndAlso GKak <> 0 AndAlso Tanka <> 0 Then
                        .Item("提出単価", rowno).Value = Kake(GKak, Tanka, 1)
                    End If
                End If
                ' Runs after every edit, including columns that needed no recalculation, so the
                ' totals always reflect the grid.
                ZaiSumCalc()
            Catch ex As Exception
                MsgBox("計算処理ができませんでした" & vbCrLf & "入力した値が不正です")
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Same flow as the DataGridView1 handler, with three differences. Cost and submitted prices
    ''' are converted to Integer implicitly rather than through Math.Round. Totals are refreshed
    ''' with KeiSumCalc. Errors are reported through ErrMsg with the exception details.
    ''' </summary>
    Private Sub DataGridView2_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEndEdit
        With DataGridView2
            Dim colno As Integer
            Dim rowno As Integer
            Dim GKak As Integer
            Dim JKak As Integer
            Dim EigyoTa As Integer
            Dim EigyoSu As Integer
            Dim Suryo As Single
            Dim Tanka As Single
            Dim Kou As Single
            ''汎用　DatagridView.CellEndEdit
            Try
                If keiCalcFlg = False Then
                    Exit Sub
                End If
                If ZaiCalcFlg = False Then
                    Exit Sub
                End If
                colno = e.ColumnIndex
                rowno = e.RowIndex
                If LenB(.Item("材料名", rowno).Value.ToString + .Item("規格", rowno).Value.ToString) > ZaiMojiCnt Then
                    .Item("材料番号", rowno).Style.BackColor = My.Settings.Col1
                Else
                    .Item("材料番号", rowno).Style.BackColor = .DefaultCellStyle.BackColor
                End If

                If .Columns(colno).Name = "数量掛率" Or .Columns(colno).Name = "単価掛率" Then
                    JKak = 0
                    If IsDBNull((.Item("原価単価", rowno).Value)) = False Then
                        GKak = (.Item("原価単価", rowno).Value)
                    End If
                    If IsDBNull((.Item("原価数量", rowno).Value)) = False Then
                        JKak = (.Item("原価数量", rowno).Value)
                    End If
                    If IsDBNull((.Item("提出単価", rowno).Value)) = False Then
                        EigyoTa = (.Item("提出単価", rowno).Value)
                    End If
                    If IsDBNull((.Item("提出数量", rowno).Value)) = False Then
                        EigyoSu = (.Item("提出数量", rowno).Value)
                    End If
                    If IsDBNull((.Item("数量掛率", rowno).Value)) = False Then
                        Suryo = (.Item("数量掛率", rowno).Value)
                    End If
                    If IsDBNull((.Item("単価掛率", rowno).Value)) = False Then
                        Tanka = (.Item("単価掛率", rowno).Value)
                    End If
                    If IsDBNull((.Item("工量", rowno).Value)) = False Then
                        Kou = (.Item("工量", rowno).Value)
                    End If

                    If .Columns(colno).Name = "数量掛率" AndAlso JKak <> 0 AndAlso Suryo <> 0 Then
                        .Item("提出数量", rowno).Value = Kake(JKak, Suryo, 1)
                    End If

                    If .Columns(colno).Name = "単価掛率" AndAlso GKak <> 0 AndAlso Tanka <> 0 Then
                        .Item("提出単価", rowno).Value = Kake(GKak, Tanka, 1)
                    End If
                End If
                KeiSumCalc()
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        ' Sets the IME by column index: Hiragana for the first set of columns and Off for the
        ' second. Any other index keeps whichever mode was set last.
        Select Case e.ColumnIndex
            Case 4, 5, 7, 12
                'ひらがな 
                DataGridView1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
            Case 6, 8, 9, 10, 11
                DataGridView1.ImeMode = System.Windows.Forms.ImeMode.Off
        End Select
    End Sub
    ''' <summary>
    ''' Same scheme as DataGridView1 but with this grid's own column indices. These lists must be
    ''' updated if the grid's columns are added or reordered.
    ''' </summary>
    Private Sub DataGridView2_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEnter
        Select Case e.ColumnIndex
            Case 10, 11, 13, 18
                'ひらがな 
                DataGridView2.ImeMode = System.Windows.Forms.ImeMode.Hiragana

            Case 12, 14, 16, 17
                DataGridView2.ImeMode = System.Windows.Forms.ImeMode.Off
        End Select
    End Sub
    ''' <summary>
    ''' Both grids share ValChg, so a change to it affects both.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        ValChg(e, DataGridView1)
    End Sub
    Private Sub DataGridView2_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValueChanged
        ValChg(e, DataGridView2)
    End Sub

    ''' <summary>
    ''' Recomputes the derived cells of one row after a price, quantity or labour cell changes. Each
    ''' input cell is read into a local, treating empty as 0, and then the recalculation for the
    ''' changed column is chosen. Writes made here raise CellValueChanged again and re-enter this
    ''' method for the written column.
    ''' </summary>
    Private Sub ValChg(e As DataGridViewCellEventArgs, Dg As DataGridView)
        Dim colno As Integer
        Dim rowno As Integer
        Dim GKak As Integer
        Dim JKak As Integer
        Dim KTan As Integer
        Dim KSuu As Integer
        Dim Suryo As Single
        Dim Tanka As Single
        Dim Kou As Single
        ''汎用　DatagridView.CellValueChanged
        Try
            If keiCalcFlg = False Then
                Exit Sub
            End If
            If ZaiCalcFlg = False Then
                Exit Sub
            End If
            colno = e.ColumnIndex
            rowno = e.RowIndex
            ' These columns are only ever outputs or text, so returning here stops the recursion.
            ' For example, editing 原価単価 writes 提出単価, which re-enters for 提出単価 and writes 提出合計 and
            ' 単価掛率; the 単価掛率 write then ends at this check.
            If Dg.Columns(colno).Name = "材料名" Then Exit Sub
            If Dg.Columns(colno).Name = "規格" Then Exit Sub
            If Dg.Columns(colno).Name = "備考" Then Exit Sub
            If Dg.Columns(colno).Name = "原価合計" Then Exit Sub
            If Dg.Columns(colno).Name = "提出合計" Then Exit Sub
            If Dg.Columns(colno).Name = "数量掛率" Then Exit Sub
            If Dg.Columns(colno).Name = "単価掛率" Then Exit Sub
            If Dg.Columns(colno).Name = "工量合計" Then Exit Sub
            If Dg.Columns(colno).Name = "単位" Then Exit Sub
            If Dg.Columns(colno).Name = "No" Then Exit Sub

            ' The locals are reset so that an empty cell in this row counts as 0.
            GKak = 0
            KTan = 0
            JKak = 0
            KSuu = 0
            Suryo = 0
            Tanka = 0
            Dim Kou1 As Single = 0
            Kou = 0.00
            If IsDBNull((Dg.Item("原価単価", rowno).Value)) = False Then
                ' Prices are rounded to whole numbers, while the rates and 工量 are read as Single
                ' to keep fractions.
                GKak = Math.Round(Dg.Item("原価単価", rowno).Value, 0)
            End If
            If IsDBNull((Dg.Item("原価数量", rowno).Value)) = False Then
                JKak = (Dg.Item("原価数量", rowno).Value)
            End If
            If IsDBNull((Dg.Item("提出単価", rowno).Value)) = False Then
                KTan = Math.Round(Dg.Item("提出単価", rowno).Value, 0)
            End If
            If IsDBNull((Dg.Item("提出数量", rowno).Value)) = False Then
                KSuu = (Dg.Item("提出数量", rowno).Value)
            End If
            If IsDBNull((Dg.Item("数量掛率", rowno).Value)) = False Then
                Suryo = CSng((Dg.Item("数量掛率", rowno).Value))
            End If
            If IsDBNull((Dg.Item("単価掛率", rowno).Value)) = False Then
                Tanka = CSng((Dg.Item("単価掛率", rowno).Value))
            End If
            If IsDBNull((Dg.Item("工量", rowno).Value)) = False Then
                Kou1 = CSng((Dg.Item("工量", rowno).Value))
            End If

            ' Entering 0 or clearing 原価単価 makes GKak 0. NullSet then clears both 原価単価 and 原価合計
            ' instead of storing 0.
            If Dg.Columns(colno).Name = "原価単価" Then
                If GKak <> 0 Then
                    If JKak <> 0 Then
                        Dg.Item("原価合計", rowno).Value = Kake(GKak, JKak, 1)
                    End If
                    If Tanka <> 0 Then
                        ' Writing 提出単価 cascades: the re-entered call recomputes 提出合計 and 単価掛率 from
                        ' the new value.
                        Dg.Item("提出単価", rowno).Value = Kake(GKak, Tanka, 1)
                    End If
                Else
                    NullSet("原価単価", Dg, rowno)
                End If
            End If
            If Dg.Columns(colno).Name = "原価数量" Then
                If JKak <> 0 Then
                    If Kou1 <> 0 Then
                        ' 工量合計 is computed through Kake with factor 0.01, whereas the money totals
                        ' use factor 1.
                        Dg.Item("工量合計", rowno).Value = Kake(JKak, Kou1, 0.01)
                    End If
                    If Suryo <> 0 Then
                        Dg.Item("提出数量", rowno).Value = Kake(JKak, Suryo, 1)
                    End If
                    If GKak <> 0 Then
                        Dg.Item("原価合計", rowno).Value = Kake(GKak, JKak, 1)
                    End If
                Else
                    NullSet("原価数量", Dg, rowno)
                End If
            End If
            If Dg.Columns(colno).Name = "提出単価" Then
                If KTan <> 0 Then
                    ' 提出合計 is recomputed only when both the submitted price and the submitted
                    ' quantity are non-zero. If the quantity is empty, the old total stays.
                    If KSuu <> 0 Then
                        Dg.Item("提出合計", rowno).Value = Kake(KTan, KSuu, 1)
                        If GKak <> 0 Then
                            ' The unit-price rate is derived from submitted and cost prices
                            ' through Wari with factor 0.001. The resulting write to 単価掛率 ends at
                            ' the early-exit list above.
                            Dg.Item("単価掛率", rowno).Value = Wari(KTan, GKak, 0.001)
                        End If
                    End If
                Else
                    NullSet("提出単価", Dg, rowno)
                End If
            End If
            If Dg.Columns(colno).Name = "提出数量" Then
                If KSuu <> 0 Then
                    If KTan <> 0 Then
                        Dg.Item("提出合計", rowno).Value = Kake(KTan, KSuu, 1)
                        If JKak <> 0 Then
                            ' The quantity rate mirrors the price rate: Wari of submitted over
                            ' cost quantity with factor 0.001.
                            Dg.Item("数量掛率", rowno).Value = Wari(KSuu, JKak, 0.001)
                        End If
                    End If
                Else
                    NullSet("提出数量", Dg, rowno)
                End If
            End If
            If Dg.Columns(colno).Name = "工量" Then
                If JKak <> 0 Then
                    ' With a cost quantity present, 工量合計 is rewritten even when 工量 is empty, since
                    ' Kou1 is then 0. Without a cost quantity, 工量合計 is blanked.
                    Dg.Item("工量合計", rowno).Value = Kake(JKak, Kou1, 0.01)
                Else
                    Dg.Item("工量合計", rowno).Value = DBNull.Value
                End If
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the named input and the total that depends on it, leaving the other cells alone. Any
    ''' column name other than the four listed does nothing.
    ''' </summary>
    Private Sub NullSet(colname As String, Dg As DataGridView, row As Integer)
        Select Case colname
            Case "原価単価"
                Dg.Item("原価単価", row).Value = DBNull.Value
                Dg.Item("原価合計", row).Value = DBNull.Value
            Case "原価数量"
                Dg.Item("原価数量", row).Value = DBNull.Value
                Dg.Item("原価合計", row).Value = DBNull.Value
            Case "提出単価"
                Dg.Item("提出単価", row).Value = DBNull.Value
                Dg.Item("提出合計", row).Value = DBNull.Value
            Case "提出数量"
                Dg.Item("提出数量", row).Value = DBNull.Value
                Dg.Item("提出合計", row).Value = DBNull.Value
        End Select
    End Sub
    ''' <summary>
    ''' Both grids pass themselves to L_Sync whenever a column width changes.
    ''' </summary>
    Private Sub DataGridView1_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged
        L_Sync(sender)
    End Sub
    Private Sub DataGridView2_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView2.ColumnWidthChanged
        L_Sync(sender)
    End Sub
    ''' <summary>
    ''' Walks every row of Dg. With SumFlg, it adds up the cost, submitted and labour totals and
    ''' shows them in the labels. With ColFlg, it fills 分類名 and sets cell colours.
    ''' </summary>
    Private Sub RefSet(Dg As DataGridView, SumFlg As Boolean, ColFlg As Boolean)
        Try
            Dim pos As Integer
            ''単品のDatagriidviewの現在のPositionを保存
            If Dg Is DataGridView1 Then
                pos = ZaiBSce.Position
            Else
                pos = KeiBsce.Position
            End If
            Dim BuDr As DataRowView
            Dim Pr As DataRow
            Dim ZaiGen As Integer
            Dim ZaiTei As Integer
            Dim KouSum As Single
            '集計データー
            For Each row As DataGridViewRow In Dg.Rows
                If SumFlg = True Then
                    ' A row's total is counted only when both of its inputs are present, so a
                    ' stale total left beside a blank input is ignored.
                    If IsDBNull(row.Cells("原価数量").Value) = False And IsDBNull(row.Cells("原価単価").Value) = False Then
                        ' The money totals accumulate into Integers and the labour total into a
                        ' Single.
                        ZaiGen += row.Cells("原価合計").Value
                    End If
                    If IsDBNull(row.Cells("提出数量").Value) = False And IsDBNull(row.Cells("提出単価").Value) = False Then
                        ZaiTei += row.Cells("提出合計").Value
                    End If
                    If IsDBNull(row.Cells("工量").Value) = False And IsDBNull(row.Cells("原価数量").Value) = False Then
                        KouSum += row.Cells("工量合計").Value
                    End If

                End If
                If ColFlg = True Then
                    If LogSetFlg Then
                        My.Application.Log.WriteEntry(Date.Now.ToString & " : RefSet内ColFlgがTrue")
                    End If
                    If LogSetFlg Then
                        My.Application.Log.WriteEntry("For Each BuDr In BuViewを実行")
                    End If
                    ' Each BuView entry is tried in turn; the first match fills 分類名 and ends the
                    ' search.
                    For Each BuDr In BuView
                        ' Class names are matched on the first four characters of 分類コード. A code
                        ' shorter than four characters is compared whole.
                        If Microsoft.VisualBasic.Left(row.Cells("分類コード").Value.ToString, 4) = BuDr("分類コード") Then
                            row.Cells("分類名").Value = BuDr("分類名")
                            Exit For
                        End If
                        If LogSetFlg Then
                            My.Application.Log.WriteEntry(" For Each pr In LoadBunMasterTbl.Rowsを実行")
                        End If
                        ' The master-table scan runs once after every BuView entry that does not
                        ' match, so a code missing from BuView is still looked up there.
                        For Each Pr In LoadZairyoMaster.LoadBunMasterTbl.Rows
                            If Microsoft.VisualBasic.Left(row.Cells("分類コード").Value.ToString, 4) = Pr("分類コード") Then
                                row.Cells("分類名").Value = Pr("分類名")
                                Exit For
                            End If
                        Next
                    Next
                    If LenB(row.Cells("材料名").Value.ToString + row.Cells("規格").Value.ToString) > ZaiMojiCnt Then
                        row.Cells("材料番号").Style.BackColor = My.Settings.Col1
                    Else
                        row.Cells("材料番号").Style.BackColor = Dg.DefaultCellStyle.BackColor
                    End If
                    ' A 分類コード longer than four characters marks 材料名 in LightSteelBlue; other rows
                    ' get the grid's default colour.
                    If row.Cells("分類コード").Value.ToString.Length > 4 Then
                        row.Cells("材料名").Style.BackColor = Color.LightSteelBlue
                    Else
                        row.Cells("材料名").Style.BackColor = Dg.DefaultCellStyle.BackColor
                    End If
                End If
            Next
            If SumFlg = True Then
                If Dg Is DataGridView1 Then
                    ' Only DataGridView1 updates the shared ZaiGenSum, ZaiTeiSum and AllKouSum;
                    ' DataGridView2 updates its labels alone.
                    ZaiGenSum = ZaiGen
                    ZaiTeiSum = ZaiTei
                    AllKouSum = KouSum
                    ' The labels show grouped whole numbers, so 1234567 becomes "1,234,567";
                    ' labour shows two decimals, so 12.5 becomes "12.50".
                    Label13.Text = (ZaiGenSum).ToString("#,##0")
                    Label_ZaiGen.Text = (ZaiGenSum).ToString("#,##0")
                    Label14.Text = (ZaiTeiSum).ToString("#,##0")
                    Label_ZaiTei.Text = (ZaiTeiSum).ToString("#,##0")
                    Label15.Text = (AllKouSum).ToString("#,##0.00")
                    Label_KouSum.Text = (AllKouSum).ToString("#,##0.00")
                ElseIf Dg Is DataGridView2 Then
                    Label23.Text = (ZaiGen).ToString("#,##0")
                    Label_KeiGen.Text = (ZaiGen).ToString("#,##0")
                    Label24.Text = (ZaiTei).ToString("#,##0")
                    Label_KeiTei.Text = (ZaiTei).ToString("#,##0")
                End If
            End If
        Catch ex As Exception
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Handles the Delete key when whole rows are selected in DataGridView1. After a confirmed
    ''' deletion it saves and reloads the data, re-totals, and scrolls back to the rows of class
    ''' Bcode.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        With DataGridView1
            Try
                Dim Ksu As Integer
                Dim Row As DataGridViewRow
                Ksu = .SelectedRows.Count
                Dim zaiRowCode As Integer

                If Ksu <> 0 Then
                    If e.KeyCode = Keys.Delete Then
                        If MessageBox.Show(
                      "選択した項目は " & Ksu & " 件あります" & vbCrLf & "この項目を削除しますか", "削除の確認",
                      MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                            For Each Row In .SelectedRows
                                ' The uncommitted new row has no data row behind it, so it is
                                ' skipped.
                                If Row.IsNewRow = False Then
                                    CType(Row.DataBoundItem, DataRowView).Delete()
                                End If
                            Next
                        End If
                        ' This block runs after the dialog whether or not the deletion was
                        ' confirmed. EndEdit commits pending edits before ZaiNoSet and
                        ' WriteZaiZaidata run.
                        ZaiBSce.EndEdit()
                        ZaiNoSet()
                        WriteZaiZaidata()
                        ' Clearing first stops Fill from adding the reloaded rows alongside the
                        ' old ones.
                        ZaiZaiTbl.Clear()
                        ZaiZaiDadp.Fill(Dset, "ZaiZaitbl")
                        ZaiSumCalc()
                        ' Both flags are set so that totals, class names and colours are all
                        ' rebuilt for the reloaded rows.
                        RefSet(DataGridView1, True, True)
                        Ksu = 0
                        ' Ksu is reused as a row counter to find the first row whose 分類コード equals
                        ' Bcode. If no row matches, zaiRowCode stays 0 and the grid scrolls to the
                        ' top.
                        For Each DgRow As DataGridViewRow In .Rows
                            If DgRow.Cells("分類コード").Value = Bcode Then
                                zaiRowCode = Ksu
                                Exit For
                            End If
                            Ksu += 1
                        Next
                        ' Setting FirstDisplayedScrollingRowIndex on an empty grid would fail, so
                        ' this guard skips the scroll when there are no rows.
                        If .RowCount <> 0 Then
                            .FirstDisplayedScrollingRowIndex = zaiRowCode
                            ZaiBSce.Position = zaiRowCode
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try

        End With
    End Sub

End Class
