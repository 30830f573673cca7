Imports System.IO
Imports System.Reflection
Imports Esekisan
Imports NPOI.XSSF.UserModel

''' <summary>
''' The material master workbook (chosen, checked by masload_f, loaded by LoadZaimaster, compared by
''' File.BunChk) and the material entry dialog Zaimas_f, run as a user runs them: from the main
''' window, its settings and the breakdown of a work item.
''' </summary>
Public Class MaterialMasterTests

    Private Shared ReadOnly Header As String() = {"分類コード", "マスタ表示名", "材料名", "規格", "単位", "単価1", "単価2", "単価3", "単価4",
                                                  "工量1", "工量2", "工量3", "工量4", "備考"}

    ''' <summary>Five materials in A001 and A002; キャブタイヤ has no spec.</summary>
    Private Shared Function Materials() As List(Of Object())
        Return New List(Of Object()) From {
            New Object() {"A001", "IV電線", "IV電線", "1.6mm", "m", 50, 45, 40, 38, 2.5, 2, 1.8, 1.5, Nothing},
            New Object() {"A001", "IV電線", "IV電線", "2.0mm", "m", 70, 65, 60, 55, 3, 2.5, 2.2, 2, Nothing},
            New Object() {"A001", "VVF", "VVFケーブル", "2.0-2C", "m", 120, 110, 100, 95, 4, 3.5, 3, 2.8, Nothing},
            New Object() {"A002", "CVケーブル", "CVケーブル", "8sq-3C", "m", 1100, 1000, 950, 900, 10, 9, 8.5, 8, Nothing},
            New Object() {"A002", "キャブタイヤ", "キャブタイヤ", Nothing, "m", 300, 280, 260, 250, 2, 1.8, 1.6, 1.5, Nothing}}
    End Function

    ''' <summary>
    ''' A workbook as a user makes it: sheet 材料マスタ with the given rows under the first columns of
    ''' the header, and sheet 分類マスタ listing the estimate file's A categories (plus extra codes).
    ''' </summary>
    Private Shared Function MasterBook(ByVal name As String, ByVal estimateFile As String, Optional ByVal change As Action(Of List(Of Object())) = Nothing,
                                       Optional ByVal columns As Integer = 14) As String
        ' Each call builds a fresh list, so a change action can add, remove or edit rows without
        ' touching other workbooks. Its indexes count data rows only: rows(2)(5) is the third
        ' material's 単価1 (VVF's 120), because the header is inserted only afterwards.
        Dim rows As List(Of Object()) = Materials()
        If change IsNot Nothing Then change(rows)
        Dim book As New XSSFWorkbook()
        Dim sheet = book.CreateSheet("材料マスタ")
        ' The header goes in after the change action has run, so sheet row 0 is always the header
        ' and a change can never move it.
        rows.Insert(0, Header)
        For r As Integer = 0 To rows.Count - 1
            Dim row = sheet.CreateRow(r)
            ' Only the first `columns` entries of each row are written, header included. With
            ' columns:=13 the sheet stops at 工量4 and has no 備考 column, which masload_f refuses.
            For c As Integer = 0 To columns - 1
                Dim v As Object = rows(r)(c)
                ' A string becomes a text cell. Any other non-Nothing value becomes a numeric cell
                ' through CDbl, so 50 is written as 50.0. A string put into a price column, such
                ' as "百二十", therefore lands as text where a number is expected.
                If TypeOf v Is String Then row.CreateCell(c).SetCellValue(CStr(v))
                ' Nothing creates no cell at all, so キャブタイヤ's 規格 and every 備考 are absent from the
                ' sheet rather than empty strings.
                If v IsNot Nothing AndAlso Not TypeOf v Is String Then row.CreateCell(c).SetCellValue(CDbl(v))
            Next
        Next
        ' The category sheet copies the code and name of every A category in the estimate file.
        ' The master's categories therefore match that file, and a code the file lacks, such as
        ' A011, has no row here.
        Dim bun = book.CreateSheet("分類マスタ")
        bun.CreateRow(0).CreateCell(0).SetCellValue("分類コード")
        bun.GetRow(0).CreateCell(1).SetCellValue("分類名")
        For Each c As DataRow In Query(estimateFile, "SELECT 分類コード, 分類名 FROM 分類マスタ WHERE 分類コード LIKE 'A%' ORDER BY 分類コード").Rows
            ' LastRowNum + 1 appends below the last written row, so the first category lands on
            ' row 1 under the header on row 0.
            Dim row = bun.CreateRow(bun.LastRowNum + 1)
            row.CreateCell(0).SetCellValue(CStr(c(0)))
            row.CreateCell(1).SetCellValue(CStr(c(1)))
        Next
        ' The workbook sits beside the estimate file under the given name. FileMode.Create
        ' overwrites an existing one, so calling MasterBook again with the same name changes the
        ' workbook behind a path the program already holds.
        Dim target As String = Path.Combine(Path.GetDirectoryName(estimateFile), name & ".xlsx")
        Using s As New FileStream(target, FileMode.Create)
            book.Write(s)
        End Using
        Return target
    End Function

    ''' <summary>An estimate file holding estimate E1 (its rates copied from the default row) with work item 1.</summary>
    Private Shared Function EstimateFile(ByVal name As String) As String
        Dim file As String = NewEstimateFile(name)
        Exec(file, "INSERT INTO 見積マスタ (見積コード, 見積件名, 月日) VALUES ('E1', '新築工事', '2024-04-01 00:00:00')")
        ' Every rate column is copied from the shipped file's default row with its code replaced
        ' by 'E1', so E1 computes with the same rates the default row holds.
        Exec(file, "INSERT INTO 計算基準 (原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, 消費税, 消費税掛率, 見積コード) " &
                   "SELECT 原価労務単価, 提出労務単価, 数量掛率, 単価掛率, 雑材消耗基準, 交通運搬費掛率, 諸経費, 諸経費掛率, 消費税, 消費税掛率, 'E1' FROM 計算基準 WHERE 見積コード = '*********'")
        ' Work item 1 hangs under the root node '\'; InBreakdown finds it in F_Sub1's tree by the
        ' key "1".
        Exec(file, "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 完了Chk, 数量, 単位) VALUES (1, '\', 'E1', '幹線', 1, 0, 1, '式')")
        Return file
    End Function

    ''' <summary>Opens the breakdown of work item 1 (内訳, the item, 内訳を開く) and runs the steps in it.</summary>
    Private Shared Sub InBreakdown(ByVal main As Main_F, ByVal body As Action(Of Utiwake_F))
        ' The nested steps run inside callbacks posted by the driver's timer, not on this call
        ' stack. Their exceptions are gathered here and rethrown once every dialog has closed.
        Dim failures As New List(Of Exception)
        ' The handler for F_Sub1 is registered before Button1 is clicked, because that form is
        ' modal and PerformClick only returns after it closes.
        Steps(Of F_Sub1)(Sub(f)
                             ' Single() throws unless exactly one node anywhere in the tree has
                             ' the key "1", so a second work item with that code would fail the
                             ' step.
                             f.TreeView1.SelectedNode = f.TreeView1.Nodes.Find("1", True).Single()
                             ' The breakdown's handler is registered from inside F_Sub1 before
                             ' Button1 there opens Utiwake_F modally. The body then runs only
                             ' after F_Sub1 is on screen.
                             Steps(Of Utiwake_F)(Sub(u)
                                                     ' The body waits until the breakdown's Timer1 is
                                                     ' off, so it never acts on a form that is still
                                                     ' filling itself.
                                                     WaitFor(Function() Not u.Timer1.Enabled, what:="the breakdown to settle")
                                                     body(u)
                                                     u.Button3.PerformClick()
                                                 End Sub, failures)
                             ' Button1 returns only after the breakdown, with its body and
                             ' Button3, has finished; F_Sub1 is closed afterwards.
                             f.Button1.PerformClick()
                             f.Close()
                         End Sub, failures)
        ' SetCode is called again just before Button1, repeating what StartMain does once the
        ' estimate list has loaded.
        main.SetCode()
        main.Button1.PerformClick()
        ' Only the first failure is rethrown, with its message and as the inner exception; any
        ' later ones are dropped.
        If failures.Count > 0 Then Throw New Exception(failures(0).Message, failures(0))
    End Sub

    ''' <summary>Opens Zaimas_f from the breakdown (材料マスタで一括入力) and runs the steps in it.</summary>
    Private Shared Sub InMaterialEntry(ByVal u As Utiwake_F, ByVal body As Action(Of Zaimas_f))
        Dim failures As New List(Of Exception)
        ' As in InBreakdown, the handler for Zaimas_f must exist before Button19 is clicked, since
        ' that click returns only when the form closes.
        Steps(Of Zaimas_f)(body, failures)
        u.Button19.PerformClick()
        If failures.Count > 0 Then Throw New Exception(failures(0).Message, failures(0))
    End Sub

    ''' <summary>Drops a file on a control, as the desktop does.</summary>
    Private Shared Sub Drop(ByVal target As Control, ByVal file As String)
        ' A FileDrop payload holding one path is what the desktop hands over when a single file is
        ' dropped.
        Dim data As New DataObject(DataFormats.FileDrop, New String() {file})
        ' OnDragDrop is protected, so it is invoked by reflection. The control's DragDrop handlers
        ' run with no DragEnter before them, at point 0,0 and with no keys held.
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target,
            New Object() {New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

    ''' <summary>A click on a grid cell: the press, then the cell click.</summary>
    Private Shared Sub ClickCell(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        ' GetCellDisplayRectangle returns an empty rectangle for a cell that is not on screen, so
        ' the click point would then fall at 0,0 of the grid.
        Dim r As System.Drawing.Rectangle = grid.GetCellDisplayRectangle(col, row, False)
        Dim m As New MouseEventArgs(MouseButtons.Left, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)
        ' The order follows a real click: the press, then the current cell moves, then the cell
        ' click event fires.
        Raise(grid, "OnMouseDown", m)
        grid.CurrentCell = grid.Rows(row).Cells(col)
        ' The cell-relative point is the cell's centre, matching the grid-relative point given to
        ' the press.
        Raise(grid, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, r.Width \ 2, r.Height \ 2, m))
    End Sub

    ''' <summary>masload_f's refusal: its message is kept and its OK button pressed.</summary>
    Private Shared Sub OnMasterCheck(ByVal refusals As List(Of String))
        ' The handler attaches to Button1.VisibleChanged and records a refusal only when the
        ' button turns visible. A workbook that passes the check adds nothing to the list.
        OnForm(Of masload_f)(Sub(m) AddHandler m.Button1.VisibleChanged,
                                 Sub()
                                     If Not m.Button1.Visible Then Return
                                     refusals.Add(m.Label4.Text)
                                     ' The click is posted rather than made inside the
                                     ' VisibleChanged handler, so masload_f finishes showing the
                                     ' button before the click closes it.
                                     m.BeginInvoke(New Action(AddressOf m.Button1.PerformClick))
                                 End Sub)
    End Sub

    ''' <summary>
    ''' A master dropped on the settings' master tab is checked by masload_f and loaded into the main
    ''' window's tables; workbooks with 13 columns, a non-numeric price or a category missing from
    ''' 分類マスタ are each refused with masload_f's message, and the master stays as it was.
    ''' </summary>
    <Fact>
    Public Sub ChosenMasterIsCheckedAndLoaded()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("choose")
                         Dim good As String = MasterBook("good", file)
                         Dim narrow As String = MasterBook("narrow", file, columns:=13)
                         Dim badPrice As String = MasterBook("badprice", file, Sub(rows) rows(2)(5) = "百二十")
                         Dim badCode As String = MasterBook("badcode", file, Sub(rows) rows.Add(New Object() {"A011", "碍子", "碍子", "小", "個", 30, Nothing, Nothing, Nothing, 1, Nothing, Nothing, Nothing, Nothing}))
                         Dim main As Main_F = StartMain(file)
                         Dim refusals As New List(Of String)
                         Dim failures As New List(Of Exception)
                         Steps(Of Setting_F)(Sub(s)
                                                 For Each book As String In {good, narrow, badPrice, badCode}
                                                     ' Each handler is consumed by the next masload_f
                                                     ' shown, so one is registered just before each of
                                                     ' the four drops.
                                                     OnMasterCheck(refusals)
                                                     ' Label39 is the drop target on the settings' master
                                                     ' tab.
                                                     Drop(s.Label39, book)
                                                 Next
                                                 s.Close()
                                             End Sub, failures)
                         ' ToolStripButton7 shows Setting_F modally; the Steps handler registered
                         ' above runs the four drops inside it.
                         main.ToolStripButton7.PerformClick()
                         If failures.Count > 0 Then Throw failures(0)

                         ' The messages follow the drop order narrow, badPrice, badCode. The good
                         ' workbook adds none, and the price failure names the third material, the
                         ' row edited as rows(2).
                         Assert.Equal({"マスタファイルの基本部分に問題があると思います",
                                       "材料マスタの単価1の 3 行目が数値でありません",
                                       "材料マスタの分類コード[ A011 ]が分類マスタにありません" & vbCrLf & "分類マスタに登録されていないと無効です"}, refusals)
                         ' Each of the three refused workbooks also raises one message box with
                         ' this prefix.
                         Assert.Equal(3, Messages.FindAll(Function(m) m.StartsWith("指定したファイルは読み込めません")).Count)
                         ' After three refusals the INI and the label still name the good
                         ' workbook, which shows that a refused file leaves the loaded master
                         ' unchanged.
                         Assert.Equal(good, INI.ReadINI("ZaiMaster", "MasFileName", ""))
                         Assert.Equal("材料マスタファイル：" & good, main.Label4.Text)
                         ' The good workbook holds five materials, so the grid's table has one row
                         ' for each.
                         Assert.Equal(5, CType(main.DataGridView2.DataSource, DataTable).Rows.Count)
                         Assert.Equal(10, CType(main.DataGridView5.DataSource, DataTable).Rows.Count)
                         CloseMain(main)
                     End Sub)
    End Sub

    ''' <summary>
    ''' The start checks and loads the master the settings name; another workbook dropped on the
    ''' list replaces it; an estimate file whose categories differ from the master's, dropped on the
    ''' list or opened with the button, makes File.BunChk refuse the master (once), a matching one
    ''' makes it usable again.
    ''' </summary>
    <Fact>
    Public Sub StartLoadsTheMasterAndBunChkComparesCategories()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("start")
                         Dim book As String = MasterBook("start", file)
                         ' Removing the first material leaves four rows, which is how the replaced
                         ' master is told apart from the first one below.
                         Dim other As String = MasterBook("dropped", file, Sub(rows) rows.RemoveAt(0))
                         Dim renamed As String = EstimateFile("renamed")
                         ' The renamed copy differs from the master only in the name of A003.
                         Exec(renamed, "UPDATE 分類マスタ SET 分類名 = '電線管類' WHERE 分類コード = 'A003'")
                         ' The INI names the workbook, so the start loads it without a drop.
                         Dim main As Main_F = StartMain(file, "[ZaiMaster]" & vbLf & "MasFileName=" & book & vbLf)
                         ' The label is awaited rather than read at once, because the master is
                         ' loaded while the window starts.
                         WaitFor(Function() main.Label4.Text = "材料マスタファイル：" & book, what:="the master at the start")
                         Assert.True(sekisan.MasterFileChkFlg)
                         Assert.Equal(5, LoadZairyoMaster.LoadMasTerDset.Tables("LoadMasTerTbl").Rows.Count)

                         ' DataGridView1 is looked up by name instead of through a member of
                         ' Main_F.
                         Dim list As DataGridView = Find(Of DataGridView)(main, "DataGridView1")
                         ' A workbook dropped on the list replaces the master: the label, the INI
                         ' and the loaded table, now four rows, all follow the new file.
                         Drop(list, other)
                         Assert.Equal("材料マスタファイル：" & other, main.Label4.Text)
                         Assert.Equal(other, INI.ReadINI("ZaiMaster", "MasFileName", ""))
                         Assert.Equal(4, LoadZairyoMaster.LoadMasTerDset.Tables("LoadMasTerTbl").Rows.Count)

                         ' The count is recomputed on every call, so each read reflects the
                         ' messages shown up to that point.
                         Dim refusals As Func(Of Integer) = Function() Messages.FindAll(Function(m) m.StartsWith("現在設定してある材料マスタと分類名或いは分類コードが一致しないため")).Count
                         ' Dropping an estimate file opens it even when its categories differ. The
                         ' master is then marked unusable and one refusal is shown.
                         Drop(list, renamed)
                         Assert.Equal(renamed, sekisan.DefFilePath)
                         Assert.False(sekisan.MasterFileChkFlg)
                         Assert.Equal(1, refusals())
                         ' The matching file is opened first and the differing renamed2 second.
                         ' The flag is expected back on for the first and off again for the
                         ' second.
                         For Each opened As String In {file, EstimateFile("renamed2")}
                             ' renamed2 gets the same A003 rename as renamed, while file keeps the
                             ' categories the master was built from.
                             If opened <> file Then Exec(opened, "UPDATE 分類マスタ SET 分類名 = '電線管類' WHERE 分類コード = 'A003'")
                             Pump()
                             ' The answer for the open dialog is queued just before
                             ' ToolStripButton1 shows it; OnFileDialog types the path and presses
                             ' Open.
                             OnFileDialog(opened)
                             main.ToolStripButton1.PerformClick()
                             Assert.Equal(opened, sekisan.DefFilePath)
                             Assert.Equal(opened = file, sekisan.MasterFileChkFlg)
                         Next
                         ' Two refusals in all: one from the drop and one from renamed2. Reopening
                         ' the matching file adds none.
                         Assert.Equal(2, refusals())
                         CloseMain(main)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Zaimas_f from a breakdown: the tree filters the master, a picked row fills the inputs from the
    ''' chosen price and labour columns, three lines are added (button, F12, Enter) at the category
    ''' and remark rates, one is deleted after asking, a typed name joins the history, and OK saves
    ''' the lines into the breakdown.
    ''' </summary>
    <Fact>
    Public Sub MaterialEntryAddsMasterLinesToTheBreakdown()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("entry")
                         ' Only A001 gets the quantity rate 1.1 and the price rate 1.2. For
                         ' example, 100 m at 65 is saved as 110 m at 78 (65 × 1.2), while A002
                         ' lines keep their values.
                         Exec(file, "UPDATE 分類マスタ SET 数量Chk = 1, 数量掛率 = 1.1, 単価Chk = 1, 単価掛率 = 1.2 WHERE 分類コード = 'A001'")
                         Dim book As String = MasterBook("entry", file)
                         ' MasTan=2 makes the entry read the second price and labour columns. IV電線
                         ' 2.0mm then shows 単価2 65 and 工量2 2.5, and VVF shows 110 and 3.5.
                         Dim main As Main_F = StartMain(file, "[ZaiMaster]" & vbLf & "MasFileName=" & book & vbLf & "MasTan=2" & vbLf)
                         Dim picker As New List(Of String)
                         InBreakdown(main, Sub(u)
                                               u.CheckBox2.Checked = True
                                               Raise(u.ZaiInCB11, "OnClick", EventArgs.Empty)
                                               For Each r As DataGridViewRow In u.DataGridView3.Rows
                                                   ' FormattedValue collects the text shown in every
                                                   ' cell of DataGridView3; the final checks only need
                                                   ' IV電線 and VVF to appear among them.
                                                   picker.AddRange(From c As DataGridViewCell In r.Cells Select CStr(c.FormattedValue))
                                               Next
                                               InMaterialEntry(u, Sub(z)
                                                                      ' ZaiView is read through the Field helper rather
                                                                      ' than through a member of the form.
                                                                      Dim view As DataView = Field(Of DataView)(z, "ZaiView")
                                                                      ' Choosing a name node under A001 filters the view
                                                                      ' to that name's rows, here its two specs.
                                                                      z.TreeView1.SelectedNode = z.TreeView1.Nodes("A001").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "IV電線")
                                                                      Assert.Equal({"1.6mm", "2.0mm"}, From r As DataRowView In view Select CStr(r("規格")))
                                                                      Raise(z.CheckBox12, "OnClick", EventArgs.Empty)
                                                                      ' Row 1 is the 2.0mm row, so the inputs take its 単価2
                                                                      ' 65 and 工量2 2.5.
                                                                      ClickCell(z.DataGridView1, 3, 1)
                                                                      Assert.Equal({"IV電線", "2.0mm", "m", "65", "2.5"}, {z.ZaiInCb12.Text, z.ZaiInCb13.Text, z.ZaiInCb15.Text, z.ZaiInTxt16.Text, z.ZaiInTxt17.Text})
                                                                      z.ZaiInTxt14.Text = "100"
                                                                      z.Button6.PerformClick()

                                                                      z.TreeView1.SelectedNode = z.TreeView1.Nodes("A001").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "VVF")
                                                                      ClickCell(z.DataGridView1, 3, 0)
                                                                      ' The 夜間 remark scales the labour by 1.5, so VVF's
                                                                      ' 3.5 becomes 5.25.
                                                                      z.ZaiInCb18.Text = "夜間"
                                                                      Assert.Equal("登録される工量は3.5 × 1.5 ＝ 5.25", z.LbKou.Text)
                                                                      z.ZaiInTxt14.Text = "20"
                                                                      ' F12 on Button6 is the second way to add a line,
                                                                      ' after the button click above.
                                                                      Raise(z.Button6, "OnKeyDown", New KeyEventArgs(Keys.F12))

                                                                      z.TreeView1.SelectedNode = z.TreeView1.Nodes("A002").Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "キャブタイヤ")
                                                                      ClickCell(z.DataGridView1, 3, 0)
                                                                      z.CheckBox8.Checked = True
                                                                      z.ZaiInTxt14.Text = "10"
                                                                      ' Enter in the quantity box is the third way.
                                                                      ' OnLeave follows, as when focus moves away after
                                                                      ' typing.
                                                                      Raise(z.ZaiInTxt14, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                                      Raise(z.ZaiInTxt14, "OnLeave", EventArgs.Empty)

                                                                      Dim lines = From r As DataGridViewRow In z.DataGridView3.Rows
                                                                                  Select String.Join(" ", From c In {"材料名", "規格", "原価数量", "提出数量", "原価単価", "提出単価", "工量", "備考"} Select CStr(r.Cells(c).FormattedValue))
                                                                      ' Worked lines: VVF 20 becomes 22 and 110 becomes
                                                                      ' 132 under A001's rates. キャブタイヤ is in A002, so 10
                                                                      ' and 280 stay. Its missing spec leaves two spaces,
                                                                      ' and labour shows two decimals, so 1.8 appears as
                                                                      ' 1.80.
                                                                      Assert.Equal({"IV電線 2.0mm 100 110 65 78 2.50 ",
                                                                                    "VVFケーブル 2.0-2C 20 22 110 132 5.25 夜間",
                                                                                    "キャブタイヤ  10 10 280 280 1.80 "}, lines)
                                                                      z.DataGridView3.ClearSelection()
                                                                      ' Only the VVF row is selected. The deletion prompt
                                                                      ' counts one item, and the default answer, the first
                                                                      ' button, confirms it, leaving two lines.
                                                                      z.DataGridView3.Rows(1).Selected = True
                                                                      z.ToolStripMenuItem4.PerformClick()
                                                                      Assert.Contains("選択した項目は 1 件あります" & vbCrLf & "この項目を削除しますか", Messages)
                                                                      Assert.Equal(2, z.DataGridView3.Rows.Count)
                                                                      ' A key press, the new text, then Validated mimic
                                                                      ' typing a name, which puts it into the name history
                                                                      ' kept in the INI.
                                                                      Raise(z.ZaiInCb12, "OnKeyPress", New KeyPressEventArgs("特"c))
                                                                      z.ZaiInCb12.Text = "特注ケーブル"
                                                                      Raise(z.ZaiInCb12, "OnValidated", EventArgs.Empty)
                                                                      z.OK_Button.PerformClick()
                                                                  End Sub)
                                           End Sub)
                         CloseMain(main)
                         ' The INI is read after CloseMain, once the program has written its
                         ' settings.
                         Assert.Equal("特注ケーブル", INI.ReadINI("Utiwake", "RirekiZaiMei0", ""))
                         Assert.Contains("IV電線", picker)
                         Assert.Contains("VVF", picker)
                         ' IFNULL turns the missing spec into '', so キャブタイヤ's joined row has two
                         ' spaces just as its grid line did.
                         Dim saved As DataTable = Query(file, "SELECT 分類コード, 材料名, IFNULL(規格, ''), 原価数量, 提出数量, 原価単価, 提出単価 FROM 材料集計表 WHERE 見積コード = 'E1' ORDER BY 材料番号")
                         Assert.Equal({"A001 IV電線 2.0mm 100 110 65 78", "A002 キャブタイヤ  10 10 280 280"},
                                      From r As DataRow In saved.Rows Select String.Join(" ", r.ItemArray))
                     End Sub)
    End Sub

    ''' <summary>
    ''' Zaimas_f's master menu: reload reads the workbook again (a changed price is picked), and open
    ''' hands the workbook to the desktop (xdg-open, here a stand-in script that notes its argument).
    ''' </summary>
    <Fact>
    Public Sub MaterialEntryReloadsAndOpensTheMaster()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("menus")
                         Dim book As String = MasterBook("menus", file)
                         Dim searchPath As String = Nothing
                         ' FakeOpener puts its script first on PATH and hands back the earlier
                         ' PATH through searchPath.
                         Dim opened As String = FakeOpener(Path.GetDirectoryName(file), "menus", searchPath)
                         Dim main As Main_F = StartMain(file, "[ZaiMaster]" & vbLf & "MasFileName=" & book & vbLf)
                         ' The Finally puts PATH back even when a step inside the breakdown
                         ' throws.
                         Try
                             InBreakdown(main, Sub(u) InMaterialEntry(u, Sub(z)
                                                                             ' The same path is rewritten with the first
                                                                             ' material's 単価1 set to 52 while Zaimas_f is open.
                                                                             ' The old price stays until the reload.
                                                                             MasterBook("menus", file, Sub(rows) rows(0)(5) = 52)
                                                                             z.マスタファイルリロードToolStripMenuItem.PerformClick()
                                                                             z.TreeView1.SelectedNode = z.TreeView1.Nodes("A001").Nodes(0)
                                                                             ClickCell(z.DataGridView1, 3, 0)
                                                                             ' No MasTan is set here, so the price comes from
                                                                             ' 単価1. Row 0 under the first A001 node is expected
                                                                             ' to be the changed material.
                                                                             Assert.Equal("52", z.ZaiInTxt16.Text)
                                                                             z.マスタファイルをエクセルで開くToolStripMenuItem.PerformClick()
                                                                             ' The opener runs as a separate process, so its
                                                                             ' output file is waited for rather than checked at
                                                                             ' once.
                                                                             WaitFor(Function() System.IO.File.Exists(opened), what:="the desktop to be asked")
                                                                             z.Cancel_Button.PerformClick()
                                                                         End Sub))
                         Finally
                             Environment.SetEnvironmentVariable("PATH", searchPath)
                         End Try
                         CloseMain(main)
                         ' The script echoes its first argument, so the file holds the workbook
                         ' path plus a newline, which Trim removes.
                         Assert.Equal(book, System.IO.File.ReadAllText(opened).Trim())
                     End Sub)
    End Sub

    ''' <summary>
    ''' The reference tab: another estimate file dropped on it (three estimates, their lines in mixed
    ''' order) lists each estimate once and its lines, filtered by estimate and category; one is added with the reference submitted quantity ratio as the check box says. A
    ''' file whose categories differ is refused and the listed lines stay.
    ''' </summary>
    <Fact>
    Public Sub ReferenceTabAddsLinesFromAnotherEstimateFile()
        UiThread.Run(Sub()
                         Dim file As String = EstimateFile("current")
                         Dim book As String = MasterBook("reference", file)
                         Dim other As String = EstimateFile("other")
                         ' With the E1 that EstimateFile makes, the reference file holds three
                         ' estimates.
                         Exec(other, "INSERT INTO 見積マスタ (見積コード, 見積件名, 月日) VALUES ('E2', '改修工事', '2024-05-01 00:00:00'), ('E3', '増設工事', '2024-06-01 00:00:00')")
                         ' The six lines are inserted out of estimate order. The checks below show
                         ' that each estimate is listed once and filtered correctly all the same.
                         Exec(other, "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 工量, 提出数量, 提出単価, 備考, Chk) VALUES " &
                                     "('E1', 1, 1, 'A001', 'IV電線', '1.6mm', 50, 'm', 48, 2.5, 50, 50, NULL, 0), " &
                                     "('E1', 1, 2, 'A003', 'PF管', '16', 5, 'm', 90, 1, 5, 100, NULL, 0), " &
                                     "('E2', 1, 1, 'A002', 'CVケーブル', '8sq-3C', 30, 'm', 1000, 10, 36, 1100, '再使用', 0), " &
                                     "('E3', 1, 1, 'A001', 'VVF', '2.0-2C', 8, 'm', 120, 1, 8, 130, NULL, 0), " &
                                     "('E2', 1, 2, 'A001', 'IV電線', '2.0mm', 10, 'm', 65, 3, 10, 70, NULL, 0), " &
                                     "('E3', 1, 2, 'A001', 'VVF', '1.6-2C', 4, 'm', 90, 4, 4, 100, NULL, 0)")
                         ' renamed-ref differs in A001's name and holds one line, so a refusal of
                         ' it must leave the lines from `other` in place.
                         Dim renamed As String = EstimateFile("renamed-ref")
                         Exec(renamed, "UPDATE 分類マスタ SET 分類名 = '電線類' WHERE 分類コード = 'A001'")
                         Exec(renamed, "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価) VALUES ('E1', 1, 1, 'A001', '別の電線', 'x', 1, 'm', 1)")
                         ' ZairyoInputTbl is shared across forms and tests, so it is emptied first
                         ' so that only this test's reference lines are listed.
                         sekisan.ZairyoInputTbl.Clear()
                         Dim main As Main_F = StartMain(file, "[ZaiMaster]" & vbLf & "MasFileName=" & book & vbLf)
                         InBreakdown(main, Sub(u) InMaterialEntry(u, Sub(z)
                                                                         z.TabControl1.SelectedIndex = 1
                                                                         Drop(z.Label11, other)
                                                                         Drop(z.Label11, renamed)
                                                                         Assert.Contains("分類コードが一致しません" & vbCrLf & "処理を中止します", Messages)
                                                                         z.Button3.PerformClick()
                                                                         ' Ordering by k <> "すべての工事件名" puts that entry first
                                                                         ' (False sorts before True); the three estimate
                                                                         ' names follow alphabetically.
                                                                         Assert.Equal({"すべての工事件名", "増設工事", "改修工事", "新築工事"}, z.ComboBox5.Items.Cast(Of String).OrderBy(Function(k) k <> "すべての工事件名").ThenBy(Function(k) k))
                                                                         z.ComboBox5.SelectedIndex = z.ComboBox5.FindStringExact("改修工事")
                                                                         ' 改修工事 is E2, whose lines fall in A001 (IV電線 2.0mm)
                                                                         ' and A002 (CVケーブル), so only those two categories
                                                                         ' are listed.
                                                                         Assert.Equal({"【A001】電線", "【A002】ケーブル"}, From n As TreeNode In z.TreeView2.Nodes Select n.Text)
                                                                         z.TreeView2.SelectedNode = z.TreeView2.Nodes("A001").Nodes(0)
                                                                         Assert.Equal({"2.0mm"}, From r As DataRowView In sekisan.ZaiInputView Select CStr(r("規格")))
                                                                         z.TreeView2.SelectedNode = z.TreeView2.Nodes("A002").Nodes(0)
                                                                         ' Row 0 of DataGridView7 is E2's single A002 line,
                                                                         ' CVケーブル, with 30 m costed and 36 m submitted.
                                                                         ClickCell(z.DataGridView7, 5, 0)
                                                                         z.CheckBox15.Checked = True
                                                                         z.TextBox1.Text = "50"
                                                                         ' With CheckBox15 checked, the reference line's
                                                                         ' submitted-to-cost ratio 36/30 = 1.2 is applied to
                                                                         ' the typed 50, giving the submitted 60.
                                                                         z.Button2.PerformClick()
                                                                         Dim r3 As DataGridViewRow = z.DataGridView3.Rows(0)
                                                                         ' Replace drops the thousands separators, so 1,000
                                                                         ' compares as 1000.
                                                                         Assert.Equal("CVケーブル 8sq-3C 50 60 1000 1000 10.00",
                                                                                      String.Join(" ", From c In {"材料名", "規格", "原価数量", "提出数量", "原価単価", "提出単価", "工量"} Select CStr(r3.Cells(c).FormattedValue).Replace(",", "")))
                                                                         z.OK_Button.PerformClick()
                                                                     End Sub))
                         CloseMain(main)
                         Dim saved As DataTable = Query(file, "SELECT 分類コード, 材料名, 規格, 原価数量, 提出数量, 原価単価, 提出単価 FROM 材料集計表 WHERE 見積コード = 'E1'")
                         ' Single() fails unless exactly one line for E1 was saved: the reference
                         ' line added above.
                         Assert.Equal("A002 CVケーブル 8sq-3C 50 60 1000 1000", String.Join(" ", saved.Rows.Cast(Of DataRow).Single().ItemArray))
                     End Sub)
    End Sub

End Class
