' Handles editing in the unit-price breakdown form, which has two grids, DataGridView1 and
' DataGridView2. Grid edits round unit prices to whole numbers, and the context-menu items push
' either a BikouTbl preset (rows 0–9) or a typed factor into the selected rows through Chgzaimode.
' That method then recalculates, scrolls back to the row whose 分類コード equals Bcode, and calls
' RefSet. The combo boxes count characters and keep a typed-entry history, gated by the shared
' KeyInFlg. ToolStripButton4 edits BikouTbl and TanniTbl in BikouSet_F and writes them to the
' database, and KakeSet sets the shared KouRitu and TanRitu from the remark chosen in ZaiInCb18.
Imports System.Data.OleDb

Partial Public Class Utiwake_F
    Inherits System.Windows.Forms.Form

#Region "セルバリデート"
    ''' <summary>
    ''' Rounds 原価単価 and 提出単価 to whole numbers once the user leaves the cell. Math.Round with 0
    ''' digits uses round-half-to-even, so 1234.5 becomes 1234 and 1235.5 becomes 1236. Blank cells
    ''' stay DBNull because of the IsDBNull guard.
    ''' </summary>
    Private Sub DataGridView1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated
        With Me.DataGridView1
            If .Columns.Item(e.ColumnIndex).Name = "原価単価" AndAlso _
                IsDBNull(.Item("原価単価", e.RowIndex).Value) = False Then
                .Item("原価単価", e.RowIndex).Value = Math.Round(.Item("原価単価", e.RowIndex).Value, 0)
            End If
            If .Columns.Item(e.ColumnIndex).Name = "提出単価" AndAlso _
                IsDBNull(.Item("提出単価", e.RowIndex).Value) = False Then
                .Item("提出単価", e.RowIndex).Value = Math.Round(.Item("提出単価", e.RowIndex).Value, 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same rounding as DataGridView1_CellValidated, applied to DataGridView2.
    ''' </summary>
    Private Sub DataGridView2_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellValidated
        With Me.DataGridView2
            If .Columns.Item(e.ColumnIndex).Name = "原価単価" AndAlso _
                IsDBNull(.Item("原価単価", e.RowIndex).Value) = False Then
                .Item("原価単価", e.RowIndex).Value = Math.Round(.Item("原価単価", e.RowIndex).Value, 0)
            End If
            If .Columns.Item(e.ColumnIndex).Name = "提出単価" AndAlso _
                IsDBNull(.Item("提出単価", e.RowIndex).Value) = False Then
                .Item("提出単価", e.RowIndex).Value = Math.Round(.Item("提出単価", e.RowIndex).Value, 0)
            End If
        End With
    End Sub
#End Region

#Region "工事材区分切り替えToolStripMenuItem_Click/Chgzaimode"
    ''' <summary>
    ''' Items 101 to 110 pass BikouTbl row indexes 0 to 9 to Chgzaimode. The factor 1 is ignored on
    ''' that path, because only codes 100 and 101 read it.
    ''' </summary>
    Private Sub ToolStripMenuItem101_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) _
                                           Handles ToolStripMenuItem101.Click
        Call Chgzaimode(0, 1)
    End Sub
    Private Sub ToolStripMenuItem102_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) _
                                           Handles ToolStripMenuItem102.Click
        Call Chgzaimode(1, 1)
    End Sub
    Private Sub ToolStripMenuItem103_Click(ByVal sender As System.Object,
                                           ByVal e As System.EventArgs) _
                                           Handles ToolStripMenuItem103.Click
        Call Chgzaimode(2, 1)
    End Sub
    Private Sub ToolStripMenuItem104_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem104.Click
        Call Chgzaimode(3, 1)
    End Sub
    Private Sub ToolStripMenuItem105_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem105.Click
        Call Chgzaimode(4, 1)
    End Sub
    Private Sub ToolStripMenuItem106_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem106.Click
        Call Chgzaimode(5, 1)
    End Sub
    Private Sub ToolStripMenuItem107_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem107.Click
        Call Chgzaimode(6, 1)
    End Sub
    Private Sub ToolStripMenuItem108_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem108.Click
        Call Chgzaimode(7, 1)
    End Sub
    Private Sub ToolStripMenuItem109_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem109.Click
        Call Chgzaimode(8, 1)
    End Sub
    Private Sub ToolStripMenuItem110_Click(ByVal sender As System.Object,
                                            ByVal e As System.EventArgs) _
                                            Handles ToolStripMenuItem110.Click
        Call Chgzaimode(9, 1)
    End Sub

    ''' <summary>
    ''' 工事内容を変更の10項目に、Chgzaimode 0-9 が使う備考の先頭10行の名前を出す。無い行の項目は出さない。
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The order of this array must match the BikouTbl row order, because item i shows row i
        ' and its click handler passes i to Chgzaimode.
        Dim Items() As ToolStripMenuItem = {ToolStripMenuItem101, ToolStripMenuItem102, ToolStripMenuItem103, ToolStripMenuItem104, ToolStripMenuItem105,
                                            ToolStripMenuItem106, ToolStripMenuItem107, ToolStripMenuItem108, ToolStripMenuItem109, ToolStripMenuItem110}
        For i As Integer = 0 To Items.Length - 1
            ' With 3 preset rows, items 101 to 103 show those remarks and items 104 to 110 are
            ' hidden, so a click can never index past the table.
            Items(i).Available = i < BikouTbl.Rows.Count
            If i < BikouTbl.Rows.Count Then Items(i).Text = BikouTbl.Rows(i)("備考").ToString
        Next
    End Sub

    Private Sub 単価掛率を変更ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                       ByVal e As System.EventArgs) _
                                                       Handles 単価掛率を変更ToolStripMenuItem.Click

        ' Checking the selection before the prompt means the user is never asked for a factor that
        ' cannot be applied.
        If Me.DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
            Exit Sub
        End If
        Dim Str As String
        Dim Ritu As Single
        ' Loops until a number from 0.2 to 5.0 inclusive is entered. An empty reply, which is also
        ' what Cancel returns, leaves without changing anything.
        While True
            Str = InputBox("原価に対する掛率を入力してください", "単価掛率変更", "1")
            If Str = "" Then
                Exit Sub
            End If
            If IsNumeric(Str) Then
                Ritu = CSng(Str)
                If Ritu >= 0.2 And Ritu <= 5.0 Then
                    Exit While
                Else
                    MsgBox("0.2～5.0の範囲の数値を入れてください")
                End If
            End If
            MsgBox("正しい数値を入力してください")
        End While
        ' Code 100 lies outside the preset range 0–9, and Chgzaimode reads it as a unit-price
        ' factor.
        Call Chgzaimode(100, Ritu)
    End Sub
    Private Sub 数量掛率を変更ToolStripMenuItem_Click(ByVal sender As System.Object,
                                                        ByVal e As System.EventArgs) _
                                                        Handles 数量掛率を変更ToolStripMenuItem.Click

        If Me.DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
            Exit Sub
        End If
        Dim Str As String
        Dim Ritu As Single
        While True
            Str = InputBox("原価数量に対する掛率を入力してください", "数量掛率変更", "1")
            If Str = "" Then
                Exit Sub
            End If
            If IsNumeric(Str) Then
                Ritu = CSng(Str)
                If Ritu >= 0.2 And Ritu <= 5.0 Then
                    Exit While
                Else
                    MsgBox("0.2～5.0の範囲の数値を入れてください")
                End If
            End If
            MsgBox("正しい数値を入力してください")
        End While
        ' Code 101 makes Chgzaimode set 数量掛率 and derive 提出数量 from 原価数量.
        Call Chgzaimode(101, Ritu)
    End Sub
    ''' <summary>
    ''' Code 0–9 is a BikouTbl row index, 100 applies ritu to unit prices and 101 applies ritu to
    ''' quantities. These local KouRitu and TanRitu shadow the shared fields that KakeSet sets, so
    ''' this method leaves those fields unchanged.
    ''' </summary>
    Private Sub Chgzaimode(ByVal Code As Integer, ByVal ritu As Single)
        Dim xr, MyPos As Integer
        Dim KouRitu, TanRitu As Single
        Dim Dv1 As DataGridView = Me.DataGridView1
        Try
            Select Case Dv1.SelectedRows.Count
                Case 0
                    If Dv1.RowCount <> 0 Then
                        MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
                    End If
                Case Else
                    ' Only whole selected rows are changed, so the user must select rows with the
                    ' row header.
                    For Each xrow As DataGridViewRow In Dv1.SelectedRows
                        If Code = 100 Then
                            xrow.Cells("単価掛率").Value = ritu
                            If IsDBNull(xrow.Cells("原価単価").Value) = False Then
                                xrow.Cells("提出単価").Value = Kake(xrow.Cells("原価単価").Value, ritu, 1)
                            End If
                        ElseIf Code = 101 Then
                            xrow.Cells("数量掛率").Value = ritu
                            If IsDBNull(xrow.Cells("原価数量").Value) = False Then
                                xrow.Cells("提出数量").Value = Kake(xrow.Cells("原価数量").Value, ritu, 1)
                            End If
                        Else
                            ' A preset row whose 単価掛率 or 工量掛率 is DBNull makes CSng throw. The
                            ' Catch then reports the error, and rows already processed keep their
                            ' changes.
                            xrow.Cells("備考").Value = BikouTbl.Rows(Code)("備考")
                            ' KouRitu here is read from 単価掛率 and drives 提出単価, while TanRitu is
                            ' read from 工量掛率 and drives 工量. KakeSet pairs these names with the
                            ' columns the other way round.
                            KouRitu = CSng(BikouTbl.Rows(Code)("単価掛率"))
                            TanRitu = CSng(BikouTbl.Rows(Code)("工量掛率"))
                            ' A zero factor clears the cells to DBNull rather than computing zero.
                            If KouRitu = 0 Then
                                xrow.Cells("原価単価").Value = DBNull.Value
                                xrow.Cells("提出単価").Value = DBNull.Value
                            ElseIf IsDBNull(xrow.Cells("原価単価").Value) = False Then
                                xrow.Cells("提出単価").Value = Kake(xrow.Cells("原価単価").Value, KouRitu, 1)
                            End If
                            If TanRitu = 0 Then
                                xrow.Cells("工量").Value = DBNull.Value
                            ElseIf IsDBNull(xrow.Cells("工量").Value) = False Then
                                ' 工量 is written back onto itself. Applying a preset twice
                                ' therefore starts from the previous result, whereas 提出単価 is
                                ' always rebuilt from 原価単価.
                                xrow.Cells("工量").Value = Kake(xrow.Cells("工量").Value, TanRitu, 0.001)
                            End If
                        End If
                    Next
                    ' Totals are recalculated here only for the typed factors. Preset changes
                    ' leave ZaiSumCalc to other code.
                    If Code = 100 Or Code = 101 Then
                        Call ZaiSumCalc()
                    End If
                    ' Finds the row whose 分類コード equals the shared Bcode. If none matches, MyPos
                    ' stays 0 and the view goes to the top row.
                    xr = 0
                    For Each xrow As DataGridViewRow In Dv1.Rows
                        If xrow.Cells("分類コード").Value = Bcode Then
                            MyPos = xr
                            Exit For
                        End If
                        xr = xr + 1
                    Next
                    If Dv1.RowCount <> 0 Then
                        Dv1.FirstDisplayedScrollingRowIndex = MyPos
                        ' Moving ZaiBSce as well keeps the binding source's current row in step
                        ' with the scrolled grid.
                        ZaiBSce.Position = MyPos
                    End If
            End Select
            ' RefSet runs even when nothing was selected, so the grid is refreshed on every call.
            Call RefSet(Dv1, True, False)
        Catch ex As Exception
            Call ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as Chgzaimode for DataGridView2. Code 2 marks rows as 別途工事 and clears 工量 and
    ''' both prices, and code 7 sets 単価掛率 and derives 提出単価. Codes 7 and 8 recalculate totals through
    ''' KeiSumCalc, and other codes change no cells but still reposition the grid.
    ''' </summary>
    Private Sub Chgkeimode(ByVal Code As Integer, ByVal ritu As Single)
        Dim xr, MyPos As Integer
        Dim Dv2 As DataGridView = Me.DataGridView2
        Try
            Select Case Dv2.SelectedRows.Count
                Case 0
                    If Dv2.RowCount <> 0 Then
                        MsgBox("左側のセレクトボタンをクリックして行全体を選択してください")
                    End If
                Case Else
                    For Each xrow As DataGridViewRow In Dv2.SelectedRows
                        Select Case Code
                            Case 2
                                xrow.Cells("備考").Value = "別途工事"
                                xrow.Cells("工量").Value = DBNull.Value
                                xrow.Cells("原価単価").Value = DBNull.Value
                                xrow.Cells("提出単価").Value = DBNull.Value
                            Case 7
                                xrow.Cells("単価掛率").Value = ritu
                                If IsDBNull(xrow.Cells("原価単価").Value) = False Then
                                    xrow.Cells("提出単価").Value = Kake(xrow.Cells("原価単価").Value, ritu, 1)
                                End If
                        End Select
                    Next
                    If Code = 7 Or Code = 8 Then
                        Call KeiSumCalc()
                    End If
                    xr = 0
                    For Each xrow As DataGridViewRow In Dv2.Rows
                        If xrow.Cells("分類コード").Value = Bcode Then
                            MyPos = xr
                            Exit For
                        End If
                        xr = xr + 1
                    Next
                    If Dv2.RowCount <> 0 Then
                        Dv2.FirstDisplayedScrollingRowIndex = MyPos
                        KeiBsce.Position = MyPos
                    End If
            End Select
            Call RefSet(Dv2, True, False)
        Catch ex As Exception
            Call ErrMsg(ex.Message, ex.StackTrace, ex.TargetSite.ToString)
        End Try
    End Sub
#End Region

#Region "ComboBoxキー入力事項"
    ''' <summary>
    ''' Any keystroke marks the text as typed, so the Validated handler below records history only
    ''' for typed text.
    ''' </summary>
    Private Sub ZaiInCb12_KeyPress(ByVal sender As System.Object, _
                                   ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                   Handles ZaiInCb12.KeyPress, ZaiInCb13.KeyPress, _
                                           KeiInCb22.KeyPress, KeiInCb23.KeyPress
        KeyInFlg = True
    End Sub

    ''' <summary>
    ''' 名称と規格を合わせた文字数(全角1、半角0.5、基本計算設定の文字数と同じ数え方)を出す。グリッドの行と同じく
    ''' LenB が ZaiMojiCnt を超えれば My.Settings.Col1 で示す。
    ''' </summary>
    Private Sub ZaiInCb12_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ZaiInCb12.KeyUp, ZaiInCb13.KeyUp
        MojiCntSet(LbMojicnt1, ZaiInCb12.Text & ZaiInCb13.Text)
    End Sub

    Private Sub KeiInCb22_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KeiInCb22.KeyUp, KeiInCb23.KeyUp
        MojiCntSet(LbMojicnt2, KeiInCb22.Text & KeiInCb23.Text)
    End Sub

    ''' <summary>
    ''' LenB is halved for display: a LenB of 7 shows "3.5" and 8 shows "4". The limit check
    ''' compares the unhalved LenB. Both label pairs share the same ZaiMojiCnt limit.
    ''' </summary>
    Private Sub MojiCntSet(ByVal Lb As Label, ByVal Str As String)
        Lb.Text = (LenB(Str) / 2).ToString("0.#")
        If LenB(Str) > ZaiMojiCnt Then
            Lb.BackColor = My.Settings.Col1
        Else
            Lb.BackColor = Color.Empty
        End If
    End Sub

    '重複していた場合の処理
    Private Sub ZaiInCb12_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles ZaiInCb12.Validated, ZaiInCb13.Validated, _
                        KeiInCb22.Validated, KeiInCb23.Validated
        ' Removing an existing entry before adding it again keeps the history free of duplicates
        ' and moves the latest entry to the end. FindStringExact ignores case, so "abc" replaces
        ' "ABC". Resetting the flag stops the next validation from adding the entry again.
        If KeyInFlg = True Then
            Dim Find As Integer = sender.FindStringExact(sender.Text)
            If Find <> -1 Then
                sender.Items.RemoveAt(Find)
            End If
            sender.Items.Add(sender.Text)
            KeyInFlg = False
        End If
    End Sub
#End Region

#Region "工事材コンボボックス"
    Private Sub ZaiInCb18_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles ZaiInCb18.GotFocus
        With DirectCast(sender, ComboBox)
            ' The list opens automatically on focus only when Esekisan.UtiwakeDropDownFlg is set.
            If Esekisan.UtiwakeDropDownFlg = True Then
                .DroppedDown = True
            End If
        End With
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles Button14.Click
        ' Clearing the text raises TextChanged, so KakeSet resets both shared factors to 1.
        Me.ZaiInCb18.Text = vbNullString
    End Sub
#End Region

#Region "経費コンボボックス"
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Me.KeiInCb28.Text = vbNullString
    End Sub
#End Region

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Dim gyoret As DialogResult
        Dim DV1 As DataGridView = Esekisan.BikouSet_F.DataGridView1
        Dim DV2 As DataGridView = Esekisan.BikouSet_F.DataGridView2
        Dim Dr As DataRow
        Dim myb As New OleDb.OleDbCommandBuilder

        ' BikouSet_F is filled through its grids before it is shown. The ID columns carry the
        ' current keys, but only 備考, the factors and 単位 are read back.
        DV1.Columns.Add("ID", "ID")
        DV1.Columns.Add("備考", "備考")
        DV1.Columns.Add("工量掛率", "工量掛率")
        DV1.Columns.Add("単価掛率", "単価掛率")
        DV2.Columns.Add("ID", "ID")
        DV2.Columns.Add("単位", "単位")

        If BikouTbl.Rows.Count <> 0 Then
            For Each RB As Object In BikouTbl.Rows
                Dim ROW As New DataGridViewRow
                ROW.CreateCells(DV1)
                ROW.Cells(0).Value = RB("ID")
                ROW.Cells(1).Value = RB("備考")
                ROW.Cells(2).Value = RB("工量掛率")
                ROW.Cells(3).Value = RB("単価掛率")
                DV1.Rows.Add(ROW)
            Next
        End If
        If TanniTbl.Rows.Count <> 0 Then
            For Each RT As Object In TanniTbl.Rows
                Dim ROW As New DataGridViewRow
                ROW.CreateCells(DV2)
                ROW.Cells(0).Value = RT("ID")
                ROW.Cells(1).Value = RT("単位")
                DV2.Rows.Add(ROW)
            Next
        End If

        Esekisan.BikouSet_F.StartPosition = FormStartPosition.CenterParent
        ' Only an OK result writes anything. Any other result just disposes the dialog.
        gyoret = Esekisan.BikouSet_F.ShowDialog() '備考、単位登録画面

        If gyoret = DialogResult.OK Then
            If BikouTbl.Rows.Count <> 0 Then
                ' Existing rows are marked Deleted before the edited rows are added. A single
                ' Update call then sends the deletes and the inserts together.
                For Each RB As DataRow In BikouTbl.Rows
                    RB.Delete()
                    RB.EndEdit()
                Next
            End If
            If DV1.Rows.Count <> 0 Then
                For Each row As DataGridViewRow In DV1.Rows
                    Dr = BikouTbl.NewRow
                    Dr("備考") = row.Cells("備考").Value
                    Dr("工量掛率") = row.Cells("工量掛率").Value
                    Dr("単価掛率") = row.Cells("単価掛率").Value
                    Dr.EndEdit()
                    ' DataSet.Tables looks up names case-insensitively, so "bikoutbl" resolves to
                    ' the BikouTbl table that NewRow came from. Adding a row to a different table
                    ' would throw.
                    Dset.Tables("bikoutbl").Rows.Add(Dr)
                Next
                ' The command builder generates the insert and delete commands for the adapter it
                ' is attached to, so it is moved to TanniDadp before the second Update.
                myb.DataAdapter = BikouDadp
                BikouDadp.Update(Dset, "BikouTbl")
                ' Clearing and refilling after Update reloads the rows with the IDs assigned by
                ' the database, because the new rows were added without an ID.
                BikouTbl.Clear()
                BikouDadp.Fill(Dset, "BikouTbl")
            End If
            ' Unlike BikouTbl, TanniTbl is cleared only when DV2 has rows.
            If DV2.Rows.Count <> 0 Then
                For Each Ro As DataRow In TanniTbl.Rows
                    Ro.Delete()
                    Ro.EndEdit()
                Next
                For Each row As DataGridViewRow In DV2.Rows
                    Dr = TanniTbl.NewRow
                    Dr("単位") = row.Cells("単位").Value
                    Dr.EndEdit()
                    Dset.Tables("Tannitbl").Rows.Add(Dr)
                Next
                myb.DataAdapter = TanniDadp
                TanniDadp.Update(Dset, "TanniTbl")
                TanniTbl.Clear()
                TanniDadp.Fill(Dset, "TanniTbl")
            End If
            myb.Dispose()
        End If
        Esekisan.BikouSet_F.Dispose()
    End Sub

    Private Sub ZaiInCb18_TextChanged(sender As Object, e As EventArgs) Handles ZaiInCb18.TextChanged
        Call KakeSet()
    End Sub
    ''' <summary>
    ''' KouRitu and TanRitu are shared fields, not locals, and start at 1 so an unknown remark
    ''' leaves both factors neutral. If several rows share the same 備考, the last match wins.
    ''' </summary>
    Public Sub KakeSet()
        KouRitu = 1
        TanRitu = 1

        Try
            ' An empty remark leaves the factors at 1 and skips LbRefresh.
            If Me.ZaiInCb18.Text = vbNullString Then Exit Sub

            For Each ROW As Object In BikouTbl.Rows
                If ROW("備考") = Me.ZaiInCb18.Text Then
                    ' Null factors are replaced by 1.0 in the BikouTbl row itself, so the table
                    ' row is marked as modified.
                    If IsDBNull(ROW("工量掛率")) = True Then
                        ROW("工量掛率") = 1.0
                    End If
                    If IsDBNull(ROW("単価掛率")) = True Then
                        ROW("単価掛率") = 1.0
                    End If
                    If Not ROW("工量掛率") Is Nothing Or Not ROW("単価掛率") Is Nothing Then
                        ' KouRitu takes 工量掛率 and TanRitu takes 単価掛率 here.
                        KouRitu = ROW("工量掛率")
                        TanRitu = ROW("単価掛率")
                    Else
                        MsgBox("単価掛率又は工量掛率に問題があります")
                    End If
                End If
            Next
            Call LbRefresh()
        Catch ex As Exception
            ' Err.Number gives the error number of the caught exception.
            MessageBox.Show("エラーが発生" & vbNewLine &
                        ex.Message & vbNewLine &
                        "ErrorCode = " & Err.Number,
                        "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
