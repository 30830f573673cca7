' Backs the labor/other grid, the checks run before the form closes, and the header labels that
' sit over both grids. Deleting rows in DataGridView2 marks them deleted, writes the table,
' refills it from the adapter, recalculates totals and scrolls back to the row matching Bcode. The
' shared flags keiCalcFlg and ZaiCalcFlg decide whether grid data errors are reported, and
' ZaicontChkFlg turns the close-time checks off once the user asks for that. The column checkboxes
' show or hide columns, save their state to the INI file and then call L_Sync, which lines the
' labels up with the visible columns. The return button saves only when the checks pass; the
' cancel button always saves and closes.
Imports System.Data.OleDb

Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

#Region " 労務その他 "
    Private Sub DataGridView2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView2.KeyDown

        With DataGridView2
            Try

                ' Deletion acts only when at least one row is selected; with none selected, the
                ' Delete key does nothing here.
                Dim dg_RowCount As Integer = .SelectedRows.Count
                Dim ret As Integer

                If dg_RowCount <> 0 Then
                    If e.KeyCode = Keys.Delete Then
                        ' The prompt includes the selection count, so selecting three rows
                        ' produces a message with 3 in it.
                        ret = MessageBox.Show("選択した項目は " & dg_RowCount & " 件あります" & vbCrLf & "この項目を削除しますか", "削除の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If ret = DialogResult.Yes Then
                            For Each li As DataGridViewRow In .SelectedRows
                                ' The grid's new-row placeholder has no bound DataRowView, so
                                ' casting and deleting it would fail with a null reference.
                                If li.IsNewRow = False Then
                                    ' Deleting through the DataRowView marks the underlying
                                    ' DataRow as deleted, so the write that follows can see it,
                                    ' instead of just dropping a grid row.
                                    CType(li.DataBoundItem, DataRowView).Delete()
                                End If
                            Next
                        End If

                        ' This refresh sequence runs after the prompt whether the answer was Yes
                        ' or No. EndEdit first commits any pending edit on the binding source.
                        KeiBsce.EndEdit()
                        ' While keiCalcFlg is False, both DataError handlers skip their message,
                        ' so the clear and refill below cannot raise prompts.
                        keiCalcFlg = False
                        KeiNoset()
                        ' The write must come before the Clear, or any pending changes and
                        ' deletions would be discarded unsaved. Clearing before Fill leaves the
                        ' table holding only the rows read back.
                        WriteZaiKeidata()
                        ZaiKeiTbl.Clear()
                        ZaiKeiDadp.Fill(Dset, "ZaiKeitbl")
                        ' keiCalcFlg is restored before KeiSumCalc, so totals are calculated on
                        ' the refilled rows and error reporting is active again.
                        keiCalcFlg = True
                        KeiSumCalc()

                        RefSet(DataGridView2, True, True)

                        ' Finds the first row whose 分類コード equals Bcode. If the match is the third
                        ' row, rowIdx becomes 2. With no match, rowIdx stays 0 and the view
                        ' returns to the top.
                        Dim rowIdx As Integer = 0
                        dg_RowCount = 0
                        For Each row As DataGridViewRow In .Rows
                            If row.Cells("分類コード").Value = Bcode Then
                                rowIdx = dg_RowCount
                                Exit For
                            End If
                            dg_RowCount += 1
                        Next row

                        ' Setting FirstDisplayedScrollingRowIndex on an empty grid would throw, so
                        ' positioning is skipped when no rows are left.
                        If DataGridView2.RowCount <> 0 Then
                            .FirstDisplayedScrollingRowIndex = rowIdx
                            KeiBsce.Position = rowIdx               '行番号セット
                        End If
                    End If
                End If

            Catch ex As Exception
                ' Every failure in the handler is passed to ErrMsg with its message, stack trace
                ' and failing member, and is not rethrown.
                ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
            End Try
        End With
    End Sub
#End Region

#Region "画面終了"

    ''' <summary>
    ''' Returns True when closing may continue. Returns False after switching to the offending tab
    ''' and selecting the row the user chose to correct.
    ''' </summary>
    Private Function ZaicontChk() As Boolean
        ' The default True is what an early exit, a clean pass or a caught exception all return,
        ' since False is set only just before an Exit Function.
        ZaicontChk = True

        Try

            ' Once the user ticks CheckBox1 on the dialog, every later call skips all checks while
            ' ZaicontChkFlg stays set.
            If ZaicontChkFlg Then
                Exit Function
            End If
            Dim zaicontCount As Integer

            ' Pass 1 checks DataGridView1 and pass 2 checks DataGridView2. TabControl index i - 1
            ' maps them to tabs 0 and 1.
            For i As Integer = 1 To 2
                Dim dg As DataGridView
                Dim s As String
                If i = 1 Then
                    dg = DataGridView1
                    s = "【材料のデータ】"
                Else
                    dg = DataGridView2
                    s = "【労務その他のデータ】"
                End If
                ' zaicontCount is the 1-based position of the current row, counted before any
                ' skip, so the grid index is zaicontCount - 1. The fourth row gives 4 and selects
                ' Rows(3).
                zaicontCount = 0

                For Each r As DataGridViewRow In dg.Rows
                    Dim msg As String

                    zaicontCount += 1

                    ' A row with an empty 備考 skips every later check for that row, including the
                    ' 提出数量/提出単価 pair checks.
                    If r.Cells("備考").Value.ToString.Length = 0 Then
                        Continue For
                    End If

                    If r.Cells("備考").Value.Contains("支給") And (Not IsDBNull(r.Cells("提出単価").Value)) Then
                        ' Only a nonzero 提出単価 is reported; 0 counts as no price.
                        If CType(r.Cells("提出単価").Value, Single) <> 0 Then

                            msg = s & vbCrLf & "備考に「支給」という文字が含まれているのに" & vbCrLf & "「提出単価」に金額が入っています" & vbCrLf & "材料の " & zaicontCount & " 番目です" & vbCrLf & "修正しますか？"

                            My.Forms.zaicontchk.Label1.Text = msg
                            ' OK means the user wants to correct the row. The matching tab is
                            ' shown, the row is scrolled into view and selected, and False stops
                            ' the close.
                            If My.Forms.zaicontchk.ShowDialog = DialogResult.OK Then
                                TabControl1.SelectedIndex = i - 1
                                dg.ClearSelection()
                                dg.FirstDisplayedScrollingRowIndex = zaicontCount - 1
                                dg.Rows(zaicontCount - 1).Selected = True
                                ZaicontChk = False
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If

                            ' If the dialog was not OK but CheckBox1 is ticked, all remaining
                            ' checks are abandoned for this and later calls. Otherwise checking
                            ' goes on to the next rule.
                            If My.Forms.zaicontchk.CheckBox1.Checked Then
                                ZaicontChk = True
                                ZaicontChkFlg = True
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                        End If
                    End If

                    ' 備考[撤去]とあるのに提出単価ありだったらメッセージを出す
                    If r.Cells("備考").Value.Contains("撤去") And (Not IsDBNull(r.Cells("提出単価").Value)) Then
                        ' The same nonzero-price test and dialog handling as the 支給 rule, applied
                        ' to 撤去.
                        If CType(r.Cells("提出単価").Value, Single) <> 0 Then
                            msg = s & vbCrLf & "備考に「撤去」という文字が含まれているのに" & vbCrLf & "「提出単価」に金額が入っています" & vbCrLf & "材料の " & zaicontCount & " 番目です" & vbCrLf & "修正しますか？"

                            My.Forms.zaicontchk.Label1.Text = msg
                            My.Forms.zaicontchk.StartPosition = FormStartPosition.CenterParent
                            If My.Forms.zaicontchk.ShowDialog = DialogResult.OK Then
                                TabControl1.SelectedIndex = i - 1
                                dg.ClearSelection()
                                dg.FirstDisplayedScrollingRowIndex = zaicontCount - 1
                                dg.Rows(zaicontCount - 1).Selected = True
                                ZaicontChk = False
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If

                            If My.Forms.zaicontchk.CheckBox1.Checked Then
                                ZaicontChk = True
                                ZaicontChkFlg = True
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                        End If
                    End If

                    ' 備考[別途]とあるのに提出単価ありだったらメッセージを出す
                    If r.Cells("備考").Value.Contains("別途") And (Not IsDBNull(r.Cells("提出単価").Value)) Then
                        ' The same test applied to 別途, checked against 提出単価.
                        If CType(r.Cells("提出単価").Value, Single) <> 0 Then
                            msg = s & vbCrLf & "備考に「別途」という文字が含まれているのに" & vbCrLf & "「提出単価」に金額が入っています" & vbCrLf & "材料の " & zaicontCount & " 番目です" & vbCrLf & "修正しますか？"

                            My.Forms.zaicontchk.Label1.Text = msg
                            My.Forms.zaicontchk.StartPosition = FormStartPosition.CenterParent
                            If My.Forms.zaicontchk.ShowDialog = DialogResult.OK Then
                                TabControl1.SelectedIndex = i - 1
                                dg.ClearSelection()
                                dg.FirstDisplayedScrollingRowIndex = zaicontCount - 1
                                dg.Rows(zaicontCount - 1).Selected = True
                                ZaicontChk = False
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                            If My.Forms.zaicontchk.CheckBox1.Checked Then
                                ZaicontChk = True
                                ZaicontChkFlg = True
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                        End If
                    End If

                    ' 備考[別途]とあるのに工量ありだったらメッセージを出す
                    If r.Cells("備考").Value.Contains("別途") And (Not IsDBNull(r.Cells("工量").Value)) Then
                        ' A zero 工量 moves straight to the next row, so the two quantity/price
                        ' checks below are not made for that row.
                        If CType(r.Cells("工量").Value, Single) = 0 Then Continue For
                        msg = s & vbCrLf & "備考に「別途」という文字が含まれているのに" & vbCrLf & "「工量」に数値が入っています" & vbCrLf & "材料の " & zaicontCount & " 番目です" & vbCrLf & "修正しますか？"

                        My.Forms.zaicontchk.Label1.Text = msg
                        My.Forms.zaicontchk.StartPosition = FormStartPosition.CenterParent
                        If My.Forms.zaicontchk.ShowDialog = DialogResult.OK Then
                            TabControl1.SelectedIndex = i - 1
                            dg.ClearSelection()
                            dg.FirstDisplayedScrollingRowIndex = zaicontCount - 1
                            dg.Rows(zaicontCount - 1).Selected = True
                            ZaicontChk = False
                            My.Forms.zaicontchk.Dispose()
                            Exit Function
                        End If
                        If My.Forms.zaicontchk.CheckBox1.Checked Then
                            ZaicontChk = True
                            ZaicontChkFlg = True
                            My.Forms.zaicontchk.Dispose()
                            Exit Function
                        End If
                    End If

                    ' Flags a nonzero 提出数量 whose 提出単価 is DBNull. A 提出数量 of 0 with no price passes.
                    If Not IsDBNull(r.Cells("提出数量").Value) And IsDBNull(r.Cells("提出単価").Value) Then
                        If CType(r.Cells("提出数量").Value, Single) <> 0 Then
                            msg = s & vbCrLf & "「提出数量」に数量があるのに" & vbCrLf & "「提出単価」に金額が入っていません" & vbCrLf & "材料の " & zaicontCount & " 番目です" & vbCrLf & "修正しますか？"

                            My.Forms.zaicontchk.Label1.Text = msg
                            My.Forms.zaicontchk.StartPosition = FormStartPosition.CenterParent
                            If My.Forms.zaicontchk.ShowDialog = DialogResult.OK Then
                                TabControl1.SelectedIndex = i - 1
                                dg.ClearSelection()
                                dg.FirstDisplayedScrollingRowIndex = zaicontCount - 1
                                dg.Rows(zaicontCount - 1).Selected = True
                                ZaicontChk = False
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                            If My.Forms.zaicontchk.CheckBox1.Checked Then
                                ZaicontChk = True
                                ZaicontChkFlg = True
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                        End If
                    End If

                    ' The reverse case: a nonzero 提出単価 whose 提出数量 is DBNull.
                    If Not IsDBNull(r.Cells("提出単価").Value) And IsDBNull(r.Cells("提出数量").Value) Then
                        If CType(r.Cells("提出単価").Value, Single) <> 0 Then
                            msg = s & vbCrLf & "「提出単価」に金額があるのに" & vbCrLf & "「提出数量」に数量が入っていません" & vbCrLf & "材料の " & zaicontCount & " 番目です" & vbCrLf & "修正しますか？"

                            My.Forms.zaicontchk.Label1.Text = msg
                            My.Forms.zaicontchk.StartPosition = FormStartPosition.CenterParent
                            If My.Forms.zaicontchk.ShowDialog = DialogResult.OK Then
                                TabControl1.SelectedIndex = i - 1
                                dg.ClearSelection()
                                dg.FirstDisplayedScrollingRowIndex = zaicontCount - 1
                                dg.Rows(zaicontCount - 1).Selected = True
                                ZaicontChk = False
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                            If My.Forms.zaicontchk.CheckBox1.Checked Then
                                ZaicontChk = True
                                ZaicontChkFlg = True
                                My.Forms.zaicontchk.Dispose()
                                Exit Function
                            End If
                        End If
                    End If

                Next r
            Next i

        Catch ex As Exception
            ' Errors are reported and the function returns its current value, which is True unless
            ' a False was already set.
            ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try

    End Function

#Region "数値入力時エラー"
    '数値を入力しないと起きるエラー,_05/07/25
    Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Only when both calc flags are True is the message shown and the event cancelled. During
        ' a refill, when keiCalcFlg is False, the event is left untouched and nothing is shown.
        If keiCalcFlg = True AndAlso ZaiCalcFlg = True Then
            MsgBox("正しい数値を入力してください")
            e.Cancel = True
        End If
    End Sub
#End Region '数値入力時エラー

#Region "数値入力時エラー"
    Private Sub DataGridView2_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView2.DataError
        ' Same gating as DataGridView1_DataError, using the same two shared flags.
        If keiCalcFlg = True AndAlso ZaiCalcFlg = True Then
            MsgBox("正しい数値を入力してください")
            e.Cancel = True
        End If
    End Sub
#End Region '数値入力時エラー

#Region "水平スクロール"
    Private Sub DataGridView1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        With DataGridView1
            ' Vertical scrolling is ignored. For horizontal scrolling, each label moves by the
            ' scroll delta: OldValue 100 and NewValue 140 shift every label 40 pixels left,
            ' keeping it over its columns.
            If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then

                Label11.Left += e.OldValue - e.NewValue
                Label12.Left += e.OldValue - e.NewValue
                Label13.Left += e.OldValue - e.NewValue
                Label14.Left += e.OldValue - e.NewValue
                Label15.Left += e.OldValue - e.NewValue
            End If
        End With
    End Sub
#End Region '水平スクロール

#Region "水平スクロール"
    Private Sub DataGridView2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView2.Scroll

        With DataGridView2
            If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then

                ' Labels 21 to 24 follow DataGridView2 the same way; this grid has no fifth label.
                Label21.Left += e.OldValue - e.NewValue
                Label22.Left += e.OldValue - e.NewValue
                Label23.Left += e.OldValue - e.NewValue
                Label24.Left += e.OldValue - e.NewValue
            End If
        End With
    End Sub
#End Region '水平スクロール
    ''' <summary>
    ''' Shows or hides the 規格 column, then saves the checkbox state under the Utiwake section so it
    ''' can be restored later.
    ''' </summary>
    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        ChkSet(DataGridView1, sender, "規格")
        INI.WriteINI("Utiwake", "ZaiKikaku", CheckBox11.Checked)
    End Sub

    ''' <summary>
    ''' Same pattern for 単価掛率 in the material grid, under the ZaiTanKake key.
    ''' </summary>
    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        ChkSet(DataGridView1, sender, "単価掛率")
        INI.WriteINI("Utiwake", "ZaiTanKake", CheckBox12.Checked)
    End Sub

    ''' <summary>
    ''' Same pattern for 数量掛率 in the material grid, under ZaiSuuKake.
    ''' </summary>
    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        ChkSet(DataGridView1, sender, "数量掛率")
        INI.WriteINI("Utiwake", "ZaiSuuKake", CheckBox13.Checked)
    End Sub

    ''' <summary>
    ''' The labor/other grid counterparts use keys starting with Kei and change DataGridView2
    ''' columns.
    ''' </summary>
    Private Sub CheckBox21_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox21.CheckedChanged
        ChkSet(DataGridView2, sender, "規格")
        INI.WriteINI("Utiwake", "KeiKIkaku", CheckBox21.Checked)
    End Sub

    Private Sub CheckBox22_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox22.CheckedChanged
        ChkSet(DataGridView2, sender, "単価掛率")
        INI.WriteINI("Utiwake", "KeiTanKake", CheckBox22.Checked)
    End Sub

    Private Sub CheckBox23_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox23.CheckedChanged
        ChkSet(DataGridView2, sender, "数量掛率")
        INI.WriteINI("Utiwake", "KeiSuuKake", CheckBox23.Checked)
    End Sub

    ''' <summary>
    ''' The column is located by the name in str, so a name missing from the grid throws. Select
    ''' Case True runs the first case that is True, which makes the column's visibility follow
    ''' ChkBox.Checked.
    ''' </summary>
    Private Sub ChkSet(ByVal dg As DataGridView, ByVal ChkBox As CheckBox, ByVal str As String)
        Select Case True
            Case ChkBox.Checked
                dg.Columns(str).Visible = True
            Case Else
                dg.Columns(str).Visible = False
        End Select
        ' Showing or hiding a column moves every column to its right, so the labels are realigned
        ' right after.
        L_Sync(dg)
    End Sub

    Private Sub L_Sync(ByVal dgv As DataGridView)
        Dim st As Integer

        ' Left edge of the cost header group in client pixels: a fixed 22, plus the four leading
        ' columns, minus this grid's horizontal scroll. With widths 60, 80, 120, 100 and a scroll
        ' offset of 40, st is 22 + 360 - 40 = 342. A hidden 規格 takes another 100 off below.
        st = 22 + dgv.Columns("材料番号").Width + dgv.Columns("分類名").Width + dgv.Columns("材料名").Width + dgv.Columns("規格").Width - dgv.HorizontalScrollingOffset

        ' DataGridView1 drives Label11 to Label15; any other grid drives Label21 to Label24.
        If dgv Is DataGridView1 Then
            '材料
            Label11.Width = dgv.Columns("原価数量").Width + dgv.Columns("単位").Width + dgv.Columns("原価単価").Width + dgv.Columns("原価合計").Width
            ' Label12 spans 提出数量, 提出単価 and 提出合計. Labels 13 to 15 each span a single total column.
            Label12.Width = dgv.Columns("提出数量").Width + dgv.Columns("提出単価").Width + dgv.Columns("提出合計").Width
            Label13.Width = dgv.Columns("原価合計").Width
            Label14.Width = dgv.Columns("提出合計").Width
            Label15.Width = dgv.Columns("工量合計").Width

            ' A hidden column still reports its Width, so its width is taken off st to keep the
            ' labels from drifting right.
            If dgv.Columns("規格").Visible = False Then st = st - dgv.Columns("規格").Width

            ' I1 is the left edge of 原価合計. With st 342 and widths 60, 40 and 80, I1 is 522.
            Dim I1 As Integer = st + dgv.Columns("原価数量").Width + dgv.Columns("単位").Width + dgv.Columns("原価単価").Width
            ' I2 is the left edge of 提出合計, found by adding 原価合計, 提出数量 and 提出単価 to I1.
            Dim I2 As Integer = I1 + dgv.Columns("原価合計").Width + dgv.Columns("提出数量").Width + dgv.Columns("提出単価").Width
            ' I3 is the left edge of 工量合計, found by adding 提出合計, 工量 and both factor columns.
            ' Hidden factor columns are subtracted next.
            Dim I3 As Integer = I2 + dgv.Columns("提出合計").Width + dgv.Columns("工量").Width + dgv.Columns("単価掛率").Width + dgv.Columns("数量掛率").Width
            If dgv.Columns("単価掛率").Visible = False Then I3 = I3 - dgv.Columns("単価掛率").Width
            If dgv.Columns("数量掛率").Visible = False Then I3 = I3 - dgv.Columns("数量掛率").Width

            ' Label11 starts at st and Label12 begins where Label11 ends, so the two group headers
            ' touch.
            Label11.Left = st
            Label12.Left = st + Label11.Width
            Label13.Left = I1
            Label14.Left = I2
            Label15.Left = I3

        Else
            '労務その他
            Label21.Width = dgv.Columns("原価数量").Width + dgv.Columns("単位").Width + dgv.Columns("原価単価").Width + dgv.Columns("原価合計").Width
            Label22.Width = dgv.Columns("提出数量").Width + dgv.Columns("提出単価").Width + dgv.Columns("提出合計").Width
            Label23.Width = dgv.Columns("原価合計").Width
            Label24.Width = dgv.Columns("提出合計").Width

            ' The labor/other branch uses the same positioning rules as the material branch.
            If dgv.Columns("規格").Visible = False Then
                st = st - dgv.Columns("規格").Width
            End If

            Dim I1 As Integer = st + dgv.Columns("原価数量").Width + dgv.Columns("単位").Width + dgv.Columns("原価単価").Width
            Dim I2 As Integer = I1 + dgv.Columns("原価合計").Width + dgv.Columns("提出数量").Width + dgv.Columns("提出単価").Width
            Dim I3 As Integer = I2 + dgv.Columns("提出合計").Width + dgv.Columns("工量").Width + dgv.Columns("単価掛率").Width + dgv.Columns("数量掛率").Width

            If dgv.Columns("単価掛率").Visible = False Then I3 = I3 - dgv.Columns("単価掛率").Width
            If dgv.Columns("数量掛率").Visible = False Then I3 = I3 - dgv.Columns("数量掛率").Width

            ' Label21 and Label22 form the adjacent group headers, and Label23 and Label24 sit
            ' over the two total columns.
            Label21.Left = st
            Label22.Left = st + Label21.Width
            Label23.Left = I1
            Label24.Left = I2
        End If
    End Sub

    '◇戻りボタン-------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' With OrElse, ZaicontChk runs only when UtiwakeDataChk is True. If it returns False,
        ' nothing is saved and the form stays open.
        Dim cb As OleDbCommandBuilder

        ' ver.2.1.1差異バグ修正_05/11/22
        If UtiwakeDataChk = False OrElse ZaicontChk() Then
            ' Marks the first KoujiKoumokuTbl row complete before the adapter writes that table.
            KoujiKoumokuTbl.Rows(0)("完了Chk") = True

            ' The command builder attached to the adapter generates the update commands that
            ' Update needs.
            cb = New OleDbCommandBuilder
            cb.DataAdapter = KoujiKoumokuDadp

            KoujiKoumokuDadp.Update(Dset, "KoujiKoumokuTbl")
            ' Material and labor/other data are written after the header table, and Close runs
            ' last.
            WriteZaiZaidata()
            WriteZaiKeidata()
            Close()
        End If

    End Sub
    '◇戻りボタン終了-------------------------

    '◇キャンセルボタン-------------------------
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' With Editflg set, pending edits on both binding sources are discarded before anything is
        ' written, and 完了Chk is stored as False.
        If Editflg Then
            ZaiBSce.CancelEdit()
            KeiBsce.CancelEdit()
            KoujiKoumokuTbl.Rows(0)("完了Chk") = False
            Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder()
            cb.DataAdapter = KoujiKoumokuDadp
            KoujiKoumokuDadp.Update(Dset, "KoujiKoumokuTbl")

        End If
        ' These writes and Close run whether or not Editflg was set.
        WriteZaiZaidata()
        WriteZaiKeidata()
        Close()
    End Sub
    '◇キャンセルボタン終了-------------------------
#End Region  '画面終了
End Class
