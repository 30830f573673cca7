' Imports estimates chosen in an import dialog, and copies the current estimate under a new code.
' Both work through the shared DataSet Dset: the header table KenTbl and the item, material and
' calculation-criteria tables hold rows for every estimate and are told apart by 見積コード. Rows are
' added in memory, then each table is written back through its own adapter with a shared
' OleDbCommandBuilder. Each table is then cleared and refilled so the grid shows what the database
' holds. Both paths save headers first, then items, then materials, then criteria.
Imports System.Data.OleDb

Partial Public Class Main_F
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One adapter per table. Update and Fill below address each table by its name inside Dset, so
    ''' every adapter must be paired with the matching Dset table.
    ''' </summary>
    Private KenDAdp As New OleDbDataAdapter
    Private ZaiDadp As New OleDbDataAdapter
    Private KoumokuDadp As New OleDbDataAdapter
    Private BunDadp As New OleDbDataAdapter
    Private BunAllDadp As New OleDbDataAdapter
    Private GZaiDadp As New OleDbDataAdapter
    Private KeisanKijyunDadp As New OleDbDataAdapter

    ''' <summary>
    ''' Rows are added to the table fields below but saved through Dset table names, so each field
    ''' must be the Dset table of that name for its new rows to reach the database.
    ''' </summary>
    Private Dset As New DataSet
    Private KenTbl As New DataTable
    Private ZaiTbl As New DataTable
    Private BunTbl As New DataTable
    Private BunAllTbl As New DataTable
    Private GroupZaiTbl As New DataTable
    Private KoumokuTbl As New DataTable
    Private KeiKijyunTbl As New DataTable
    Private cn As New OleDbConnection
    ''' <summary>
    ''' KenCopy moves this binding source to the newly created estimate by searching its 見積コード
    ''' column.
    ''' </summary>
    Private BSource As New BindingSource

    ''' <summary>
    ''' Fills the dialog's grid with classification codes and names from BunAllTbl, then shows the
    ''' dialog. If the dialog returns OK and sekisan.TmpImpKenTbl has rows, rows from the four
    ''' sekisan temporary tables are copied column by column into the local tables, saved, and
    ''' reloaded. On any other result the temporary tables are left as they are.
    ''' </summary>
    Private Sub 見積ファイルよりインポートToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 見積ファイルよりインポートToolStripMenuItem.Click


        Dim MesRst As DialogResult
        Dim NewImRow As DataRow
        ' A single builder is re-pointed at each adapter before its Update, so it generates the
        ' insert and update commands from that adapter's select command.
        Dim Cb As New OleDbCommandBuilder
        With SekiImp_F.DataGridView2


            ' SekiImp_F.DataGridView2 gets its two classification columns and one row per
            ' BunAllTbl row before the dialog opens. A dialog kept from a cancelled import still
            ' holds the earlier ones, so they are cleared first.
            .Columns.Clear()
            .Columns.Add("分類コード", "分類コード")
            .Columns.Add("分類名", "分類名")

            ' If BunAllTbl is empty, the grid shows only its two column headers.
            If BunAllTbl.Rows.Count <> 0 Then
                Dim TestData As DataRow
                For Each TestData In BunAllTbl.Rows
                    Dim ImRow As New DataGridViewRow

                    ' CreateCells builds cells from the grid's columns, so Cells(0) and Cells(1)
                    ' follow the order in which the columns were added above.
                    ImRow.CreateCells(SekiImp_F.DataGridView2)
                    ImRow.Cells(0).Value = TestData.Item("分類コード")
                    ImRow.Cells(1).Value = TestData.Item("分類名")
                    SekiImp_F.DataGridView2.Rows.Add(ImRow)

                Next

            End If
        End With

        SekiImp_F.StartPosition = FormStartPosition.CenterParent
        MesRst = SekiImp_F.ShowDialog

        ' Only the header table is checked. Items, materials and criteria are never saved on their
        ' own, even if their temporary tables have rows.
        If sekisan.TmpImpKenTbl.Rows.Count <> 0 Then

            If MesRst = DialogResult.OK Then
                ' Declared as Object, so each .Item call on it is resolved at run time. A column
                ' name missing from either table fails only when that line runs.
                Dim TestData As Object

                For Each TestData In sekisan.TmpImpKenTbl.Rows
                    NewImRow = KenTbl.NewRow
                    NewImRow.Item("見積コード") = TestData.Item("見積コード")
                    NewImRow.Item("見積件名") = TestData.Item("見積件名")
                    NewImRow.Item("提出先") = TestData.Item("提出先")
                    NewImRow.Item("担当者") = TestData.Item("担当者")
                    NewImRow.Item("月日") = TestData.Item("月日")
                    NewImRow.Item("完了Chk1") = TestData.Item("完了Chk1")
                    NewImRow.Item("備考1") = TestData.Item("備考1")
                    NewImRow.Item("備考2") = TestData.Item("備考2")
                    NewImRow.Item("備考3") = TestData.Item("備考3")
                    NewImRow.Item("Memo1") = TestData.Item("Memo1")
                    NewImRow.Item("印刷月日") = TestData.Item("印刷月日")
                    NewImRow.Item("ZeiFlg") = TestData.Item("ZeiFlg")
                    KenTbl.Rows.Add(NewImRow)
                Next

                ' Headers are written before the item, material and criteria rows that carry the
                ' same 見積コード.
                Cb.DataAdapter = KenDAdp
                KenDAdp.Update(Dset, "KenTbl")

                If sekisan.TmpImpkoumokuTbl.Rows.Count <> 0 Then

                    For Each TestData In sekisan.TmpImpkoumokuTbl.Rows

                        NewImRow = KoumokuTbl.NewRow
                        NewImRow.Item("見積コード") = TestData.Item("見積コード")
                        NewImRow.Item("工事項目コード") = TestData.Item("工事項目コード")
                        NewImRow.Item("Node") = TestData.Item("Node")
                        NewImRow.Item("工事項目") = TestData.Item("工事項目")
                        NewImRow.Item("工事項目順番") = TestData.Item("工事項目順番")
                        NewImRow.Item("完了Chk") = TestData.Item("完了Chk")
                        NewImRow.Item("数量") = TestData.Item("数量")
                        NewImRow.Item("単位") = TestData.Item("単位")
                        KoumokuTbl.Rows.Add(NewImRow)
                    Next

                End If

                ' This runs even when no temporary item rows were copied. Update sends only rows
                ' that are added, changed or deleted, so in that case nothing new is written.
                Cb.DataAdapter = KoumokuDadp
                KoumokuDadp.Update(Dset, "KoumokuTbl")

                If sekisan.TmpImpZaiTbl.Rows.Count <> 0 Then

                    For Each TestData In sekisan.TmpImpZaiTbl.Rows

                        NewImRow = ZaiTbl.NewRow

                        NewImRow.Item("見積コード") = TestData.Item("見積コード")
                        NewImRow.Item("工事項目コード") = TestData.Item("工事項目コード")
                        NewImRow.Item("材料番号") = TestData.Item("材料番号")
                        NewImRow.Item("分類コード") = TestData.Item("分類コード")
                        NewImRow.Item("材料名") = TestData.Item("材料名")
                        NewImRow.Item("規格") = TestData.Item("規格")
                        NewImRow.Item("原価数量") = TestData.Item("原価数量")
                        NewImRow.Item("単位") = TestData.Item("単位")
                        NewImRow.Item("原価単価") = TestData.Item("原価単価")
                        NewImRow.Item("工量") = TestData.Item("工量")
                        NewImRow.Item("提出数量") = TestData.Item("提出数量")
                        NewImRow.Item("提出単価") = TestData.Item("提出単価")
                        NewImRow.Item("備考") = TestData.Item("備考")
                        NewImRow.Item("Chk") = TestData.Item("Chk")
                        ZaiTbl.Rows.Add(NewImRow)

                    Next

                End If

                Cb.DataAdapter = ZaiDadp
                ZaiDadp.Update(Dset, "ZaiTbl")

                If sekisan.TmpImpKeisankijyunTbl.Rows.Count <> 0 Then

                    For Each TestData In sekisan.TmpImpKeisankijyunTbl.Rows

                        NewImRow = KeiKijyunTbl.NewRow

                        NewImRow.Item("code") = TestData.Item("code")
                        NewImRow.Item("原価労務単価") = TestData.Item("原価労務単価")
                        NewImRow.Item("提出労務単価") = TestData.Item("提出労務単価")
                        NewImRow.Item("数量掛率") = TestData.Item("数量掛率")
                        NewImRow.Item("単価掛率") = TestData.Item("単価掛率")
                        NewImRow.Item("雑材消耗基準") = TestData.Item("雑材消耗基準")
                        NewImRow.Item("交通運搬費掛率") = TestData.Item("交通運搬費掛率")
                        NewImRow.Item("諸経費") = TestData.Item("諸経費")
                        NewImRow.Item("諸経費掛率") = TestData.Item("諸経費掛率")
                        NewImRow.Item("消費税") = TestData.Item("消費税")
                        NewImRow.Item("消費税掛率") = TestData.Item("消費税掛率")
                        NewImRow.Item("掛率名1") = TestData.Item("掛率名1")
                        NewImRow.Item("掛率名2") = TestData.Item("掛率名2")
                        NewImRow.Item("掛率名3") = TestData.Item("掛率名3")
                        NewImRow.Item("掛率1CHK") = TestData.Item("掛率1CHK")
                        NewImRow.Item("掛率2CHK") = TestData.Item("掛率2CHK")
                        NewImRow.Item("掛率3CHK") = TestData.Item("掛率3CHK")
                        NewImRow.Item("見積コード") = TestData.Item("見積コード")
                        KeiKijyunTbl.Rows.Add(NewImRow)
                    Next

                End If

                Cb.DataAdapter = KeisanKijyunDadp
                KeisanKijyunDadp.Update(Dset, "KeiKijyunTbl")


                ' Emptying the temporary tables means the next import starts from nothing.
                sekisan.TmpImpKenTbl.Clear()
                sekisan.TmpImpkoumokuTbl.Clear()
                sekisan.TmpImpZaiTbl.Clear()
                sekisan.TmpImpKeisankijyunTbl.Clear()

                ' The local tables are cleared before Fill, so the reload reflects only database
                ' contents and earlier rows are not duplicated.
                KenTbl.Clear()
                KoumokuTbl.Clear()
                ZaiTbl.Clear()
                KeiKijyunTbl.Clear()

                KenDAdp.Fill(Dset, "kenTbl")
                ZaiDadp.Fill(Dset, "Zaitbl")
                KoumokuDadp.Fill(Dset, "KoumokuTbl")
                KeisanKijyunDadp.Fill(Dset, "KeiKijyunTbl")

            End If
            ' Reached whenever the temporary header table had rows, including when the dialog was
            ' cancelled.
            Call PutKin()
        End If

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked


    End Sub

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' The first two menu items are disabled when the grid has no rows, so they cannot act on a
    ''' missing current row.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If DataGridView1.RowCount = 0 Then
            ContextMenuStrip1.Items(0).Enabled = False
            ContextMenuStrip1.Items(1).Enabled = False

        Else
            ContextMenuStrip1.Items(0).Enabled = True
            ContextMenuStrip1.Items(1).Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' Copies the current estimate (SekisanCode) to a new code entered in NewKenmei. It creates a
    ''' header row, copies every item and material row of the source estimate with only 見積コード
    ''' changed, and adds one criteria row. Each table is saved and refilled before the next one is
    ''' read. When LimitFlg is set, only TimeOver_F is shown and nothing is copied.
    ''' </summary>
    Sub KenCopy()

        Dim rtn As String
        Dim NewKenRow As DataRow
        Dim KenV1 As New DataView
        Dim KenV2 As New DataView
        Dim kRowV1 As DataRowView
        Dim kRowV2 As DataRowView
        Dim NewCopyRow As DataRowView
        Dim NewCopyRow3 As DataRow
        Dim cbd As New OleDbCommandBuilder

        If LimitFlg Then
            TimeOver_F.StartPosition = FormStartPosition.CenterParent
            TimeOver_F.ShowDialog()
        Else


            NewKenmei.TextBox2.Text = "コピー " & SekisanName
            NewKenmei.StartPosition = FormStartPosition.CenterParent
            ' The stored height is used when present; otherwise the form keeps its current height.
            NewKenmei.Height = INI.ReadINI("NewKenmei", "Height", NewKenmei.Height)
            NewKenmei.Text = "件名複写登録"

            If NewKenmei.ShowDialog = Windows.Forms.DialogResult.OK Then
                rtn = NewKenmei.TextBox1.Text

                NewKenRow = KenTbl.NewRow
                NewKenRow.Item("見積コード") = rtn
                NewKenRow.Item("見積件名") = NewKenmei.TextBox2.Text
                NewKenRow.Item("提出先") = NewKenmei.ComboBox1.Text
                NewKenRow.Item("担当者") = NewKenmei.ComboBox2.Text
                ' Takes the first day of the calendar's selected range.
                NewKenRow.Item("月日") = NewKenmei.MonthCalendar1.SelectionRange.Start
                NewKenRow.Item("完了Chk1") = False
                ' The tax flag comes from the INI file and defaults to True when no value is
                ' stored there.
                NewKenRow.Item("ZeiFlg") = INI.ReadINI("NewKenmei", "DefZeiFlg", True)
                KenTbl.Rows.Add(NewKenRow)

                ' The header is saved and reloaded before any dependent rows are copied.
                cbd.DataAdapter = KenDAdp
                KenDAdp.Update(Dset, "KenTbl")

                KenTbl.Clear()
                KenDAdp.Fill(Dset, "kenTbl")

                KenV1.Table = KoumokuTbl
                KenV1.RowFilter = Nothing
                ' Setting RowFilter to Nothing first drops any earlier filter, so the view shows
                ' exactly the source estimate's item rows.
                KenV1.RowFilter = "見積コード= '" & SekisanCode & "'"

                For Each kRowV1 In KenV1


                    ' AddNew creates a row through the view, and EndEdit commits it to KoumokuTbl.
                    ' The copy gets the new code rtn, so it does not match the view's filter on
                    ' SekisanCode.
                    NewCopyRow = KenV1.AddNew

                    NewCopyRow.Item("工事項目コード") = kRowV1.Item("工事項目コード")
                    NewCopyRow.Item("Node") = kRowV1.Item("Node")
                    NewCopyRow.Item("見積コード") = rtn

                    NewCopyRow.Item("工事項目") = kRowV1.Item("工事項目")
                    NewCopyRow.Item("工事項目順番") = kRowV1.Item("工事項目順番")
                    NewCopyRow.Item("完了Chk") = kRowV1.Item("完了Chk")
                    NewCopyRow.Item("数量") = kRowV1.Item("数量")
                    NewCopyRow.Item("単位") = kRowV1.Item("単位")

                    NewCopyRow.EndEdit()

                Next


                cbd.DataAdapter = KoumokuDadp
                KoumokuDadp.Update(Dset, "KoumokuTbl")

                KoumokuTbl.Clear()
                KoumokuDadp.Fill(Dset, "KoumokuTbl")

                KenV2.Table = ZaiTbl
                KenV2.RowFilter = Nothing
                KenV2.RowFilter = "見積コード= '" & SekisanCode & "'"

                For Each kRowV2 In KenV2

                    ' Material rows are created with ZaiTbl.NewRow and added directly to the table
                    ' rather than through the view.
                    NewCopyRow3 = ZaiTbl.NewRow

                    NewCopyRow3.Item("見積コード") = rtn
                    NewCopyRow3.Item("工事項目コード") = kRowV2.Item("工事項目コード")
                    NewCopyRow3.Item("材料番号") = kRowV2.Item("材料番号")
                    NewCopyRow3.Item("分類コード") = kRowV2.Item("分類コード")
                    NewCopyRow3.Item("材料名") = kRowV2.Item("材料名")
                    NewCopyRow3.Item("規格") = kRowV2.Item("規格")
                    NewCopyRow3.Item("原価数量") = kRowV2.Item("原価数量")
                    NewCopyRow3.Item("単位") = kRowV2.Item("単位")

                    NewCopyRow3.Item("原価単価") = kRowV2.Item("原価単価")
                    NewCopyRow3.Item("工量") = kRowV2.Item("工量")
                    NewCopyRow3.Item("提出数量") = kRowV2.Item("提出数量")
                    NewCopyRow3.Item("提出単価") = kRowV2.Item("提出単価")

                    NewCopyRow3.Item("備考") = kRowV2.Item("備考")
                    NewCopyRow3.Item("Chk") = kRowV2.Item("Chk")
                    ZaiTbl.Rows.Add(NewCopyRow3)


                Next

                cbd.DataAdapter = ZaiDadp
                ZaiDadp.Update(Dset, "ZaiTbl")

                ZaiTbl.Clear()
                ZaiDadp.Fill(Dset, "ZaiTbl")

                ' Criteria values are taken from the copied estimate's own row, or from the first
                ' row of KeiKijyunTbl when it has none. An empty table throws here.
                With KeiKijyunTbl
                    Dim KijyunRow As DataRow = .Rows(0)
                    ' Example: if the rows hold codes A and B and SekisanCode is B, B's row is
                    ' used. With no match, row 0 stays. If several rows match, the last one wins.
                    For Each kRow As DataRow In .Rows
                        If kRow("見積コード").ToString = SekisanCode Then KijyunRow = kRow
                    Next

                    Console.WriteLine(rtn)
                    ' NewKenRow is reused here for the new criteria row, not for a header.
                    NewKenRow = .NewRow
                    NewKenRow.Item("見積コード") = rtn
                    NewKenRow.Item("原価労務単価") = KijyunRow.Item("原価労務単価")
                    NewKenRow.Item("提出労務単価") = KijyunRow.Item("提出労務単価")
                    NewKenRow.Item("数量掛率") = KijyunRow.Item("数量掛率")
                    NewKenRow.Item("単価掛率") = KijyunRow.Item("単価掛率")
                    NewKenRow.Item("雑材消耗基準") = KijyunRow.Item("雑材消耗基準")
                    NewKenRow.Item("交通運搬費掛率") = KijyunRow.Item("交通運搬費掛率")
                    NewKenRow.Item("諸経費") = KijyunRow.Item("諸経費")
                    NewKenRow.Item("諸経費掛率") = KijyunRow.Item("諸経費掛率")
                    NewKenRow.Item("消費税") = KijyunRow.Item("消費税")
                    NewKenRow.Item("消費税掛率") = KijyunRow.Item("消費税掛率")
                    NewKenRow.Item("掛率名1") = KijyunRow.Item("掛率名1")
                    NewKenRow.Item("掛率名2") = KijyunRow.Item("掛率名2")
                    NewKenRow.Item("掛率名3") = KijyunRow.Item("掛率名3")
                    NewKenRow.Item("掛率1CHK") = KijyunRow.Item("掛率1CHK")
                    NewKenRow.Item("掛率2CHK") = KijyunRow.Item("掛率2CHK")
                    NewKenRow.Item("掛率3CHK") = KijyunRow.Item("掛率3CHK")
                    .Rows.Add(NewKenRow)
                End With

                ' KenTbl was already saved and refilled earlier, so this Update has no pending
                ' header changes to send. The criteria table is then saved and refilled.
                Dim CbKiK As New OleDbCommandBuilder
                CbKiK.DataAdapter = KenDAdp
                KenDAdp.Update(Dset, "KenTbl")

                CbKiK.DataAdapter = KeisanKijyunDadp
                KeisanKijyunDadp.Update(Dset, "KeiKijyunTbl")


                KeiKijyunTbl.Clear()
                KeisanKijyunDadp.Fill(Dset, "KeiKijyunTbl")


                ' After the refresh, the binding source is moved to the row whose 見積コード equals the
                ' new code, and the status bar shows the updated header count.
                Call KenChk()
                BSource.Position = BSource.Find("見積コード", rtn)
                ToolStripStatusLabel1.Text = "  件数は " & KenTbl.Rows.Count & " 件あります      "
                Call SetCode()
                ' Totals are recomputed only when KInChgFlg is set.
                If KInChgFlg Then
                    Call PutKin()
                End If


                ' Highlights the grid's current row after the binding source has moved.
                DataGridView1.CurrentRow.Selected = True

            End If

            ' The dialog is disposed whether it was confirmed or cancelled.
            NewKenmei.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' The context-menu item and ToolStripButton3 both run the same copy routine.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click

        Call KenCopy()

    End Sub

    ''' <summary>
    ''' Deletion is handled entirely by KenDel.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Call KenDel()

    End Sub

    Private Sub ToolStripDropDownButton1_Click(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.Click

    End Sub

    ''' <summary>
    ''' Button6 just runs Move01.
    ''' </summary>
    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Call Move01()


    End Sub

    ''' <summary>
    ''' Same as ToolStripMenuItem1_Click: this button also runs KenCopy.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Call KenCopy()

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

    End Sub
End Class
