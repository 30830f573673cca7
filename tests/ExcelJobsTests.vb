Imports System.IO
Imports System.Reflection
Imports Esekisan
Imports NPOI.SS.UserModel

''' <summary>
''' エクセルへ出力 (ExcelExp_F) and エクセルから取込 (ExcelImp_F), run from the main window's menus on an
''' estimate E001 with two work items and four lines (one quantity of 50.5 m, whose amount ends in .5),
''' and an estimate E002 without lines.
''' </summary>
Public Class ExcelJobsTests

    ' E001: 受変電設備工事 3,500 + 50,000 and 照明設備工事 5,101 + 85,000 (cost), 4,500 + 62,500 and
    ' 6,060 + 105,000 (submitted): 143,601 and 178,060 in all, as the breakdown and the list add them.
    Private Const EstimateSql As String =
        "INSERT INTO 見積マスタ (見積コード, 見積件名, 提出先, 担当者, 月日) VALUES ('E001', 'テスト工事', '山田商事', '佐藤', '2024-05-01 00:00:00');" &
        "INSERT INTO 見積マスタ (見積コード, 見積件名, 提出先, 担当者, 月日) VALUES ('E002', '取込先工事', '鈴木建設', '田中', '2024-06-01 00:00:00');" &
        "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 数量, 単位) VALUES (1, '\', 'E001', '受変電設備工事', 1, 1, '式');" &
        "INSERT INTO 工事項目マスタ (工事項目コード, Node, 見積コード, 工事項目, 工事項目順番, 数量, 単位) VALUES (2, '\', 'E001', '照明設備工事', 2, 1, '式');" &
        "INSERT INTO 材料集計表 (見積コード, 工事項目コード, 材料番号, 分類コード, 材料名, 規格, 原価数量, 単位, 原価単価, 提出数量, 提出単価) VALUES " &
        "('E001', 1, 1, 'A001', 'IV', '2.0mm', 100, 'm', 35, 100, 45), ('E001', 1, 2, 'C010', '労務費', '電工', 2.5, '人工', 20000, 2.5, 25000), " &
        "('E001', 2, 1, 'A006', 'LED照明', '40W', 10, '台', 8500, 10, 10500), ('E001', 2, 2, 'A003', 'PF管', '16', 50.5, 'm', 101, 50.5, 120);"

    ''' <summary>
    ''' The export: the template's copy saved under the template's own format, holding the header,
    ''' the totals with tax at the settings' rate, the work item list and the lines, then opened.
    ''' </summary>
    <Fact>
    Public Sub ExportFillsTheTemplateWithTheEstimate()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimate("excel-export")
                         Dim template As String = NewTemplate(estimateFile, ".xlsx")
                         ' The settings point the default file at the fresh estimate, name the
                         ' .xlsx template and set ExcelOpenFlg so that the saved workbook is
                         ' handed on to be opened.
                         Reset("[Main]" & vbLf & "DefFilePath=" & estimateFile & vbLf & "[ExcelExp]" & vbLf & "ExcelTmplateFile=" & template & vbLf & "ExcelOpenFlg=True" & vbLf)
                         ' A rate of 0.08 gives the tax in B15 and B16: 178,060 × 0.08 = 14,244.8,
                         ' shown as 14,245, and 143,601 × 0.08 = 11,488.08, shown as 11,488.
                         sekisan.Zei = 0.08F
                         Dim main As Main_F = StartMain()
                         Dim oldPath As String = Nothing
                         ' FakeOpener returns the file in which the opener records what it was
                         ' given, and fills oldPath with the previous PATH, which the Finally
                         ' block puts back.
                         Dim opened As String = FakeOpener(Path.GetDirectoryName(estimateFile), "excel", oldPath)
                         Try
                             Dim saved As String = Path.Combine(Path.GetDirectoryName(estimateFile), "export-out")
                             ' The save dialog is answered with a path without extension; the
                             ' assertions below expect ".xlsx" appended, taken from the template.
                             Export(main, saved, True)
                             ' The run succeeds without any message box, so Messages must stay
                             ' empty.
                             Assert.Empty(Messages)
                             ' エクスポート後にエクセルで開く: the saved workbook goes to the desktop's opener
                             WaitFor(Function() System.IO.File.Exists(opened), what:="the workbook to be opened")
                             ' Opening can finish after Export returns, which is why the file is
                             ' polled for first; it holds exactly the saved path.
                             Assert.Equal(saved & ".xlsx", System.IO.File.ReadAllText(opened).Trim())

                             ' The dialog names the file after the template's format.
                             Dim book As IWorkbook = WorkbookFactory.Create(saved & ".xlsx")
                             Assert.IsType(Of NPOI.XSSF.UserModel.XSSFWorkbook)(book)
                             Dim sheet As ISheet = book.GetSheet("SekisanExpSheet")
                             Assert.Equal("E001", Cell(sheet, "B1"))
                             Assert.Equal("テスト工事", Cell(sheet, "B2"))
                             Assert.Equal("山田商事", Cell(sheet, "B3"))
                             ' Submitted totals are in B15 and cost totals in B16, each including
                             ' tax.
                             Assert.Equal(178060.0 + 14245, Cell(sheet, "B15"))
                             Assert.Equal(143601.0 + 11488, Cell(sheet, "B16"))
                             ' Each row holds a work item's cost and submitted sums: 3,500 +
                             ' 50,000 = 53,500 and 4,500 + 62,500 = 67,000.
                             Assert.Equal({"[1]受変電設備工事", 53500.0, 67000.0}, {Cell(sheet, "B21"), Cell(sheet, "E21"), Cell(sheet, "F21")})
                             Assert.Equal({"[2]照明設備工事", 90101.0, 111060.0}, {Cell(sheet, "B22"), Cell(sheet, "E22"), Cell(sheet, "F22")})
                             Dim lines As New List(Of String)
                             ' Row 0 is skipped; each line row has its name in column 14 (O), and
                             ' rows whose O cell starts with 【 are headings, not lines.
                             For r As Integer = 1 To sheet.LastRowNum
                                 Dim row As IRow = sheet.GetRow(r)
                                 If row?.GetCell(14) Is Nothing OrElse row.GetCell(14).StringCellValue.StartsWith("【") Then Continue For
                                 ' The nine columns are name, spec, cost unit price, cost
                                 ' quantity, unit, cost amount, submitted unit price, submitted
                                 ' quantity and submitted amount; numbers come back as Double, so
                                 ' 3500.0 reads "3500".
                                 lines.Add(String.Join(" ", Enumerable.Range(14, 9).Select(Function(c) Convert.ToString(CellValue(row.GetCell(c))))))
                             Next
                             ' PF管 costs 50.5 × 101 = 5,100.5 and must show 5101, so a half rounds
                             ' up. It also comes before LED照明 although its 材料番号 is 2: within a
                             ' work item, lines follow 分類コード (A003 before A006).
                             Assert.Equal({"IV 2.0mm 35 100 m 3500 45 100 4500", "労務費 電工 20000 2.5 人工 50000 25000 2.5 62500",
                                           "PF管 16 101 50.5 m 5101 120 50.5 6060", "LED照明 40W 8500 10 台 85000 10500 10 105000"}, lines)
                         Finally
                             Environment.SetEnvironmentVariable("PATH", oldPath)
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' What the export refuses, with the code's own messages and no file written: no template chosen,
    ''' a template that is no workbook, an estimate without lines.
    ''' </summary>
    <Fact>
    Public Sub ExportRefusesAndWritesNothing()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimate("excel-refuse")
                         Dim dir As String = Path.GetDirectoryName(estimateFile)
                         ' No [ExcelExp] settings are passed here, so the first export has no
                         ' template to use.
                         Dim main As Main_F = StartMain(estimateFile)
                         Try
                             Dim saved As String = Path.Combine(dir, "refused-out")

                             ' Passing Nothing sets up no file dialog, because each refusal is
                             ' expected before any save dialog would come.
                             Export(main, Nothing, False)
                             Assert.Equal({"テンプレートファイルが指定されていません" & vbCrLf & " 先にテンプレートファイルを指定してください"}, Messages)

                             Dim notBook As String = Path.Combine(dir, "not-a-book.xls")
                             ' A text file with an .xls name is used to make the template fail to
                             ' load as a workbook.
                             System.IO.File.WriteAllText(notBook, "text")
                             INI.WriteINI("ExcelExp", "ExcelTmplateFile", notBook)
                             Messages.Clear()
                             Export(main, saved, False)
                             ' Exactly one message is allowed: the general error, and no saved.xls
                             ' is left behind.
                             Assert.StartsWith("予期せぬエラーが発生しました", Messages.Single())
                             Assert.False(System.IO.File.Exists(saved & ".xls"))

                             INI.WriteINI("ExcelExp", "ExcelTmplateFile", NewTemplate(estimateFile, ".xls"))
                             Messages.Clear()
                             ' E002 has no lines, so even with a valid .xls template the export
                             ' stops with the no-data message.
                             Choose(main, "E002")
                             Export(main, Nothing, False)
                             Assert.Equal({"処理するデータがありません！！ 中止します"}, Messages)
                             ' The wildcard makes sure no file of any extension was written under
                             ' the refused name.
                             Assert.Empty(Directory.GetFiles(dir, "refused-out*"))
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' The import: a workbook without the sheet is refused; the exported workbook adds its two work
    ''' items and four lines to the selected estimate, and the list shows that estimate's new totals.
    ''' </summary>
    <Fact>
    Public Sub ImportAddsTheExportedItemsAndLines()
        UiThread.Run(Sub()
                         Dim estimateFile As String = NewEstimate("excel-import")
                         Dim template As String = NewTemplate(estimateFile, ".xls")
                         Dim main As Main_F = StartMain(estimateFile, "[ExcelExp]" & vbLf & "ExcelTmplateFile=" & template & vbLf)
                         Try
                             Dim saved As String = Path.Combine(Path.GetDirectoryName(estimateFile), "import-in")
                             ' The export goes to an .xls file, after the template, and it is the
                             ' workbook read back by the import below.
                             Export(main, saved, True)

                             Choose(main, "E002")
                             ' The clicks are queued through BeginInvoke so that they run once the
                             ' import form is up. The first chosen file is the template, which
                             ' lacks SekisanExpSheet and is refused; the second is the exported
                             ' book, whose import is confirmed and then closed with OK.
                             OnForm(Of ExcelImp_F)(Sub(f) f.BeginInvoke(New Action(Sub()
                                                                                        OnFileDialog(template)
                                                                                        f.Button1.PerformClick()
                                                                                        OnFileDialog(saved & ".xls")
                                                                                        f.Button1.PerformClick()
                                                                                        f.OK_Button.PerformClick()
                                                                                    End Sub)))
                             ' The messages expected here come in order: the refusal of the
                             ' template, the confirmation naming E002's 件名, and the success
                             ' message.
                             main.Excel_import.PerformClick()
                             Assert.Equal({"このファイルにはシート「SekisanExpSheet」がありません" & vbCrLf & "「エクセルへ出力」で作ったファイルを指定してください",
                                           "【取込先工事】に取り込みます" & vbCrLf & "よろしいですか", "取り込みました"}, Messages)

                             ' Work items are added to E002 in their exported order.
                             Assert.Equal({"受変電設備工事", "照明設備工事"},
                                          Query(estimateFile, "SELECT 工事項目 FROM 工事項目マスタ WHERE 見積コード = 'E002' ORDER BY 工事項目順番").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
                             ' Ordered by ID, the new lines keep the order of the exported sheet.
                             ' Quantities and unit prices come back as written, including 50.5.
                             Assert.Equal({"A001 IV 100 35 100 45", "C010 労務費 2.5 20000 2.5 25000", "A003 PF管 50.5 101 50.5 120", "A006 LED照明 10 8500 10 10500"},
                                          Query(estimateFile, "SELECT 分類コード, 材料名, 原価数量, 原価単価, 提出数量, 提出単価 FROM 材料集計表 WHERE 見積コード = 'E002' ORDER BY ID").Rows.Cast(Of DataRow).
                                              Select(Function(r) String.Join(" ", r.ItemArray)))
                             Dim listRow As DataGridViewRow = Find(Of DataGridView)(main, "DataGridView1").Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("見積コード").Value) = "E002")
                             ' The list sums the rounded line amounts, 3,500 + 50,000 + 5,101 +
                             ' 85,000 = 143,601, and shows them without tax and with separators,
                             ' equal to E001's.
                             Assert.Equal({"143,601", "178,060"}, {listRow.Cells("原価合計").FormattedValue, listRow.Cells("提出合計").FormattedValue})
                         Finally
                             CloseMain(main)
                         End Try
                     End Sub)
    End Sub

    Private Function NewEstimate(name As String) As String
        Dim estimateFile As String = NewEstimateFile(name)
        ' Every test starts from its own new estimate file loaded with E001, E002 and E001's
        ' lines.
        Exec(estimateFile, EstimateSql)
        Return estimateFile
    End Function

    ' A template as a user makes one: a workbook with a sheet of its own.
    Private Function NewTemplate(estimateFile As String, ext As String) As String
        ' The template sits beside the estimate file, and its extension decides the workbook
        ' format.
        Dim template As String = Path.Combine(Path.GetDirectoryName(estimateFile), Path.GetFileNameWithoutExtension(estimateFile) & "-template" & ext)
        ' .xlsx gives an XSSF workbook; any other extension gives HSSF.
        Dim book As IWorkbook = If(ext = ".xlsx", CType(New NPOI.XSSF.UserModel.XSSFWorkbook(), IWorkbook), New NPOI.HSSF.UserModel.HSSFWorkbook())
        ' The only sheet is 表紙, so the export has to add SekisanExpSheet itself, and the import
        ' refuses this file.
        book.CreateSheet("表紙").CreateRow(0).CreateCell(0).SetCellValue("見積書")
        Using fs As New FileStream(template, FileMode.Create)
            book.Write(fs)
        End Using
        Return template
    End Function

    ' Selects an estimate in the list as a click on its row does.
    Private Sub Choose(main As Main_F, code As String)
        Dim list As DataGridView = Find(Of DataGridView)(main, "DataGridView1")
        ' Single throws unless exactly one row carries the code; the first cell of that row
        ' becomes current.
        list.CurrentCell = list.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("見積コード").Value) = code).Cells(0)
        main.SetCode()
    End Sub

    ' エクセルへ出力 for the selected estimate: エクスポートの実行 (saving as savedPath when the save
    ' dialog comes), then 戻る.
    Private Sub Export(main As Main_F, savedPath As String, withCosts As Boolean)
        ' The answer to the save dialog is registered before the menu click that leads to it.
        If savedPath IsNot Nothing Then OnFileDialog(savedPath)
        OnForm(Of ExcelExp_F)(Sub(f)
                                  ' CheckBox2 is set before the queued clicks run, so the export
                                  ' reads the chosen value.
                                  f.CheckBox2.Checked = withCosts
                                  f.BeginInvoke(New Action(Sub()
                                                               f.Button5.PerformClick()
                                                               f.Button2.PerformClick()
                                                           End Sub))
                              End Sub)
        main.エクセルへ出力ToolStripMenuItem.PerformClick()
    End Sub

    Private Function Cell(sheet As ISheet, address As String) As Object
        ' CellReference turns an address such as "B21" into the zero-based row 20 and column 1.
        Dim ref As New NPOI.SS.Util.CellReference(address)
        ' A missing row gives Nothing instead of throwing.
        Return CellValue(sheet.GetRow(ref.Row)?.GetCell(ref.Col))
    End Function

    Private Function CellValue(c As ICell) As Object
        If c Is Nothing Then Return Nothing
        ' Numeric cells come back as Double, which is why the assertions compare against literals
        ' such as 53500.0.
        If c.CellType = CellType.Numeric Then Return c.NumericCellValue
        Return c.StringCellValue
    End Function

End Class
