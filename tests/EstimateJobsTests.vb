Imports System.IO
Imports System.Reflection
Imports Esekisan

''' <summary>
''' The estimate jobs of the main window on real estimate files: new, edit, copy, delete, sort and
''' filter, open (with the upgrade of older files), export and import, and the category master.
''' </summary>
Public Class EstimateJobsTests

    ''' <summary>A failure inside steps run by Later, rethrown by the test.</summary>
    Private Failure As Exception

    ''' <summary>Runs the steps on the started program, then closes it, also after a failed step.</summary>
    Private Sub WithMain(ByVal estimateFile As String, ByVal steps As Action(Of Main_F))
        Dim main As Main_F = StartMain(estimateFile)
        Try
            steps(main)
            ' Later catches a failure in its steps and keeps it here instead of letting it escape
            ' the dialog's message loop. Checking it after the steps makes that failure fail the
            ' test, with the original exception kept as the inner one. xUnit makes a new instance
            ' of the class for each test, so Failure starts as Nothing in every test.
            If Failure IsNot Nothing Then Throw New Exception("A dialog step failed: " & Failure.Message, Failure)
        Finally
            ' This runs in Finally, so the window is closed even when a step or the Failure check
            ' throws. The next test then does not start with this window still open.
            CloseMain(main)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the steps once the dialog's own message loop runs, so the message boxes and dialogs
    ''' they open are answered as a user answers them.
    ''' </summary>
    Private Sub Later(ByVal dialog As Form, ByVal steps As Action)
        ' BeginInvoke only posts the delegate to the dialog's message queue. The steps therefore
        ' run once the dialog is shown and pumping messages, not while the caller is still opening
        ' it.
        dialog.BeginInvoke(Sub()
                               Try
                                   steps()
                               Catch ex As Exception
                                   ' The exception is stored rather than rethrown, because nothing
                                   ' on this call path would pass it back to the test.
                                   Failure = ex
                                   ' Closing the dialog ends its message loop, so the click that
                                   ' opened it returns. Without this, a failed step would leave
                                   ' the dialog open with nothing left to answer it.
                                   dialog.Close()
                               End Try
                           End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next file dialog with the path. A dialog component shows the same form each
    ''' time, so the driver is first let see it closed.
    ''' </summary>
    Private Sub ChooseFile(ByVal path As String)
        ' Pump comes before OnFileDialog registers the path, so the earlier use of the shared
        ' dialog form has finished closing first.
        Pump()
        OnFileDialog(path)
    End Sub

    ''' <summary>Selects a row of the list as a click on it does.</summary>
    Private Sub ClickRow(ByVal grid As DataGridView, ByVal code As String)
        ' First throws InvalidOperationException when no row holds the code in its first cell, so
        ' a missing estimate fails the test here.
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = code)
        ' Setting CurrentCell moves the current row to the found one, but it does not raise Click.
        grid.CurrentCell = row.Cells(0)
        ' The protected OnClick is called through reflection, so the grid's Click handlers run on
        ' the new current row just as they do for a mouse click.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>An estimate with two work items (the second under the first), two lines and its own rates.</summary>
    Private Sub AddEstimate(ByVal estimateFile As String, ByVal code As String, ByVal day As String, ByVal done As Integer)
        ' Item 1 has Node '\' and item 2 has Node '\1', which places it under item 1. The done
        ' flag goes into both 完了Chk1 and item 2's 完了Chk, while item 1 stays unfinished. The two
        ' lines on item 2 give a cost total of 10×100 + 2×300 = 1,600 and a submitted total of
        ' 10×150 + 2×400 = 2,300. The rates row carries 原価労務単価 18000.
        Exec(estimateFile,
             "INSERT INTO 見積マスタ (見積コード, 見積件名, 提出先, 担当者, 月日, 完了Chk1, ZeiFlg) VALUES ('" & code & "', '件名" & code & "', '提出先" & code & "', '担当', '" & day & " 00:00:00', " & done & ", 1)",
             "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位) VALUES (1, '\', '" & code & "', '幹線', 1, 0, 1, '式')",
             "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位) VALUES (2, '\1', '" & code & "', '動力', 2, " & done & ", 1, '式')",
             "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 工量, 提出数量, 提出単価, Chk) VALUES ('" & code & "', 2, 1, 'A001', 'IV', '5.5sq', 10, 'm', 100, 0.01, 10, 150, 0)",
             "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 工量, 提出数量, 提出単価, Chk) VALUES ('" & code & "', 2, 2, 'A002', 'CV', '8sq', 2, 'm', 300, 0.02, 2, 400, 0)",
             "INSERT INTO 計算基準 (原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, 消費税, 消費税掛率, 掛率名1, 掛率1CHK, 掛率2CHK, 掛率3CHK, 見積コード) VALUES (18000, 24000, 1, 1, 0.05, 0.02, 1, 0.1, 1, 0.1, '特別', 1, 0, 0, '" & code & "')")
    End Sub

    ''' <summary>
    ''' Counts the rows of the table that belong to the estimate code. The import and delete checks
    ''' use it on 工事項目マスタ, 材料集計表 and the other tables.
    ''' </summary>
    Private Function Count(ByVal estimateFile As String, ByVal table As String, ByVal code As String) As Integer
        Return Query(estimateFile, "SELECT * FROM " & table & " WHERE 見積コード = '" & code & "'").Rows.Count
    End Function

    Private Function Grid(ByVal main As Main_F) As DataGridView
        ' Looks the list up by the control name DataGridView1 on the main window.
        Return Find(Of DataGridView)(main, "DataGridView1")
    End Function

    Private Function Codes(ByVal main As Main_F) As String
        ' Joins the first-cell codes in display order, for example "S2,S3,S1". One string
        ' comparison then checks both the sort order and which rows a filter left. An empty list
        ' gives an empty string.
        Return String.Join(",", Grid(main).Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
    End Function

    ''' <summary>
    ''' New estimates: an empty code and a code the file holds are refused; each new one keeps its
    ''' own fields (the one selected before is left as it was) and gets rates from the default row.
    ''' </summary>
    <Fact>
    Public Sub NewEstimatesAreSavedAndTakenCodesRefused()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("new")
                         WithMain(estimateFile, Sub(main)

                             ' The first OK press leaves the code empty and is expected to be
                             ' refused; the message assert below checks this. The fields are
                             ' filled only after it, for the second OK press.
                             OnForm(Of NewKenmei)(Sub(d) Later(d, Sub()
                                                                      d.OK_Button.PerformClick()
                                                                      d.TextBox1.Text = "N1"
                                                                      d.TextBox2.Text = "事務所改修"
                                                                      d.ComboBox1.Text = "A工務店"
                                                                      d.ComboBox2.Text = "田中"
                                                                      d.TextBox3.Text = "備考その1"
                                                                      ' This date is checked against 月日 below. The second
                                                                      ' estimate sets no date and is expected to get
                                                                      ' today's.
                                                                      d.MonthCalendar1.SetDate(New Date(2024, 5, 10))
                                                                      d.OK_Button.PerformClick()
                                                                  End Sub))
                             ' The NewKenmei steps are set up before this click. Later runs them
                             ' once the dialog the click opens is pumping messages.
                             main.Button4.PerformClick()
                             ' The second dialog first tries N1, which the file now holds, and
                             ' expects the "already registered" message. It then saves N2 with
                             ' only a name, so the other fields stay unset.
                             OnForm(Of NewKenmei)(Sub(d) Later(d, Sub()
                                                                      d.TextBox1.Text = "N1"
                                                                      d.OK_Button.PerformClick()
                                                                      d.TextBox1.Text = "N2"
                                                                      d.TextBox2.Text = "倉庫"
                                                                      d.OK_Button.PerformClick()
                                                                  End Sub))
                             main.Button4.PerformClick()

                             Assert.Contains("見積コードを入力してください", Messages)
                             Assert.Contains(Messages, Function(m) m.StartsWith("この見積コードは既に登録されています"))
                             ' Both new codes must be in the list in code order. The refused
                             ' attempts must not have added rows.
                             Assert.Equal("N1,N2", Codes(main))
                             Dim ken As DataTable = Query(estimateFile, "SELECT * FROM 見積マスタ ORDER BY 見積コード")
                             Assert.Equal(2, ken.Rows.Count)
                             ' Both arrays hold Objects read from the table, so Assert.Equal
                             ' compares the five fields one by one in this order.
                             Assert.Equal({"N1", "事務所改修", "A工務店", "田中", "備考その1"}, {ken.Rows(0)("見積コード"), ken.Rows(0)("見積件名"), ken.Rows(0)("提出先"), ken.Rows(0)("担当者"), ken.Rows(0)("備考1")})
                             Assert.Equal(New Date(2024, 5, 10), ken.Rows(0)("月日"))
                             Assert.Equal({"N2", "倉庫"}, {ken.Rows(1)("見積コード"), ken.Rows(1)("見積件名")})
                             Assert.Equal(Date.Today, ken.Rows(1)("月日"))
                             For Each code As String In {"N1", "N2"}
                                 ' Each new estimate is checked separately, so a missing rates row
                                 ' for the second one fails on Rows(0) and is not hidden by the
                                 ' first.
                                 Assert.Equal(20000.0, CDbl(Query(estimateFile, "SELECT 原価労務単価 FROM 計算基準 WHERE 見積コード = '" & code & "'").Rows(0)(0)))
                             Next
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>Editing an estimate changes its name and, through Main_F.TextBox2, its date.</summary>
    <Fact>
    Public Sub EditChangesNameAndDate()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("edit")
                         AddEstimate(estimateFile, "E1", "2024-01-10", 0)
                         WithMain(estimateFile, Sub(main)

                             ' These steps open no message box, so they run directly instead of
                             ' through Later.
                             OnForm(Of KenEditDlg)(Sub(d)
                                                       d.TextBox1.Text = "改名した件名"
                                                       d.DateTimePicker1.Value = New Date(2024, 6, 30)
                                                       d.OK_Button.PerformClick()
                                                   End Sub)
                             ' With E1 as the only row, the edit dialog acts on it.
                             main.Button2.PerformClick()

                             Dim ken As DataTable = Query(estimateFile, "SELECT 見積件名, 月日 FROM 見積マスタ")
                             Assert.Equal("改名した件名", ken.Rows(0)("見積件名"))
                             Assert.Equal(New Date(2024, 6, 30), ken.Rows(0)("月日"))
                             ' Checks the list as well as the file, so the grid must have been
                             ' reloaded after the edit.
                             Assert.Equal("改名した件名", Grid(main).Rows(0).Cells("見積件名").Value)
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' A copy (toolbar) holds the original's work items, lines and rates under its new code; a
    ''' delete (context menu) takes the estimate and all its rows out of the file.
    ''' </summary>
    <Fact>
    Public Sub CopyHoldsTheOriginalAndDeleteRemovesEverything()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("copy")
                         AddEstimate(estimateFile, "C1", "2024-01-10", 0)
                         WithMain(estimateFile, Sub(main)

                             OnForm(Of NewKenmei)(Sub(d)
                                                      d.TextBox1.Text = "C2"
                                                      d.OK_Button.PerformClick()
                                                  End Sub)
                             ' C1 is the only row and so the current one; the copy is made from it
                             ' under the code typed into NewKenmei.
                             main.ToolStripButton3.PerformClick()

                             ' The selected columns leave out 見積コード, and the ORDER BY clauses pair
                             ' the rows up. Rows of C1 and C2 can then be compared whole through
                             ' ItemArray.
                             Dim items As String = "SELECT 工事項目コード, Node, 工事項目 FROM 工事項目マスタ WHERE 見積コード = '{0}' ORDER BY 工事項目コード"
                             Dim lines As String = "SELECT 工事項目コード, 材料名, 原価数量, 原価単価, 提出単価 FROM 材料集計表 WHERE 見積コード = '{0}' ORDER BY 材料番号"
                             Dim rates As String = "SELECT 原価労務単価, 提出労務単価, 掛率名1, 掛率1CHK FROM 計算基準 WHERE 見積コード = '{0}'"
                             ' {0} in each query is filled with C1 and then C2. Equal row counts
                             ' and equal rows show that the items, lines and rates were all
                             ' carried over.
                             For Each sql As String In {items, lines, rates}
                                 Dim original As DataTable = Query(estimateFile, String.Format(sql, "C1"))
                                 Dim copy As DataTable = Query(estimateFile, String.Format(sql, "C2"))
                                 Assert.Equal(original.Rows.Count, copy.Rows.Count)
                                 For i As Integer = 0 To original.Rows.Count - 1
                                     Assert.Equal(original.Rows(i).ItemArray, copy.Rows(i).ItemArray)
                                 Next
                             Next
                             Assert.Equal("C1,C2", Codes(main))

                             ' C2 is clicked first so the delete acts on the copy; otherwise it
                             ' would act on whichever row was current.
                             ClickRow(Grid(main), "C2")
                             main.ToolStripMenuItem2.PerformClick()

                             Assert.Contains("削除しました", Messages)
                             ' All four tables are checked, so a delete that left work items,
                             ' lines or rates behind fails here.
                             For Each table As String In {"見積マスタ", "工事項目マスタ", "材料集計表", "計算基準"}
                                 Assert.Equal(0, Count(estimateFile, table, "C2"))
                             Next
                             ' C1 keeps its two lines, which shows the delete removed only rows of
                             ' C2.
                             Assert.Equal(2, Count(estimateFile, "材料集計表", "C1"))
                             Assert.Equal("C1", Codes(main))
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Sorting by date descending and showing finished estimates only; the totals and the mark of
    ''' an estimate with an unfinished work item (its own, not another estimate's) follow the list.
    ''' </summary>
    <Fact>
    Public Sub SortFilterTotalsAndUnfinishedMark()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("sort")
                         ' S1 (January, unfinished) and S2 (March, finished) come from
                         ' AddEstimate. S3 (February, finished) has one unfinished work item, no
                         ' lines and no rates row.
                         AddEstimate(estimateFile, "S1", "2024-01-10", 0)
                         AddEstimate(estimateFile, "S2", "2024-03-01", 1)
                         Exec(estimateFile,
                              "INSERT INTO 見積マスタ (見積コード, 見積件名, 月日, 完了Chk1, ZeiFlg) VALUES ('S3', '照明', '2024-02-01 00:00:00', 1, 1)",
                              "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位) VALUES (1, '\', 'S3', '照明', 1, 0, 1, '式')")
                         WithMain(estimateFile, Sub(main)

                             ' Together these two buttons give date order, descending, as the
                             ' expected S2 (March), S3 (February), S1 (January) shows.
                             main.RadioButton2.PerformClick()
                             main.RadioButton5.PerformClick()
                             Assert.Equal("S2,S3,S1", Codes(main))
                             ' An estimate counts as marked when its first cell has a pink
                             ' background.
                             Dim marked As Func(Of String, Boolean) = Function(code) Grid(main).Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = code).Cells(0).Style.BackColor = System.Drawing.Color.Pink
                             Assert.True(marked("S1"), "S1 marked")
                             Assert.False(marked("S2"), "S2 marked")
                             Assert.True(marked("S3"), "S3 marked")
                             ' After the descending date sort, S1 is the third row. Its totals are
                             ' 10×100 + 2×300 = 1,600 and 10×150 + 2×400 = 2,300, shown with a
                             ' thousands separator.
                             Dim s1 As DataGridViewRow = Grid(main).Rows(2)
                             Assert.Equal("1,600", s1.Cells("原価合計").FormattedValue)
                             Assert.Equal("2,300", s1.Cells("提出合計").FormattedValue)

                             ' The check box is toggled instead of set, so the test changes it
                             ' whatever state the window opens with. Only S2 and S3, which have
                             ' 完了Chk1 = 1, should stay listed.
                             main.CheckBox1.Checked = Not main.CheckBox1.Checked
                             Assert.Equal("S2,S3", Codes(main))
                             main.CheckBox1.Checked = Not main.CheckBox1.Checked
                             ' Toggling back and choosing these two buttons gives ascending code
                             ' order, so all three estimates are listed again.
                             main.RadioButton1.PerformClick()
                             main.RadioButton3.PerformClick()
                             Assert.Equal("S1,S2,S3", Codes(main))
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' The estimate the window acts on (the label, the status bar, SekisanCode) is the highlighted
    ''' row after a sort, a filter that hides it, an edit and a copy (the copy, with the new count).
    ''' </summary>
    <Fact>
    Public Sub SelectedEstimateFollowsTheHighlightedRow()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("select")
                         AddEstimate(estimateFile, "A1", "2024-01-10", 0)
                         AddEstimate(estimateFile, "A2", "2024-02-10", 1)
                         AddEstimate(estimateFile, "A3", "2024-03-10", 0)
                         WithMain(estimateFile, Sub(main)
                             ' Every check names the same estimate: the grid's current and
                             ' selected row, L_Code, sekisan.SekisanCode and the status bar text,
                             ' which is built from the estimate's name in the form AddEstimate
                             ' gives it.
                             Dim acted As Action(Of String) = Sub(code)
                                                                  Assert.Equal(code, CStr(Grid(main).CurrentRow.Cells(0).Value))
                                                                  Assert.Equal(code, CStr(Grid(main).SelectedRows(0).Cells(0).Value))
                                                                  Assert.Equal({code, code, "件名【 件名" & code & " 】"}, {main.L_Code.Text, sekisan.SekisanCode, main.ToolStripStatusLabel2.Text})
                                                              End Sub

                             main.RadioButton4.PerformClick()
                             main.RadioButton2.PerformClick()
                             ' A1 is clicked before the sort changes. The window then has to
                             ' follow the row the grid highlights after the re-sort, not the one
                             ' clicked before.
                             ClickRow(Grid(main), "A1")
                             main.RadioButton1.PerformClick()
                             ' The expected code is whatever the third row holds after the sort,
                             ' so the check does not depend on where A1 lands.
                             acted(CStr(Grid(main).Rows(2).Cells(0).Value))
                             ' A1 is unfinished, so the finished-only filter hides it. A2 is the
                             ' only finished estimate, so the window has to move on to it.
                             ClickRow(Grid(main), "A1")
                             main.CheckBox1.Checked = True
                             acted("A2")
                             main.CheckBox1.Checked = False

                             ClickRow(Grid(main), "A3")
                             ' OK is pressed with nothing changed, so the edit keeps A3 as the
                             ' acted-on estimate.
                             OnForm(Of KenEditDlg)(Sub(d) d.OK_Button.PerformClick())
                             main.Button2.PerformClick()
                             acted("A3")

                             main.RadioButton3.PerformClick()
                             ' The copy is given the name 件名A4, so the status text check in acted
                             ' matches the form used for the other estimates.
                             OnForm(Of NewKenmei)(Sub(d)
                                                      d.TextBox1.Text = "A4"
                                                      d.TextBox2.Text = "件名A4"
                                                      d.OK_Button.PerformClick()
                                                  End Sub)
                             main.ToolStripButton3.PerformClick()
                             acted("A4")
                             ' The status bar count has to include the copy: three estimates plus
                             ' A4 give 4.
                             Assert.Contains("4 件", main.ToolStripStatusLabel1.Text)
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Dropping a file on the list opens it: one of data version 2.1 is upgraded to 2.2 (a rates
    ''' row for each estimate) and listed; a text file named .sdfc is refused and the open file stays.
    ''' </summary>
    <Fact>
    Public Sub DroppedOlderFileIsUpgradedAndOtherFileRefused()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("drop")
                         Dim older As String = NewEstimateFile("v21")
                         AddEstimate(older, "K1", "2020-04-01", 0)
                         AddEstimate(older, "K2", "2020-05-01", 1)
                         ' Every rates row except the one with code '*********' is deleted, the
                         ' code column is dropped and the version is set to 2.1. The file then
                         ' matches the older layout, in which rates are not tied to an estimate.
                         Exec(older, "DELETE FROM 計算基準 WHERE 見積コード <> '*********'",
                              "ALTER TABLE 計算基準 DROP COLUMN 見積コード", "UPDATE Ver SET Ver = '2.1'")
                         Dim text As String = Path.Combine(Path.GetDirectoryName(estimateFile), "memo.sdfc")
                         ' The file has the estimate extension but holds plain text, so only its
                         ' content can make the open fail.
                         System.IO.File.WriteAllText(text, "これは見積ファイルではありません")
                         WithMain(estimateFile, Sub(main)
                             Dim drop As Action(Of String) = Sub(p)
                                                                 ' The drop carries a single path in FileDrop format,
                                                                 ' at point 0,0, with no keys held and Copy as both
                                                                 ' the allowed effect and the effect.
                                                                 Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {p}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
                                                                 ' The protected OnDragDrop is called through
                                                                 ' reflection, so the grid's DragDrop handlers run as
                                                                 ' they do for a real drop.
                                                                 GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid(main), New Object() {e})
                                                             End Sub

                             drop(older)
                             Assert.Contains(Messages, Function(m) m.StartsWith("既存データーバージョンを2.2にバージョンアップします"))
                             Assert.Equal("K1,K2", Codes(main))
                             Assert.Equal("2.2", Query(older, "SELECT Ver FROM Ver").Rows(0)(0))
                             ' After the upgrade, the '*********' row is kept and one rates row is
                             ' added for each of K1 and K2.
                             Assert.Equal("*********,K1,K2", String.Join(",", Query(older, "SELECT 見積コード FROM 計算基準 ORDER BY code").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))

                             drop(text)
                             Assert.Contains(Messages, Function(m) m.Contains("認識できないファイルです"))
                             ' DefFilePath still names the upgraded file, so the refused drop did
                             ' not switch the window to the text file.
                             Assert.Equal(older, sekisan.DefFilePath)
                             Assert.Equal("K1,K2", Codes(main))
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' A file of version 1.9 is upgraded through both steps with its work items kept (TblUpdate1
    ''' rebuilds 工事項目マスタ from the renamed old table). When the second step fails (a rate left
    ''' empty), the file keeps 2.1, so it isn't taken as upgraded.
    ''' </summary>
    <Fact>
    Public Sub Version19FileKeepsItsWorkItemsWhenUpgraded()
        UiThread.Run(Sub()
                         Reset()
                         ' Each call builds a fresh file with K1, then removes the rates code and
                         ' the columns this test expects the upgrade to add back, and sets the
                         ' version to 1.9.
                         Dim version19 As Func(Of String, String) = Function(name)
                                                                        Dim made As String = NewEstimateFile(name)
                                                                        AddEstimate(made, "K1", "2019-04-01", 0)
                                                                        Exec(made, "DELETE FROM 計算基準 WHERE 見積コード <> '*********'",
                                                                             "ALTER TABLE 計算基準 DROP COLUMN 見積コード",
                                                                             "ALTER TABLE 経費マスタ DROP COLUMN 原価使用",
                                                                             "ALTER TABLE 工事項目マスタ DROP COLUMN 更新原価単価",
                                                                             "ALTER TABLE 工事項目マスタ DROP COLUMN 更新提出単価",
                                                                             "UPDATE Ver SET Ver = '1.9'")
                                                                        Return made
                                                                    End Function
                         Dim broken As String = version19("v19rate")
                         ' Emptying the rate makes the second upgrade step fail. The checks below
                         ' show that VerChk then reports failure and the file stays at 2.1.
                         Exec(broken, "UPDATE 計算基準 SET 原価労務単価 = NULL")
                         ' File here resolves to the program's own type, not System.IO.File. That
                         ' is why the file writes elsewhere spell out System.IO.File.
                         Assert.False(File.VerChk(broken))
                         Assert.Equal("2.1", Query(broken, "SELECT Ver FROM Ver").Rows(0)(0))

                         Dim older As String = version19("v19")
                         ' The assert message joins every shown message, so a failed upgrade shows
                         ' what the program reported.
                         Assert.True(File.VerChk(older), String.Join(" | ", Messages))
                         Assert.Equal("2.2", Query(older, "SELECT Ver FROM Ver").Rows(0)(0))
                         ' Both work items of K1 must survive the rebuild in their code order, 幹線
                         ' before 動力.
                         Assert.Equal("幹線,動力", String.Join(",", Query(older, "SELECT 工事項目 FROM 工事項目マスタ WHERE 見積コード = 'K1' ORDER BY 工事項目コード").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
                         ' sqlite_master lists the file's tables. No table named Tmp may be left
                         ' behind after the rebuild.
                         Assert.Equal(0, Query(older, "SELECT name FROM sqlite_master WHERE name = 'Tmp'").Rows.Count)
                         ' The 原価使用 column dropped above must be back, with its first row reading
                         ' true.
                         Assert.True(CBool(Query(older, "SELECT 原価使用 FROM 経費マスタ").Rows(0)(0)))
                     End Sub)
    End Sub

    ''' <summary>
    ''' The selected estimate exported to a new file opens from it with its work items and lines,
    ''' and imported back through SekiImp_F under a new code (its 提出先 left empty) it joins the first file with them; an
    ''' import cancelled before leaves the dialog's category grid as it was. An
    ''' export to a place where no file can be made leaves the open file as it was.
    ''' </summary>
    <Fact>
    Public Sub ExportedEstimateOpensAndImportsBackUnderANewCode()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("export")
                         AddEstimate(estimateFile, "X1", "2024-01-10", 0)
                         Dim exported As String = Path.Combine(Path.GetDirectoryName(estimateFile), "exported.sdfc")
                         ' Any file left from an earlier run is deleted, so the export has to
                         ' create the file itself.
                         If System.IO.File.Exists(exported) Then System.IO.File.Delete(exported)
                         WithMain(estimateFile, Sub(main)

                             ' No file can be created at this path, so the export must fail
                             ' without touching the open file or reporting a save.
                             ChooseFile("/proc/esekisan-export.sdfc")
                             main.見積ファイルへエクスポートToolStripMenuItem.PerformClick()
                             Assert.True(System.IO.File.Exists(estimateFile))
                             Assert.DoesNotContain(Messages, Function(m) m.EndsWith("保存しました"))

                             ChooseFile(exported)
                             main.見積ファイルへエクスポートToolStripMenuItem.PerformClick()
                             Assert.Contains(Messages, Function(m) m.EndsWith("保存しました"))

                             ' ToolStripButton1 opens the chosen file, which must become
                             ' DefFilePath and list X1 with the cost total of 10×100 + 2×300 =
                             ' 1,600.
                             ChooseFile(exported)
                             main.ToolStripButton1.PerformClick()
                             Assert.Equal(exported, sekisan.DefFilePath)
                             Assert.Equal("X1", Codes(main))
                             Assert.Equal("1,600", Grid(main).Rows(0).Cells("原価合計").FormattedValue)
                             Assert.Equal(2, Count(exported, "工事項目マスタ", "X1"))

                             ' The first file is opened again, so the import adds to it and not to
                             ' the exported file.
                             ChooseFile(estimateFile)
                             main.ToolStripButton1.PerformClick()
                             Exec(exported, "UPDATE 見積マスタ SET 提出先 = NULL")
                             ' Each entry records DataGridView2's column and row counts. Equal
                             ' first and second entries show the cancelled import left the grid as
                             ' it was.
                             Dim gridShapes As New List(Of String)
                             OnForm(Of SekiImp_F)(Sub(imp) Later(imp, Sub()
                                                                          gridShapes.Add(imp.DataGridView2.ColumnCount & "," & imp.DataGridView2.RowCount)
                                                                          imp.Cancel_Button.PerformClick()
                                                                      End Sub))
                             main.見積ファイルよりインポートToolStripMenuItem.PerformClick()
                             ' Pump lets the cancelled dialog finish closing before the next
                             ' import dialog is set up.
                             Pump()
                             ' The shape is recorded when the second dialog opens. The file choice
                             ' and the NewKenmei answer are set up before the presses that open
                             ' them, and Later then runs the presses inside the dialog's message
                             ' loop.
                             OnForm(Of SekiImp_F)(Sub(imp)
                                                      gridShapes.Add(imp.DataGridView2.ColumnCount & "," & imp.DataGridView2.RowCount)
                                                      ChooseFile(exported)
                                                      OnForm(Of NewKenmei)(Sub(k)
                                                                               k.TextBox1.Text = "X2"
                                                                               k.OK_Button.PerformClick()
                                                                           End Sub)
                                                      Later(imp, Sub()
                                                                     imp.ToolStripButton1.PerformClick()
                                                                     imp.Button1.PerformClick()
                                                                     imp.OK_Button.PerformClick()
                                                                 End Sub)
                                                  End Sub)
                             main.見積ファイルよりインポートToolStripMenuItem.PerformClick()

                             ' One estimate has to be reported as imported, under the code X2
                             ' given in NewKenmei.
                             Assert.Contains("1件インポートしました", Messages)
                             Assert.Equal(gridShapes(0), gridShapes(1))
                             Assert.Equal("X1,X2", Codes(main))
                             Assert.Equal(2, Count(estimateFile, "工事項目マスタ", "X2"))
                             Assert.Equal(2, Count(estimateFile, "材料集計表", "X2"))
                             ' 18000 is the rate AddEstimate wrote for X1. Finding it on X2 shows
                             ' the rates came through the export and import and not from the
                             ' default row.
                             Assert.Equal(18000.0, CDbl(Query(estimateFile, "SELECT 原価労務単価 FROM 計算基準 WHERE 見積コード = 'X2'").Rows(0)(0)))
                                                End Sub)
                     End Sub)
    End Sub

    ''' <summary>
    ''' A category renamed in the settings grid is written to 分類マスタ; one that lines use can't
    ''' be deleted (the grid's delete button stays off for it).
    ''' </summary>
    <Fact>
    Public Sub CategoryRenamedInSettingsAndUsedOneLocked()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimateFile("category")
                         AddEstimate(estimateFile, "B1", "2024-01-10", 0)
                         WithMain(estimateFile, Sub(main)
                             ' Each flag starts at the opposite of its expected value, so the
                             ' asserts fail if the Setting_F steps never ran.
                             Dim usedDeletable As Boolean = True
                             Dim freeDeletable As Boolean = False

                             OnForm(Of Setting_F)(Sub(s) Later(s, Sub()
                                                                      Dim grid As DataGridView = s.DataGridView1
                                                                      ' The tab holding the grid is selected first. CType
                                                                      ' fails if the grid is not placed directly on a
                                                                      ' TabPage.
                                                                      s.TabControl1.SelectedTab = CType(grid.Parent, TabPage)
                                                                      ' Setting CurrentCell does not raise CellClick, so
                                                                      ' the protected OnCellClick is also called through
                                                                      ' reflection for column 0 of the row.
                                                                      Dim click As Action(Of Integer) = Sub(i)
                                                                                                            grid.CurrentCell = grid.Rows(i).Cells(0)
                                                                                                            GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {New DataGridViewCellEventArgs(0, i)})
                                                                                                        End Sub
                                                                      ' Row 0 is expected to be a category that a line
                                                                      ' uses, so the delete button must be off. Row 2,
                                                                      ' checked next, is expected to be free, so the
                                                                      ' button must be on.
                                                                      click(0)
                                                                      usedDeletable = s.Button5.Enabled
                                                                      click(2)
                                                                      freeDeletable = s.Button5.Enabled
                                                                      ' The new name goes to the row clicked last. The
                                                                      ' checks below expect A003 renamed and A001
                                                                      ' unchanged.
                                                                      s.TextBox12.Text = "電線管類"
                                                                      s.Button3.PerformClick()
                                                                      s.Button1.PerformClick()
                                                                  End Sub))
                             ' The settings window is opened only here, after its steps have been
                             ' set up to run through Later.
                             main.ToolStripButton7.PerformClick()

                             Assert.False(usedDeletable)
                             Assert.True(freeDeletable)
                             Assert.Contains(Messages, Function(m) m.StartsWith("分類マスタが変更されています"))
                             ' A001, which the IV line uses, must keep its name. A003 must carry
                             ' the new one.
                             Dim bun As DataTable = Query(estimateFile, "SELECT 分類コード, 分類名 FROM 分類マスタ WHERE 分類コード IN ('A001', 'A003') ORDER BY 分類コード")
                             Assert.Equal("電線", bun.Rows(0)("分類名"))
                             Assert.Equal("電線管類", bun.Rows(1)("分類名"))
                                                End Sub)
                     End Sub)
    End Sub

End Class
