Imports System.Reflection
Imports Esekisan

''' <summary>
''' The work items of an estimate (F_Sub1) and their breakdown (Utiwake_F) with its dialogs, run as a
''' user runs them: the main window's 内訳 button, the item tree, then the breakdown of a leaf item.
''' </summary>
Public Class BreakdownTests

    ''' <summary>
    ''' A file made from the shipped one holding estimate T1 with a copy of the default rates and,
    ''' unless told otherwise, the work items 電気設備工事 \ 幹線 \ 動力幹線 (code 3, the leaf).
    ''' </summary>
    Private Shared Function EstimateFile(ByVal name As String, Optional ByVal items As Boolean = True) As String
        Dim file As String = NewEstimateFile(name)
        Exec(file, "INSERT INTO 見積マスタ (見積コード, 見積件名, 月日) VALUES ('T1', '試験工事', '2024-04-01 00:00:00')")
        ' The INSERT … SELECT copies the ten rate columns from the 計算基準 row of the named code and
        ' swaps in 'T1' as 見積コード, so T1 starts at that row's rates. If no row matches, nothing is
        ' inserted. RatesPriceNewLines later expects exactly two rows, the source at 1, 1, 20000,
        ' 25000 and T1's edited copy.
        Exec(file, "INSERT INTO 計算基準 (原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, 消費税, 消費税掛率, 見積コード) " &
                   "SELECT 原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, 消費税, 消費税掛率, 'T1' FROM 計算基準 WHERE 見積コード = '*********'")
        ' The tree test passes items:=False so its tree starts empty and holds only what it adds
        ' through the dialogs.
        If items Then
            ' Node holds the parent's path: '\' for a top item, '\1' under code 1, '\2' under code
            ' 2. Code 3 is therefore the leaf 電気設備工事 \ 幹線 \ 動力幹線, and InBreakdown finds it by the
            ' key "3".
            Exec(file, "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位) VALUES " &
                       "(1, '\', 'T1', '電気設備工事', 1, 0, 1, '式'), (2, '\1', 'T1', '幹線', 1, 0, 1, '式'), (3, '\2', 'T1', '動力幹線', 1, 0, 1, '式')")
        End If
        Return file
    End Function

    ''' <summary>The next InputBox gets this text and OK.</summary>
    Private Shared Sub InputAnswer(ByVal text As String)
        ' The handler has to be set before the click that raises the InputBox, which is why every
        ' caller calls InputAnswer just before its PerformClick. It matches on the base type Form.
        OnForm(Of Form)(Sub(f)
                            ' Single() requires exactly one TextBox on the box. A form with none
                            ' or with two throws, and the test fails there.
                            f.Controls.OfType(Of TextBox)().Single().Text = text
                            ' OK is pressed through the form's AcceptButton, so the answer goes
                            ' through the same path as the Enter key.
                            f.AcceptButton.PerformClick()
                        End Sub)
    End Sub

    ''' <summary>The next number pad gets these keys, then ENTER.</summary>
    Private Shared Sub PadAnswer(ByVal keys As String)
        ' The pad is found by its type, CALC_F. As with InputAnswer, the handler is set before the
        ' mouse-up that opens the pad.
        OnForm(Of CALC_F)(Sub(c)
                              For Each ch As Char In keys
                                  ' Each character is matched to the one button whose caption is
                                  ' that character, so "8000" clicks 8, 0, 0, 0. A character with
                                  ' no button, or with two, makes Single throw.
                                  c.Controls.OfType(Of Button)().Single(Function(b) b.Text = ch.ToString).PerformClick()
                              Next
                              ' ENTER is clicked only after every key, so the pad hands back the
                              ' whole number, for example 25 and not 2.
                              c.Button16.PerformClick()
                          End Sub)
    End Sub

    ''' <summary>
    ''' Opens the breakdown of a leaf item as a user does (内訳, choose the item, 内訳を開く), runs the
    ''' steps in it, which end by closing it, and closes the item list.
    ''' </summary>
    Private Shared Sub InBreakdown(ByVal main As Main_F, ByVal body As Action(Of Utiwake_F), Optional ByVal leaf As String = "3")
        ' Exceptions thrown inside the nested dialog steps are gathered here rather than lost on
        ' the UI side. After the dialogs are closed, the first one is rethrown on the test's own
        ' path.
        Dim failures As New List(Of Exception)
        ' The item-list step is set before main.Button1 is clicked below; that click opens F_Sub1
        ' and runs this step.
        Steps(Of F_Sub1)(Sub(f)
                             ' Find searches the whole tree (searchAllChildren True) for the node
                             ' keyed with the leaf's code. Single requires that code to name
                             ' exactly one node.
                             f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find(leaf, True).Single()
                             ' The breakdown step is set up before f.Button1 opens Utiwake_F, so
                             ' it runs inside that form.
                             Steps(Of Utiwake_F)(Sub(u)
                                                     ' Timer1 is still running while the breakdown loads.
                                                     ' The body waits until the timer is off so it works
                                                     ' on a form that has settled.
                                                     WaitFor(Function() Not u.Timer1.Enabled, what:="the breakdown to settle")
                                                     body(u)
                                                     ' Each body has to end by closing the form with 完了
                                                     ' or 戻る. A form still open afterwards counts as a
                                                     ' failure, so no test can leave a breakdown behind.
                                                     If Not u.IsDisposed Then Throw New Exception("The breakdown was left open")
                                                 End Sub, failures)
                             ' The click that opens the breakdown of the selected node; control
                             ' returns here once the body has closed it.
                             f.Button1.PerformClick()
                             ' The item list is closed after the breakdown, so the main window is
                             ' in front again for the next InBreakdown or for CloseMain.
                             f.Close()
                         End Sub, failures)
        ' This click opens the item list and runs the steps set up above. It must come after both
        ' Steps calls.
        main.Button1.PerformClick()
        ' Only the first failure is reported, wrapped with its own message and kept as the inner
        ' exception so its stack trace survives.
        If failures.Count > 0 Then Throw New Exception(failures(0).Message, failures(0))
    End Sub

    Private Shared Function Grid(ByVal u As Utiwake_F, ByVal labour As Boolean) As DataGridView
        ' DataGridView2 is the labour and expense grid and DataGridView1 the material grid. Every
        ' test goes through this mapping.
        Return Find(Of DataGridView)(u, If(labour, "DataGridView2", "DataGridView1"))
    End Function

    Private Shared Sub AddMaterial(ByVal u As Utiwake_F, ByVal category As String, ByVal name As String, ByVal spec As String,
                                   ByVal qty As String, ByVal price As String, ByVal kou As String, Optional ByVal remark As String = "")
        ' The material tab is selected first so that the entry boxes and Button6 act on the
        ' material grid.
        u.TabControl1.SelectedIndex = 0
        ' The category is chosen by its list text, for example 電線, which the grid later shows as
        ' 分類コード A001.
        u.ZaiInCB11.SelectedItem = category
        u.ZaiInCb12.Text = name
        u.ZaiInCb13.Text = spec
        ' Quantity, price and 工量 are passed as typed text.
        ' LinesWithoutCategoryOrWithATextQuantityAreRefused relies on this to pass "1O" and see
        ' the program refuse it.
        u.ZaiInTxt14.Text = qty
        u.ZaiInTxt16.Text = price
        u.ZaiInTxt17.Text = kou
        u.ZaiInCb18.Text = remark
        ' Button6 adds the line from the boxes; the other tests add lines by F12 and Shift+Enter
        ' instead.
        u.Button6.PerformClick()
    End Sub

    Private Shared Sub AddLabour(ByVal u As Utiwake_F, ByVal category As String, ByVal name As String, ByVal qty As String, ByVal price As String)
        ' The labour tab is selected first so that Button7 adds to the labour grid.
        u.TabControl1.SelectedIndex = 1
        u.KeiInCB21.SelectedItem = category
        u.KeiInCb22.Text = name
        ' The spec box is emptied so a spec left over from an earlier line is not carried into
        ' this one.
        u.KeiInCb23.Text = ""
        u.KeiInTxt24.Text = qty
        u.KeiInTxt26.Text = price
        ' Button7 adds the line. The labour boxes are not cleared here, and
        ' BreakdownLinesAreTotalledKeptAndTheItemFinished relies on the quantity 1 left in
        ' KeiInTxt24 for its 運搬 line.
        u.Button7.PerformClick()
    End Sub

    Private Shared Sub SelectRow(ByVal g As DataGridView, ByVal index As Integer)
        ' The current cell is moved first because moving it can change the selection.
        ' ClearSelection then leaves only the one row chosen here, which the move, insert, delete
        ' and menu commands act on.
        g.CurrentCell = g.Rows(index).Cells("材料名")
        g.ClearSelection()
        g.Rows(index).Selected = True
    End Sub

    Private Shared Function Cell(ByVal g As DataGridView, ByVal code As String, ByVal column As String) As String
        ' The line is found by its category code, and Single requires exactly one line of that
        ' code in the grid. A cell whose Value is Nothing would throw on ToString.
        Return g.Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("分類コード").Value.ToString = code).Cells(column).Value.ToString
    End Function

    ''' <summary>The lines of a grid as the user reads them: code, name, spec, quantities, prices, 工量, remark.</summary>
    Private Shared Function Lines(ByVal g As DataGridView) As List(Of String)
        ' These are the columns in the order compared, so two lists are equal only when number,
        ' category, name, spec, both quantities, both prices, 工量 and remark all match.
        Dim cols() As String = {"材料番号", "分類コード", "材料名", "規格", "原価数量", "単位", "原価単価", "工量", "提出数量", "提出単価", "備考"}
        ' FormattedValue gives the text as displayed, grouping included. The 運搬 line thus reads
        ' "5|D010|運搬||1|式|8,000||1|8,000|", with blank cost quantity and 工量.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", cols.Select(Function(c) r.Cells(c).FormattedValue.ToString))).ToList()
    End Function

    Private Shared Function RowTexts(ByVal g As DataGridView) As List(Of String)
        ' Unlike Lines, this takes every cell of the row in column order, hidden ones included. It
        ' is used on the dialog grid, whose columns differ from the breakdown's.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.FormattedValue.ToString))).ToList()
    End Function

    Private Shared Function Num(ByVal label As Label) As Double
        ' NumberStyles.Any together with the invariant culture accepts the comma as a thousands
        ' separator, so a label reading "31,400" parses to 31400.
        Return Double.Parse(label.Text, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub WorkItemTreeAddsRenamesMovesAndDeletesItems()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("tree", items:=False)
                         Dim main As Main_F = StartMain(file)
                         Dim failures As New List(Of Exception)
                         ' AllNodes lists the tree parent first, so First returns the first node
                         ' with that text in display order.
                         Dim pick As Func(Of F_Sub1, String, TreeNode) = Function(f, text) AllNodes(f.TreeView1.Nodes).First(Function(n) n.Text = text)
                         Steps(Of F_Sub1)(Sub(f)
                                              ' Each InputAnswer is set up before the Button2
                                              ' click that asks for a name, giving three top-level
                                              ' items.
                                              For Each top As String In {"電気設備工事", "照明設備工事", "仮設工事"}
                                                  InputAnswer(top)
                                                  f.Button2.PerformClick()
                                              Next
                                              f.TreeView1.SelectedNode = pick(f, "電気設備工事")
                                              ' Button3 adds a child under the selected node.
                                              InputAnswer("幹線")
                                              f.Button3.PerformClick()
                                              ' The expected tree places 動力幹線 under 幹線. The second
                                              ' Button3 therefore adds under the newly added 幹線,
                                              ' which must be the selected node after the first
                                              ' add.
                                              InputAnswer("動力幹線")
                                              f.Button3.PerformClick()
                                              f.TreeView1.SelectedNode = pick(f, "動力幹線")
                                              ' Button4 renames the selected node, so 動力幹線 becomes
                                              ' 動力幹線A.
                                              InputAnswer("動力幹線A")
                                              f.Button4.PerformClick()
                                              f.TreeView1.SelectedNode = pick(f, "照明設備工事")
                                              ' Button6 acts on 照明設備工事. The expected tree lists it
                                              ' before 電気設備工事, although it was added after it.
                                              f.Button6.PerformClick()
                                              f.TreeView1.SelectedNode = pick(f, "仮設工事")
                                              ' The Yes answer is set up before Button5, whose
                                              ' confirmation it answers. 仮設工事 is absent from the
                                              ' expected tree.
                                              Answer(DialogResult.Yes)
                                              f.Button5.PerformClick()
                                              ' Button9 closes the list, and the changes go to the
                                              ' file with it.
                                              f.Button9.PerformClick()
                                          End Sub, failures)
                         main.Button1.PerformClick()
                         Dim tree As String = Nothing
                         ' The list is opened a second time, so the tree read here is the one
                         ' loaded from the file, not the one left in memory.
                         Steps(Of F_Sub1)(Sub(f)
                                              ' FullPath joins the ancestors' texts with the
                                              ' tree's separator, for example 電気設備工事\幹線\動力幹線A.
                                              tree = String.Join(" ", AllNodes(f.TreeView1.Nodes).Select(Function(n) n.FullPath))
                                              f.Button9.PerformClick()
                                          End Sub, failures)
                         main.Button1.PerformClick()
                         ' The main window is closed before any failure is rethrown, so a failing
                         ' test does not leave it open.
                         CloseMain(main)
                         If failures.Count > 0 Then Throw failures(0)
                         Assert.Equal("照明設備工事 電気設備工事 電気設備工事\幹線 電気設備工事\幹線\動力幹線A", tree)
                     End Sub)
    End Sub

    Private Shared Function AllNodes(ByVal nodes As TreeNodeCollection) As List(Of TreeNode)
        Dim list As New List(Of TreeNode)
        ' The recursion is pre-order: each node is followed by its whole subtree before its next
        ' sibling.
        For Each n As TreeNode In nodes
            list.Add(n)
            list.AddRange(AllNodes(n.Nodes))
        Next
        Return list
    End Function

    ''' <summary>
    ''' Lines typed, entered with the number pad, added by button, F12 and Shift+Enter (not by a capital
    ''' letter typed); 完了 keeps them, shows their sums, marks the item finished and puts the
    ''' estimate's totals in the list.
    ''' </summary>
    <Fact>
    Public Sub BreakdownLinesAreTotalledKeptAndTheItemFinished()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("lines")
                         Dim main As Main_F = StartMain(file)
                         Dim shown As List(Of String) = Nothing
                         InBreakdown(main, Sub(u)
                                               ' With no remark the price is kept as typed, and the preview says nothing else.
                                               u.ZaiInTxt16.Text = "45"
                                               Raise(u.ZaiInTxt16, "OnValidated", EventArgs.Empty)
                                               Assert.Equal("", u.LbTan.Text)
                                               ' 100 × 45 gives 4,500, and 工量 is 100 × 0.01 = 1.
                                               AddMaterial(u, "電線", "IV", "1.6", "100", "45", "0.01")
                                               u.ZaiInCB11.SelectedItem = "ケーブル"
                                               u.ZaiInCb12.Text = "CV"
                                               u.ZaiInCb13.Text = "8sq-3C"
                                               ' The pad answer is set up before the mouse-up on
                                               ' the quantity box below, which opens the pad. The
                                               ' box then holds "25".
                                               PadAnswer("25")
                                               Raise(u.ZaiInTxt14, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                               Assert.Equal("25", u.ZaiInTxt14.Text)
                                               u.ZaiInTxt16.Text = "820"
                                               u.ZaiInTxt17.Text = "0.05"
                                               ' F12 on Button6 adds the CV line: 25 × 820 =
                                               ' 20,500, with 工量 25 × 0.05 = 1.25.
                                               Raise(u.Button6, "OnKeyDown", New KeyEventArgs(Keys.F12))
                                               u.ZaiInCB11.SelectedItem = "電線管"
                                               u.ZaiInCb12.Text = "PF"
                                               u.ZaiInCb13.Text = "22"
                                               u.ZaiInTxt14.Text = "40"
                                               u.ZaiInTxt16.Text = "160"
                                               u.ZaiInTxt17.Text = "0.03"
                                               ' Shift+M is a capital letter typed into the remark
                                               ' box and must not add a line, so the grid still has
                                               ' two rows.
                                               Raise(u.ZaiInCb18, "OnKeyDown", New KeyEventArgs(Keys.M Or Keys.Shift))
                                               Assert.Equal(2, Grid(u, False).Rows.Count)
                                               ' Shift+Enter adds the PF line: 40 × 160 = 6,400,
                                               ' with 工量 40 × 0.03 = 1.2.
                                               Raise(u.ZaiInTxt17, "OnKeyDown", New KeyEventArgs(Keys.Return Or Keys.Shift))
                                               AddLabour(u, "労務費", "配線工事", "1", "50000")
                                               u.KeiInCB21.SelectedItem = "運搬費"
                                               u.KeiInCb22.Text = "運搬"
                                               ' The 8,000 comes from the pad opened on the price
                                               ' box. The quantity 1 is the one still in its box
                                               ' from the 配線工事 line.
                                               PadAnswer("8000")
                                               Raise(u.KeiInTxt26, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                               Raise(u.KeiInTxt26, "OnKeyDown", New KeyEventArgs(Keys.Return Or Keys.Shift))

                                               Assert.Equal(3, Grid(u, False).Rows.Count)
                                               Assert.Equal(2, Grid(u, True).Rows.Count)
                                               ' The labour grid hides 見積コード, and 材料名 is shown
                                               ' third.
                                               Assert.False(Grid(u, True).Columns("見積コード").Visible)
                                               Assert.Equal(2, Grid(u, True).Columns("材料名").DisplayIndex)
                                               ' 4,500 + 20,500 + 6,400; 50,000 + 8,000; 工量 1 + 1.25 + 1.2
                                               Assert.Equal(31400, Num(u.Label_ZaiGen))
                                               ' The cost and submitted material totals are equal
                                               ' because the estimate's rates copied from the
                                               ' default row are 1.
                                               Assert.Equal(31400, Num(u.Label_ZaiTei))
                                               Assert.Equal(58000, Num(u.Label_KeiGen))
                                               Assert.Equal(89400, Num(u.Label_SumGen))
                                               Assert.Equal("3.45", u.Label_KouSum.Text)
                                               ' Labour from 工量 at the default labour prices. Cost:
                                               ' 3.45 × 20,000 = 69,000. Submitted: 3.45 × 25,000 =
                                               ' 86,250, which rounds to 86,300.
                                               Assert.Equal(69000, Num(u.Label_RoumuGen))
                                               Assert.Equal(86300, Num(u.Label_RoumuTei))
                                               ' The lines are captured before 完了 so they can be
                                               ' compared with what the reopened breakdown loads
                                               ' from the file.
                                               shown = Lines(Grid(u, False)).Concat(Lines(Grid(u, True))).ToList()
                                               u.Button2.PerformClick()
                                           End Sub)
                         ' The estimate list in the main window is checked for T1's totals after
                         ' 完了.
                         Dim main1 As DataGridViewRow = Find(Of DataGridView)(main, "DataGridView1").Rows.Cast(Of DataGridViewRow)().Single(Function(r) r.Cells("見積コード").Value.ToString = "T1")
                         Assert.Equal("89,400", main1.Cells("原価合計").FormattedValue)
                         Assert.Equal("89,400", main1.Cells("提出合計").FormattedValue)
                         ' 完了 marks the leaf item 3 finished in the file.
                         Assert.Equal(True, Query(file, "SELECT 完了Chk FROM 工事項目マスタ WHERE 工事項目コード = 3").Rows(0)(0))

                         Dim reopened As List(Of String) = Nothing
                         InBreakdown(main, Sub(u)
                                               reopened = Lines(Grid(u, False)).Concat(Lines(Grid(u, True))).ToList()
                                               ' 戻る closes the reopened breakdown; nothing was
                                               ' edited in it.
                                               u.Button3.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         ' The same lines in the same order after a reload shows that 完了 saved
                         ' every field.
                         Assert.Equal(shown, reopened)
                         Assert.Contains("2|A002|CV|8sq-3C|25|式|820|0.05|25|820|", shown)
                         ' Line numbers run on across both grids: the three materials take 1 to 3,
                         ' so the two labour lines are 4 and 5.
                         Assert.Contains("5|D010|運搬||1|式|8,000||1|8,000|", shown)
                     End Sub)
    End Sub

    ''' <summary>Moving, inserting and deleting lines, in both grids, are saved in their new order.</summary>
    <Fact>
    Public Sub LinesAreMovedInsertedAndDeleted()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("rows")
                         Dim main As Main_F = StartMain(file)
                         InBreakdown(main, Sub(u)
                                               ' Three lines that differ only in spec and price, so
                                               ' the final order shows where each one ended up.
                                               AddMaterial(u, "ケーブル", "VVF", "1.6-2C", "10", "100", "")
                                               AddMaterial(u, "ケーブル", "VVF", "2.0-2C", "10", "150", "")
                                               AddMaterial(u, "ケーブル", "VVF", "2.0-3C", "10", "200", "")
                                               Dim g As DataGridView = Grid(u, False)
                                               SelectRow(g, 2)
                                               ' Button8 and Button9 move the chosen line. The
                                               ' order saved at the end is what these two moves,
                                               ' the blank line inserted by ToolStrip2MenuItem and
                                               ' the deletion leave.
                                               u.Button8.PerformClick()
                                               SelectRow(g, 0)
                                               u.Button9.PerformClick()
                                               u.ToolStrip2MenuItem.PerformClick()
                                               ' The insert adds a blank line, making four.
                                               Assert.Equal(4, g.Rows.Count)
                                               SelectRow(g, 2)
                                               ' The Yes answer is set up before the delete
                                               ' command, whose confirmation it answers.
                                               Answer(DialogResult.Yes)
                                               u.ToolStripMenuItem1.PerformClick()

                                               AddLabour(u, "労務費", "配線", "1", "1000")
                                               AddLabour(u, "労務費", "結線", "1", "2000")
                                               Dim k As DataGridView = Grid(u, True)
                                               SelectRow(k, 1)
                                               ' On the labour grid Button4 moves the chosen line,
                                               ' ToolStripMenuItem3 inserts a blank line and the
                                               ' Delete key deletes after confirmation.
                                               u.Button4.PerformClick()
                                               SelectRow(k, 0)
                                               u.ToolStripMenuItem3.PerformClick()
                                               SelectRow(k, 2)
                                               Answer(DialogResult.Yes)
                                               ' The Delete key is raised on the grid itself, so
                                               ' the grid's own key handling deletes the line.
                                               Raise(k, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Dim rows As DataTable = Query(file, "SELECT 材料番号, 材料名, 規格 FROM 材料集計表 ORDER BY 材料番号")
                         ' After 完了 both grids are saved numbered 1 to 5 in their final order.
                         ' Blank inserted lines are kept, with an empty name and spec.
                         Assert.Equal("1 VVF 2.0-3C|2  |3 VVF 2.0-2C|4 結線 |5  ",
                                      String.Join("|", rows.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString & " " & r(1).ToString & " " & r(2).ToString)))
                     End Sub)
    End Sub

    ''' <summary>
    ''' The context menus: 工事内容を変更 lists the preset remarks and applies one, the rate items
    ''' reprice the chosen line; on the labour grid 別途工事 blanks the prices and the width items
    ''' convert name and spec.
    ''' </summary>
    <Fact>
    Public Sub ContextMenusChangeRatesRemarksAndText()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("menus")
                         Dim main As Main_F = StartMain(file)
                         InBreakdown(main, Sub(u)
                                               AddMaterial(u, "電線", "IV", "1.6", "10", "100", "0.1")
                                               Dim g As DataGridView = Grid(u, False)
                                               SelectRow(g, 0)
                                               ' The menu is shown over the grid before its items
                                               ' are read; items 101 and 109 carry the preset
                                               ' remarks 新設 and 夜間.
                                               u.ContextMenuStrip1.Show(g, New System.Drawing.Point(20, 40))
                                               Assert.Equal("新設", u.ToolStripMenuItem101.Text)
                                               Assert.Equal("夜間", u.ToolStripMenuItem109.Text)
                                               ' Applying 夜間 also reprices 工量: 0.1 becomes 0.15, so
                                               ' that remark's 工量 rate is 1.5.
                                               u.ToolStripMenuItem109.PerformClick()
                                               u.ContextMenuStrip1.Close()
                                               Assert.Equal("夜間", g.Rows(0).Cells("備考").Value)
                                               Assert.Equal(0.15, CDbl(g.Rows(0).Cells("工量").Value), 3)
                                               ' Each rate answer is set up before the menu item
                                               ' that asks for it.
                                               InputAnswer("1.2")
                                               u.単価掛率を変更ToolStripMenuItem.PerformClick()
                                               InputAnswer("1.5")
                                               u.数量掛率を変更ToolStripMenuItem.PerformClick()
                                               ' The price rate 1.2 makes the submitted price 100 ×
                                               ' 1.2 = 120, and the quantity rate 1.5 makes the
                                               ' submitted quantity 10 × 1.5 = 15. The cost price
                                               ' stays 100.
                                               Assert.Equal("120", g.Rows(0).Cells("提出単価").Value.ToString)
                                               Assert.Equal("15", g.Rows(0).Cells("提出数量").Value.ToString)
                                               ' The submitted material total is 15 × 120 = 1,800.
                                               Assert.Equal(1800, Num(u.Label_ZaiTei))

                                               AddLabour(u, "その他経費", "ｼｮｳﾒｲ", "1", "5000")
                                               AddLabour(u, "その他経費", "ﾃﾞﾝｷ", "1", "3000")
                                               Dim k As DataGridView = Grid(u, True)
                                               ' The spec is written straight into the cell, so the
                                               ' conversion below has a half-width spec to convert.
                                               k.Rows(0).Cells("規格").Value = "abc"
                                               SelectRow(k, 0)
                                               ' The half-width to full-width command converts both
                                               ' name and spec of the chosen line: ｼｮｳﾒｲ becomes
                                               ' ショウメイ and abc becomes ａｂｃ.
                                               u.半角全角ToolStripMenuItem.PerformClick()
                                               Assert.Equal("ショウメイ", k.Rows(0).Cells("材料名").Value)
                                               Assert.Equal("ａｂｃ", k.Rows(0).Cells("規格").Value)
                                               SelectRow(k, 1)
                                               u.半角全角ToolStripMenuItem.PerformClick()
                                               ' Converting to full width and back to half width
                                               ' gives ﾃﾞﾝｷ back unchanged.
                                               u.全角半角ToolStripMenuItem1.PerformClick()
                                               Assert.Equal("ﾃﾞﾝｷ", k.Rows(1).Cells("材料名").Value)
                                               u.別途工事に変更ToolStripMenuItem.PerformClick()
                                               Assert.Equal("別途工事", k.Rows(1).Cells("備考").Value)
                                               ' 別途工事 sets the remark and leaves both prices DBNull
                                               ' while keeping the quantity.
                                               Assert.True(IsDBNull(k.Rows(1).Cells("原価単価").Value) AndAlso IsDBNull(k.Rows(1).Cells("提出単価").Value))
                                               ' With that line unpriced, the cost expense total is
                                               ' the ｼｮｳﾒｲ line alone: 1 × 5,000.
                                               Assert.Equal(5000, Num(u.Label_KeiGen))
                                               ' 完了 asks about the 別途工事 line's quantity without a price; the answer is to go on.
                                               OnForm(Of zaicontchk)(Sub(z) z.Cancel_Button.PerformClick())
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Dim rows As DataTable = Query(file, "SELECT 材料名, 規格, 原価単価, 提出単価, 提出数量, 備考 FROM 材料集計表 ORDER BY 材料番号")
                         ' The saved 別途工事 line has empty prices and the quantity 1. The IV line
                         ' keeps cost 100 against submitted 120 and 15.
                         Assert.Equal("IV|1.6|100|120|15|夜間 ショウメイ|ａｂｃ|5000|5000|1| ﾃﾞﾝｷ||||1|別途工事",
                                      String.Join(" ", rows.Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) v.ToString)))))
                     End Sub)
    End Sub

    ''' <summary>
    ''' 基本計算設定 sets this estimate's rates and labour prices, 付属品雑材他 and 労務経費他 the
    ''' category rates that override them, and new lines are priced by them; editing a rate in the
    ''' grid reprices only its own line.
    ''' </summary>
    <Fact>
    Public Sub RatesPriceNewLines()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("rates")
                         Dim main As Main_F = StartMain(file)
                         InBreakdown(main, Sub(u)
                                               ' The rates dialog is handled when ToolStripLabel1
                                               ' opens it below. Its price rate starts at 1.00, the
                                               ' value copied from the default row.
                                               OnForm(Of Kijyun_F)(Sub(k)
                                                                       Assert.Equal("1.00", k.TextBox2.Text)
                                                                       ' TextBox1 and TextBox2 set the quantity and price
                                                                       ' rates, TextBox3 and TextBox4 the cost and
                                                                       ' submitted labour prices, as the labels and the
                                                                       ' saved row show.
                                                                       k.TextBox1.Text = "1.1"
                                                                       k.TextBox2.Text = "1.2"
                                                                       k.TextBox3.Text = "30000"
                                                                       k.TextBox4.Text = "36000"
                                                                       k.TextBox5.Text = "10"
                                                                       k.OK_Button.PerformClick()
                                                                   End Sub)
                                               u.ToolStripLabel1.PerformClick()
                                               Assert.Equal({"1.10", "1.20", "30,000", "36,000"}, {u.Label31.Text, u.Label32.Text, u.Label33.Text, u.Label34.Text})
                                               Assert.Equal(20, sekisan.ZaiMojiCnt)
                                               AddMaterial(u, "電線", "IV", "1.6", "10", "100", "0.1")
                                               Dim g As DataGridView = Grid(u, False)
                                               ' At the estimate's rates, 10 × 1.1 = 11 and 100 ×
                                               ' 1.2 = 120.
                                               Assert.Equal("11|120", Cell(g, "A001", "提出数量") & "|" & Cell(g, "A001", "提出単価"))
                                               ' 工量 is 10 × 0.1 = 1, priced at the new submitted
                                               ' labour price: 1 × 36,000.
                                               Assert.Equal(36000, Num(u.Label_RoumuTei))

                                               OnForm(Of ZaiBunrui_F)(Sub(z)
                                                                          Dim a002 As DataRowView = z.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.DataBoundItem, DataRowView)).Single(Function(r) r("分類コード").ToString = "A002")
                                                                          ' With 単価Chk ticked, the category's own price rate
                                                                          ' 1.5 is used for A002 in place of the estimate's
                                                                          ' 1.2. EndEdit commits the row before OK.
                                                                          a002("単価Chk") = True
                                                                          a002("単価掛率") = 1.5
                                                                          a002.EndEdit()
                                                                          z.OK_Button.PerformClick()
                                                                      End Sub)
                                               u.ToolStripButton1.PerformClick()
                                               AddMaterial(u, "ケーブル", "VVF", "2.0-3C", "10", "200", "")
                                               ' For A002 the quantity still follows the estimate
                                               ' (10 × 1.1 = 11), while the price follows the
                                               ' category: 200 × 1.5 = 300.
                                               Assert.Equal("11|300", Cell(g, "A002", "提出数量") & "|" & Cell(g, "A002", "提出単価"))

                                               OnForm(Of KeiBunrui_F)(Sub(z)
                                                                          Dim c010 As DataRowView = z.DataGridView2.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.DataBoundItem, DataRowView)).Single(Function(r) r("分類コード").ToString = "C010")
                                                                          c010("単価Chk") = True
                                                                          c010("単価掛率") = 1.3
                                                                          c010.EndEdit()
                                                                          z.OK_Button.PerformClick()
                                                                      End Sub)
                                               u.ToolStripButton2.PerformClick()
                                               AddLabour(u, "労務費", "配線", "1", "10000")
                                               ' The category rate for C010 gives 10,000 × 1.3 =
                                               ' 13,000.
                                               Assert.Equal("13000", Cell(Grid(u, True), "C010", "提出単価"))

                                               u.TabControl1.SelectedIndex = 0
                                               ' CheckBox12 is ticked before the edit. The labour
                                               ' grid's matching box shows the rate column, and a
                                               ' column must be visible to take the current cell.
                                               u.CheckBox12.Checked = True
                                               g.CurrentCell = g.Rows(0).Cells("単価掛率")
                                               g.BeginEdit(True)
                                               ' The text goes in through the editing control, as
                                               ' typing would, and EndEdit commits it so the line
                                               ' is repriced.
                                               g.EditingControl.Text = "1.5"
                                               g.EndEdit()
                                               ' Only the edited line changes: 100 × 1.5 = 150.
                                               Assert.Equal("150", Cell(g, "A001", "提出単価"))
                                               AddMaterial(u, "電線管", "PF", "16", "10", "100", "")
                                               ' A line added afterwards is still priced at the
                                               ' estimate's rates, 11 and 120, so the grid edit did
                                               ' not change them.
                                               Assert.Equal("11|120", Cell(g, "A003", "提出数量") & "|" & Cell(g, "A003", "提出単価"))
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Dim rates As DataTable = Query(file, "SELECT 数量掛率, 単価掛率, 原価労務単価, 提出労務単価 FROM 計算基準 ORDER BY code")
                         ' Ordered by code, the source row keeps 1, 1, 20000, 25000 and T1 has the
                         ' values set in the dialog, printed through "0.##".
                         Assert.Equal("1 1 20000 25000|1.1 1.2 30000 36000",
                                      String.Join("|", rates.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CDbl(v).ToString("0.##", Globalization.CultureInfo.InvariantCulture))))))
                         ' The category rate set in the dialog is saved to 分類マスタ.
                         Assert.Equal(1.5, CDbl(Query(file, "SELECT 単価掛率 FROM 分類マスタ WHERE 分類コード = 'A002'").Rows(0)(0)), 3)
                     End Sub)
    End Sub

    ''' <summary>
    ''' 諸経費の再計算 prices the 諸経費 line by its 計算基準: A from the material totals, B from this
    ''' estimate's labour prices × 工量, C and D from the running totals (C rounded to Keta, D to 1).
    ''' </summary>
    <Fact>
    Public Sub OverheadsFollowTheirBasis()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("overheads")
                         Dim main As Main_F = StartMain(file)
                         Dim prices As New List(Of String)
                         InBreakdown(main, Sub(u)
                                               OnForm(Of Kijyun_F)(Sub(k)
                                                                       k.TextBox2.Text = "1.2"
                                                                       k.TextBox3.Text = "30000"
                                                                       k.TextBox4.Text = "36000"
                                                                       k.OK_Button.PerformClick()
                                                                   End Sub)
                                               u.ToolStripLabel1.PerformClick()
                                               ' materials 4,500 / 5,400 with 工量 1; the expense lines 労務費 30,000 / 36,000, 交通運搬費 100 / 100
                                               AddMaterial(u, "電線", "IV", "1.6", "100", "45", "0.01")
                                               u.TabControl1.SelectedIndex = 1
                                               ' The expense dialog is accepted as offered when
                                               ' Button13 opens it, adding the 労務費, 交通運搬費 and 諸経費
                                               ' lines.
                                               OnForm(Of AutoCalcKei)(Sub(a) a.OK_Button.PerformClick())
                                               u.Button13.PerformClick()
                                               For Each basis As String In {"A", "B", "C", "D"}
                                                   ' The 諸経費 master row is rewritten in the file before
                                                   ' each recompute, so each pass of the loop reads
                                                   ' another basis, always at rate 0.1.
                                                   Exec(file, "UPDATE 経費マスタ SET 計算基準 = '" & basis & "', 掛率1 = 0.1 WHERE 分類コード = 'Z010A'")
                                                   ' Button10 recomputes the 諸経費 line from the master
                                                   ' row just written.
                                                   u.Button10.PerformClick()
                                                   prices.Add(basis & " " & Cell(Grid(u, True), "Z010A", "原価単価") & " " & Cell(Grid(u, True), "Z010A", "提出単価"))
                                               Next
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         ' A: 10% of 4,500 / 5,400 is 450 / 540, rounded to 500 / 500. B: 10% of
                         ' 30,000 / 36,000. C: 10% of 4,500 + 30,000 + 100 = 34,600 and 5,400 +
                         ' 36,000 + 100 = 41,500, that is 3,460 / 4,150, rounded to 3,500 / 4,200.
                         ' D keeps 3,460 / 4,150.
                         Assert.Equal({"A 500 500", "B 3000 3600", "C 3500 4200", "D 3460 4150"}, prices)
                     End Sub)
    End Sub

    ''' <summary>
    ''' 付属品雑材他の計算 adds each category's accessory and support lines and the sundry line that
    ''' rounds the material total up to a thousand; a line deleted in the dialog is not added; 雑材のみ
    ''' 計算 redoes only the sundry line.
    ''' </summary>
    <Fact>
    Public Sub AutoCalcZaiAddsAccessoryAndSundryLines()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("autozai")
                         Dim main As Main_F = StartMain(file)
                         Dim dialog As New List(Of String)
                         Dim failures As New List(Of Exception)
                         InBreakdown(main, Sub(u)
                                               AddMaterial(u, "電線", "IV", "1.6", "100", "45", "")
                                               ' The material total before the dialog is 4,500 +
                                               ' 6,400 = 10,900.
                                               AddMaterial(u, "電線管", "PF", "22", "40", "160", "")
                                               ' The dialog step is set up before Button11 opens
                                               ' it; failures inside it are collected and rethrown
                                               ' after the main window is closed.
                                               Steps(Of AutoCalcZai)(Sub(a)
                                                                         ' The rows offered before any deletion are A003A
                                                                         ' 600, A003B 300 and sundry 200: 10,900 + 600 + 300
                                                                         ' = 11,800, and 200 brings it up to 12,000.
                                                                         dialog.AddRange(RowTexts(a.DataGridView1))
                                                                         a.DataGridView1.ClearSelection()
                                                                         ' The second row, A003B, is selected and deleted
                                                                         ' after the confirmation is answered Yes. Without it
                                                                         ' the sundry line becomes 12,000 − 11,500 = 500.
                                                                         a.DataGridView1.Rows(1).Selected = True
                                                                         Answer(DialogResult.Yes)
                                                                         a.ToolStripMenuItem1.PerformClick()
                                                                         dialog.AddRange(RowTexts(a.DataGridView1))
                                                                         a.OK_Button.PerformClick()
                                                                     End Sub, failures)
                                               u.Button11.PerformClick()
                                               Dim g As DataGridView = Grid(u, False)
                                               Assert.Equal("600|500", Cell(g, "A003A", "原価単価") & "|" & Cell(g, "B010A", "提出単価"))
                                               ' The CD line raises the total without sundry to
                                               ' 4,500 + 6,400 + 600 + 2,600 = 14,100.
                                               AddMaterial(u, "電線管", "CD", "22", "26", "100", "")
                                               OnForm(Of AutoCalcZai)(Sub(a) a.OK_Button.PerformClick())
                                               ' Button22 redoes only the sundry line: 15,000 −
                                               ' 14,100 = 900. A003A stays 600 although there is
                                               ' more 電線管.
                                               u.Button22.PerformClick()
                                               Assert.Equal("600|900", Cell(g, "A003A", "原価単価") & "|" & Cell(g, "B010A", "原価単価"))
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         If failures.Count > 0 Then Throw failures(0)
                         Assert.Equal({"1|A003A|電線管|電線管同上付属品|1|式|600|600|1.00", "2|A003B|電線管|電線管同上支持材|1|式|300|300|1.00", "3|B010A|雑材消耗品|雑材消耗品|1|式|200|200|1.00",
                                       "1|A003A|電線管|電線管同上付属品|1|式|600|600|1.00", "2|B010A|雑材消耗品|雑材消耗品|1|式|500|500|1.00"}, dialog)
                         ' The CD line added later is saved before the accessory and sundry lines,
                         ' with the two 電線管 lines side by side.
                         Assert.Equal("A001 A003 A003 A003A B010A", String.Join(" ", Query(file, "SELECT 分類コード FROM 材料集計表 ORDER BY 材料番号").Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString)))
                     End Sub)
    End Sub

    ''' <summary>
    ''' 労務経費他計算 adds the expense lines of 経費マスタ: labour from the labour prices × 工量 (B),
    ''' transport from the material total (A) and 諸経費 from the running total (C); the last two
    ''' are set without a cost price here, and each shows the rate 1.
    ''' </summary>
    <Fact>
    Public Sub AutoCalcKeiAddsExpenseLines()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("autokei")
                         ' 原価使用 0 for the transport and 諸経費 rows makes those two lines carry no
                         ' cost price.
                         Exec(file, "UPDATE 経費マスタ SET 原価使用 = 0 WHERE 分類コード IN ('D010A', 'Z010A')")
                         Dim main As Main_F = StartMain(file)
                         Dim rates As New List(Of String)
                         InBreakdown(main, Sub(u)
                                               ' Cost 4,500 with 工量 100 × 0.01 = 1.
                                               AddMaterial(u, "電線", "IV", "1.6", "100", "45", "0.01")
                                               u.TabControl1.SelectedIndex = 1
                                               OnForm(Of AutoCalcKei)(Sub(a)
                                                                          ' The labour row's rate is shown as 1.25, which is
                                                                          ' 25,000 / 20,000, the submitted labour price over
                                                                          ' the cost price. The other two rows show 1.00.
                                                                          rates.AddRange(a.DataGridView1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("単価掛率").FormattedValue.ToString))
                                                                          a.OK_Button.PerformClick()
                                                                      End Sub)
                                               u.Button13.PerformClick()
                                               Dim k As DataGridView = Grid(u, True)
                                               ' Labour is 工量 1 × 20,000 / 25,000. Transport and
                                               ' 諸経費 have an empty cost price and only a submitted
                                               ' one.
                                               Assert.Equal("20000 25000| 100| 3000", String.Join("|", {"C010A", "D010A", "Z010A"}.Select(Function(c) Cell(k, c, "原価単価") & " " & Cell(k, c, "提出単価"))))
                                               ' The cost expense total is the labour line alone,
                                               ' since the other two are unpriced on the cost side.
                                               Assert.Equal(20000, Num(u.Label_KeiGen))
                                               ' The expense lines are numbered after the material line added in this session.
                                               Assert.Equal("2", Cell(k, "C010A", "材料番号"))
                                               ' 25,000 + 100 + 3,000 = 28,100.
                                               Assert.Equal(28100, Num(u.Label_KeiTei))
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Assert.Equal({"1.25", "1.00", "1.00"}, rates)
                         ' One material line plus three expense lines are saved.
                         Assert.Equal(4, Query(file, "SELECT * FROM 材料集計表").Rows.Count)
                     End Sub)
    End Sub

    ''' <summary>
    ''' A line without a category, or with a quantity that is not a number, is refused with the
    ''' program's message, in both grids.
    ''' </summary>
    <Fact>
    Public Sub LinesWithoutCategoryOrWithATextQuantityAreRefused()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("refused")
                         Dim main As Main_F = StartMain(file)
                         InBreakdown(main, Sub(u)
                                               ' "1O" contains a letter O. On the material side it
                                               ' is refused with the message that asks for a
                                               ' quantity, the first one expected below.
                                               AddMaterial(u, "電線", "IV", "1.6", "1O", "45", "")
                                               ' The category is cleared and the quantity set to a
                                               ' number, so the only fault left is the missing
                                               ' category.
                                               u.ZaiInCB11.SelectedIndex = -1
                                               u.ZaiInTxt14.Text = "10"
                                               u.Button6.PerformClick()
                                               ' The labour side refuses "x" with the message that
                                               ' the quantity must be a number.
                                               AddLabour(u, "労務費", "配線", "x", "1000")
                                               u.KeiInCB21.SelectedIndex = -1
                                               u.KeiInTxt24.Text = "1"
                                               u.Button7.PerformClick()
                                               ' None of the four attempts added a line to either
                                               ' grid.
                                               Assert.Equal(0, Grid(u, False).Rows.Count + Grid(u, True).Rows.Count)
                                               u.Button3.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Assert.Equal({"単価あるいは工量が指定されています" & vbCrLf & "数量を指定してください", "分類名を指定してください",
                                       "数量には数値を指定してください", "分類名を指定してください"}, Messages.Take(4))
                         Assert.Equal(0, Query(file, "SELECT * FROM 材料集計表").Rows.Count)
                     End Sub)
    End Sub

    ''' <summary>
    ''' A material master workbook dropped on the material grid is checked and becomes the master the
    ''' picker shows (by clicks and by keys); one that fails the check leaves the master as it was.
    ''' </summary>
    <Fact>
    Public Sub DroppedWorkbookBecomesTheMaster()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("drop")
                         ' The good workbook has both sheets; the bad one lacks 分類マスタ and should
                         ' fail the check.
                         Dim good As String = MasterWorkbook(file, "master.xlsx", True)
                         Dim bad As String = MasterWorkbook(file, "nocategories.xlsx", False)
                         ' The settings text turns on MasEnter, so the pad's ENTER in the picker
                         ' adds the line.
                         Dim main As Main_F = StartMain(file, "[ZaiMaster]" & vbLf & "MasEnter=True" & vbLf)
                         Dim effect As DragDropEffects
                         InBreakdown(main, Sub(u)
                                               Dim g As DataGridView = Grid(u, False)
                                               ' The drag carries the file path as FileDrop and
                                               ' allows Copy, as a drag from a file window does.
                                               Dim drag As New DragEventArgs(New DataObject(DataFormats.FileDrop, {good}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                                               Raise(g, "OnDragEnter", drag)
                                               ' The effect chosen by DragEnter is kept and checked
                                               ' at the end: it must be Copy.
                                               effect = drag.Effect
                                               ' The master-check handler is set up before the drop
                                               ' that opens its window.
                                               OnForm(Of masload_f)(AddressOf EndMasterCheck)
                                               Raise(g, "OnDragDrop", drag)
                                               Assert.True(sekisan.MasterFileChkFlg)
                                               ' After a good drop, the label shows the dropped
                                               ' path, CheckBox2 is enabled and the picker lists
                                               ' the workbook's first item.
                                               Assert.Equal(good, u.Label52.Text)
                                               Assert.True(u.CheckBox2.Enabled)
                                               Assert.Equal("IV", u.DataGridView3.Rows(0).Cells("材料名1").Value)

                                               ' The picker: マスタ連動 opens it from the category box; a name, its spec, then
                                               ' the quantity on its pad, whose ENTER adds the line (MasEnter).
                                               u.CheckBox2.Checked = True
                                               ' Click is raised on the category box with CheckBox2
                                               ' ticked; that opens the picker panel.
                                               Raise(u.ZaiInCB11, "OnClick", EventArgs.Empty)
                                               Assert.True(u.Panel11.Visible)
                                               Assert.False(u.DataGridView3.Columns(0).Visible)
                                               ' Column 1 is the name and column 2 the spec. A
                                               ' click then a double-click on IV, then a
                                               ' double-click on its first spec, fill the boxes
                                               ' from the workbook's first row: 1.6, m, 45, 0.01.
                                               Pick(u, 1, 0, "OnCellClick")
                                               Pick(u, 1, 0, "OnCellDoubleClick")
                                               Pick(u, 2, 0, "OnCellDoubleClick")
                                               Assert.Equal("IV 1.6 m 45 0.01", String.Join(" ", u.ZaiInCb12.Text, u.ZaiInCb13.Text, u.ZaiInCb15.Text, u.ZaiInTxt16.Text, u.ZaiInTxt17.Text))
                                               ' These three clicks enter the quantity 10 and the
                                               ' ENTER that adds the line, as the single line
                                               ' checked next shows.
                                               Pick(u, 0, 2, "OnCellClick")
                                               Pick(u, 0, 3, "OnCellClick")
                                               Pick(u, 3, 3, "OnCellClick")
                                               ' One line at 10 × 45, with equal submitted figures
                                               ' at the default rates.
                                               Assert.Equal("1|A001|IV|1.6|10|m|45|0.01|10|45|", Lines(g).Single())
                                               ' The same by keys: Backspace back to the names, Enter on IV, Enter on its spec 2.0.
                                               Dim key As Action(Of Keys) = Sub(k) Raise(u.DataGridView3, "OnKeyDown", New KeyEventArgs(k))
                                               ' Backspace returns the picker to the names, so
                                               ' Enter on IV leads to its specs again.
                                               key(Keys.Back)
                                               u.DataGridView3.CurrentCell = u.DataGridView3(1, 0)
                                               key(Keys.Enter)
                                               u.DataGridView3.CurrentCell = u.DataGridView3(3, 0)
                                               key(Keys.Enter)
                                               ' The second spec, 2.0, brings the workbook's second
                                               ' row: 60 and 0.012.
                                               Assert.Equal("IV 2.0 m 60 0.012", String.Join(" ", u.ZaiInCb12.Text, u.ZaiInCb13.Text, u.ZaiInCb15.Text, u.ZaiInTxt16.Text, u.ZaiInTxt17.Text))

                                               OnForm(Of masload_f)(AddressOf EndMasterCheck)
                                               ' A workbook that fails the check leaves the master
                                               ' file and its flag as they were.
                                               Raise(g, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, {bad}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None))
                                               Assert.Equal(good, sekisan.MasterFileName)
                                               Assert.True(sekisan.MasterFileChkFlg)
                                               u.Button3.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Assert.Equal(DragDropEffects.Copy, effect)
                         ' The first message is the question asking whether to load the master.
                         Assert.Equal("マスタファイルを読み込みますか？", Messages(0))
                         Assert.Contains("指定したファイルは読み込めません" & vbCrLf & "もう一度指定してください", Messages)
                         ' The path of the accepted workbook is kept in the settings file under
                         ' ZaiMaster.
                         Assert.Equal(good, INI.ReadINI("ZaiMaster", "MasFileName", ""))
                     End Sub)
    End Sub

    ''' <summary>A click on a cell of the picker grid, as the user's mouse makes it.</summary>
    Private Shared Sub Pick(ByVal u As Utiwake_F, ByVal col As Integer, ByVal row As Integer, ByVal method As String)
        ' The current cell is set first so the handler sees the same cell that the event arguments
        ' name.
        u.DataGridView3.CurrentCell = u.DataGridView3(col, row)
        Raise(u.DataGridView3, method, New DataGridViewCellEventArgs(col, row))
    End Sub

    ''' <summary>The master check closes itself when the file passes; a failure is closed with its OK.</summary>
    Private Shared Sub EndMasterCheck(ByVal m As masload_f)
        ' The wait ends when the check window has closed or hidden itself, as it does after a
        ' pass, or when it shows Button1, as it does after a failure.
        WaitFor(Function() m.IsDisposed OrElse Not m.Visible OrElse m.Button1.Visible, 60, "the master check")
        ' Button1 is clicked only when the window is still showing, that is, on a failure.
        If Not m.IsDisposed AndAlso m.Visible Then m.Button1.PerformClick()
    End Sub

    ''' <summary>
    ''' A material master workbook beside the estimate file: sheet 材料マスタ with the 14 columns the
    ''' check asks for and, unless left out, sheet 分類マスタ with the shipped file's A categories.
    ''' </summary>
    Private Shared Function MasterWorkbook(ByVal estimateFile As String, ByVal name As String, ByVal categories As Boolean) As String
        ' The workbook is written in the estimate file's folder, so each test keeps its own copy.
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(estimateFile), name)
        Dim book As New NPOI.XSSF.UserModel.XSSFWorkbook()
        Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet("材料マスタ")
        ' The first row holds the column headers, and the item rows follow it.
        Dim rows()() As Object = {
            New Object() {"分類コード", "マスタ表示名", "材料名", "規格", "単位", "単価1", "単価2", "単価3", "単価4", "工量1", "工量2", "工量3", "工量4", "備考"},
            New Object() {"A001", "IV", "IV", "1.6", "m", 45, 40, 35, 30, 0.01, 0.01, 0.01, 0.01, "メーカー品"},
            New Object() {"A001", "IV", "IV", "2.0", "m", 60, 55, 50, 45, 0.012, 0.012, 0.012, 0.012, "メーカー品"},
            New Object() {"A002", "VVF", "VVF", "2.0-3C", "m", 300, 280, 260, 240, 0.05, 0.05, 0.05, 0.05, "メーカー品"}}
        For i As Integer = 0 To rows.Length - 1
            Dim r As NPOI.SS.UserModel.IRow = sheet.CreateRow(i)
            For j As Integer = 0 To rows(i).Length - 1
                ' Strings are written as text cells and everything else as numeric cells, so
                ' prices and 工量 come back as numbers.
                If TypeOf rows(i)(j) Is String Then r.CreateCell(j).SetCellValue(CStr(rows(i)(j))) Else r.CreateCell(j).SetCellValue(CDbl(rows(i)(j)))
            Next
        Next
        If categories Then
            Dim cat As NPOI.SS.UserModel.ISheet = book.CreateSheet("分類マスタ")
            Dim names() As String = {"電線", "ケーブル", "電線管", "ボックス類", "配線器具", "照明器具", "盤類", "弱電機器", "接地材料", "その他材料"}
            cat.CreateRow(0).CreateCell(0).SetCellValue("分類コード")
            cat.GetRow(0).CreateCell(1).SetCellValue("分類名")
            For i As Integer = 0 To names.Length - 1
                ' Codes are made by index with "000": 電線 is A001, ケーブル A002 and 電線管 A003, the
                ' codes the other tests check.
                cat.CreateRow(i + 1).CreateCell(0).SetCellValue("A" & (i + 1).ToString("000"))
                cat.GetRow(i + 1).CreateCell(1).SetCellValue(names(i))
            Next
        End If
        ' FileMode.Create replaces any workbook of the same name.
        Using stream As New System.IO.FileStream(path, System.IO.FileMode.Create)
            book.Write(stream)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' The counters beside 文字 show name plus spec in full-width characters as the user types, marked
    ''' in the warning colour once over the limit, as the grid rows are.
    ''' </summary>
    <Fact>
    Public Sub CountersCountNameAndSpec()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("counters")
                         Dim main As Main_F = StartMain(file)
                         ' A warning colour of its own, so it differs from the labels' colour (not saved).
                         Dim saved As System.Drawing.Color = Esekisan.My.MySettings.Default.Col1
                         Esekisan.My.MySettings.Default.Col1 = System.Drawing.Color.Orange
                         InBreakdown(main, Sub(u)
                                               u.ZaiInCb12.Text = "ＩＶ電線"
                                               Raise(u.ZaiInCb12, "OnKeyUp", New KeyEventArgs(Keys.A))
                                               ' The four full-width characters of ＩＶ電線 count 1
                                               ' each.
                                               Assert.Equal("4", u.LbMojicnt1.Text)
                                               u.ZaiInCb13.Text = "1.6"
                                               Raise(u.ZaiInCb13, "OnKeyUp", New KeyEventArgs(Keys.D6))
                                               ' The three half-width characters of 1.6 count 0.5
                                               ' each: 4 + 1.5 = 5.5, which is under the limit, so
                                               ' no warning colour.
                                               Assert.Equal("5.5", u.LbMojicnt1.Text)
                                               Assert.NotEqual(System.Drawing.Color.Orange, u.LbMojicnt1.BackColor)
                                               u.TabControl1.SelectedIndex = 1
                                               u.KeiInCb22.Text = New String("工"c, 20)
                                               u.KeiInCb23.Text = "一式ab"
                                               Raise(u.KeiInCb23, "OnKeyUp", New KeyEventArgs(Keys.B))
                                               ' 20 × 工, plus 一式 at 2, plus ab at 0.5 + 0.5, gives
                                               ' 23. That is over the limit, so the counter takes
                                               ' the warning colour.
                                               Assert.Equal("23", u.LbMojicnt2.Text)
                                               Assert.Equal(System.Drawing.Color.Orange, u.LbMojicnt2.BackColor)
                                               u.Button3.PerformClick()
                                           End Sub)
                         Esekisan.My.MySettings.Default.Col1 = saved
                         CloseMain(main)
                     End Sub)
    End Sub

    ''' <summary>
    ''' The warning colour outlasts a run that saves the settings without reading it: a first start's
    ''' default was written empty under Mono, so the next start had no colour.
    ''' </summary>
    <Fact>
    Public Sub WarningColourOutlastsARunThatDoesNotReadIt()
        ' A first start: no settings file yet (Mono keeps it in a folder named after the program)
        Dim data As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Every program-settings folder beginning with Esekisan.Tests under each company folder is
        ' deleted, so the next Reload starts with no settings file.
        For Each company As String In System.IO.Directory.GetDirectories(data)
            For Each folder As String In System.IO.Directory.GetDirectories(company, "Esekisan.Tests*")
                System.IO.Directory.Delete(folder, True)
            Next
        Next
        Dim settings As Esekisan.My.MySettings = Esekisan.My.MySettings.Default
        ' Reload with no file gives the default values.
        settings.Reload()
        ' Only RegSetFlg is read; Col1 is never read before Save, which is the case being tested.
        Dim registered As Boolean = settings.RegSetFlg  ' the run reads another setting only
        settings.Save()
        settings.Reload()
        ' After saving and reloading, Col1 must still be the default red.
        Assert.Equal(System.Drawing.Color.Red, settings.Col1)
    End Sub

    ''' <summary>
    ''' 完了 warns of a line whose remark says 撤去 but which has a price: OK goes back to that line,
    ''' going on with "don't check again" closes and marks the item finished.
    ''' </summary>
    <Fact>
    Public Sub CompletionWarnsOfDoubtfulLines()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("warn")
                         Dim main As Main_F = StartMain(file)
                         Dim warning As String = Nothing
                         InBreakdown(main, Sub(u)
                                               AddMaterial(u, "電線", "IV", "1.6", "10", "45", "")
                                               ' The remark 撤去再取付 on a priced line is what 完了 warns
                                               ' about; the first line has no remark and is not
                                               ' mentioned.
                                               AddMaterial(u, "電線", "IV", "2.0", "10", "60", "", "撤去再取付")
                                               ' The warning's text is kept for the checks at the
                                               ' end; OK on it returns to the breakdown.
                                               OnForm(Of zaicontchk)(Sub(z)
                                                                         warning = z.Label1.Text
                                                                         z.OK_Button.PerformClick()
                                                                     End Sub)
                                               u.Button2.PerformClick()
                                               ' After OK, the form is still open with the doubtful
                                               ' second line selected.
                                               Assert.False(u.IsDisposed)
                                               Assert.True(Grid(u, False).Rows(1).Selected)
                                               OnForm(Of zaicontchk)(Sub(z)
                                                                         ' With "don't check again" ticked and going on, 完了
                                                                         ' closes the breakdown and finishes the item.
                                                                         z.CheckBox1.Checked = True
                                                                         z.Cancel_Button.PerformClick()
                                                                     End Sub)
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         Assert.Contains("撤去", warning)
                         ' The warning names the line by its place in the grid, the second.
                         Assert.Contains("2 番目", warning)
                         Assert.Equal(True, Query(file, "SELECT 完了Chk FROM 工事項目マスタ WHERE 工事項目コード = 3").Rows(0)(0))
                     End Sub)
    End Sub

    ''' <summary>戻る keeps the lines but takes the finished mark off an edited item.</summary>
    <Fact>
    Public Sub BackKeepsLinesAndUnfinishesTheItem()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("back")
                         ' The item starts finished, so the test can show 戻る taking the mark off.
                         Exec(file, "UPDATE 工事項目マスタ SET 完了Chk = 1 WHERE 工事項目コード = 3")
                         Dim main As Main_F = StartMain(file)
                         InBreakdown(main, Sub(u)
                                               AddMaterial(u, "電線", "IV", "1.6", "10", "45", "")
                                               u.Button3.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         ' The mark is off after the edit and 戻る, yet the line added was saved.
                         Assert.Equal(False, Query(file, "SELECT 完了Chk FROM 工事項目マスタ WHERE 工事項目コード = 3").Rows(0)(0))
                         Assert.Equal(1, Query(file, "SELECT * FROM 材料集計表").Rows.Count)
                     End Sub)
    End Sub

    ''' <summary>
    ''' 備考・単位設定 adds a remark with its rates and a unit to the file's lists; a line given that
    ''' remark is priced by its rate.
    ''' </summary>
    <Fact>
    Public Sub RemarkAndUnitListsAreEdited()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("remarks")
                         Dim main As Main_F = StartMain(file)
                         InBreakdown(main, Sub(u)
                                               OnForm(Of BikouSet_F)(Sub(b)
                                                                         ' Button1 adds a row to the remark list; EndEdit
                                                                         ' commits any edit so the last row is the new one.
                                                                         b.Button1.PerformClick()
                                                                         b.DataGridView1.EndEdit()
                                                                         Dim r As DataGridViewRow = b.DataGridView1.Rows(b.DataGridView1.Rows.Count - 1)
                                                                         r.Cells("備考").Value = "特注"
                                                                         ' The rate is given as a Single, 1.5F.
                                                                         r.Cells("単価掛率").Value = 1.5F
                                                                         ' Button3 adds a row to the unit list, filled with 缶
                                                                         ' below.
                                                                         b.Button3.PerformClick()
                                                                         b.DataGridView2.EndEdit()
                                                                         b.DataGridView2.Rows(b.DataGridView2.Rows.Count - 1).Cells("単位").Value = "缶"
                                                                         b.OK_Button.PerformClick()
                                                                     End Sub)
                                               ' ToolStripButton4 opens the dialog handled above.
                                               u.ToolStripButton4.PerformClick()
                                               AddMaterial(u, "電線", "IV", "1.6", "10", "1000", "", "特注")
                                               ' The remark's price rate reprices the cost price:
                                               ' 1,000 × 1.5 = 1,500.
                                               Assert.Equal("1500", Cell(Grid(u, False), "A001", "原価単価"))
                                               u.Button2.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         ' The new remark is saved with 工量掛率 1 and 単価掛率 1.5.
                         Assert.Equal("特注 1 1.5", String.Join(" ", Query(file, "SELECT 備考, 工量掛率, 単価掛率 FROM 備考 WHERE 備考 = '特注'").Rows(0).ItemArray))
                         Assert.Equal(13, Query(file, "SELECT * FROM 備考").Rows.Count)
                         Assert.Equal(1, Query(file, "SELECT * FROM 単位 WHERE 単位 = '缶'").Rows.Count)
                     End Sub)
    End Sub

    ''' <summary>
    ''' The column boxes show and hide 規格 and the rate columns and are kept for the next time; the
    ''' copy button puts the lines on the clipboard; 登録フォルダ opens the folder list.
    ''' </summary>
    <Fact>
    Public Sub ColumnsClipboardAndFolderList()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("view")
                         Dim main As Main_F = StartMain(file)
                         Dim folders As Boolean
                         Dim copied As String = Nothing
                         InBreakdown(main, Sub(u)
                                               AddMaterial(u, "電線", "IV", "1.6", "10", "45", "")
                                               ' Unticking CheckBox11 hides the material grid's 規格
                                               ' column.
                                               u.CheckBox11.Checked = False
                                               Assert.False(Grid(u, False).Columns("規格").Visible)
                                               u.TabControl1.SelectedIndex = 1
                                               ' Ticking CheckBox22 shows the labour grid's 単価掛率
                                               ' column.
                                               u.CheckBox22.Checked = True
                                               Assert.True(Grid(u, True).Columns("単価掛率").Visible)
                                               u.TabControl1.SelectedIndex = 0
                                               u.Button21.PerformClick()
                                               ' The clipboard is read straight after Button21,
                                               ' before anything else can change it.
                                               copied = Clipboard.GetText()
                                               ' The folder-list handler only records that the form
                                               ' opened and then closes it; ToolStripLabel3 opens
                                               ' it.
                                               OnForm(Of FilePath)(Sub(f)
                                                                       folders = True
                                                                       f.Close()
                                                                   End Sub)
                                               u.ToolStripLabel3.PerformClick()
                                               u.Button3.PerformClick()
                                           End Sub)
                         CloseMain(main)
                         ' Both boxes are saved to the Utiwake section as text, so the next
                         ' breakdown opens with the same columns.
                         Assert.Equal("False", INI.ReadINI("Utiwake", "ZaiKikaku", ""))
                         Assert.Equal("True", INI.ReadINI("Utiwake", "KeiTanKake", ""))
                         Assert.Contains("IV", copied)
                         Assert.True(folders)
                     End Sub)
    End Sub

    ''' <summary>
    ''' The rounding the totals rest on: Kake multiplies and rounds half away from zero to its unit
    ''' (1 yen, 100 yen, 1000 yen, 0.01 man-days), Wari divides to its unit, infinite over zero;
    ''' a half of the figures as typed rounds up.
    ''' </summary>
    <Fact>
    Public Sub KakeAndWariRoundToTheirUnit()
        ' 124,691 rounded to the unit 1,000 is 125,000.
        Assert.Equal(125000.0F, sekisan.Kake(124691, 1, 1000))
        ' 4,500 × 0.1 = 450, a half of the 100 unit, which rounds up to 500.
        Assert.Equal(500.0F, sekisan.Kake(4500, 0.1, 100))
        ' The halves round away from zero, 2.5 to 3 and −2.5 to −3, not to the even neighbour.
        Assert.Equal(3.0F, sekisan.Kake(2.5, 1, 1))
        Assert.Equal(-3.0F, sekisan.Kake(-2.5, 1, 1))
        ' 0.1 × 1.5 = 0.15 is exact to the unit 0.001.
        Assert.Equal(0.15F, sekisan.Kake(0.1, 1.5, 0.001))
        ' 0.05 × 25 = 1.25 to the unit 0.01; these are the 工量 figures of the CV line.
        Assert.Equal(1.25F, sekisan.Kake(0.05, 25, 0.01))
        ' 14,400 / 13,200 = 1.0909… rounds to 1.09 at the unit 0.01.
        Assert.Equal(1.09F, sekisan.Wari(14400, 13200, 0.01))
        ' 1 / 3 rounds to 0.333 at the unit 0.001.
        Assert.Equal(0.333F, sekisan.Wari(1, 3, 0.001))
        ' Dividing by zero gives positive infinity rather than an exception.
        Assert.True(Single.IsPositiveInfinity(sekisan.Wari(100, 0, 0.01)))
        ' Halves of the typed figures round up (0.7 is not widened to 0.699999988)
        Assert.Equal(704.0F, sekisan.Kake(1005, 0.7, 1))
        ' 10,005 / 10,000 = 1.0005, a half at the unit 0.001, which rounds up to 1.001.
        Assert.Equal(1.001F, sekisan.Wari(10005, 10000, 0.001))
    End Sub

End Class
