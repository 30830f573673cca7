' Stand-in for the Excel application driven through COM (Microsoft.Office.Interop.Excel), which
' Mono cannot start. ExcelExp_F fills a copy of the user's template with it. Here the workbook is
' held by NPOI (HSSF for .xls, XSSF for .xlsx, told from the file's content): Workbooks.Open reads
' the file, Range.Value writes cells as Excel does (numbers as numbers, a string that reads as a
' number as that number, dates as dates with a date format, a string starting with "=" as a
' formula), Range.Clear empties the cells with their formats, and Worksheet.SaveAs writes the whole
' workbook, in the format it was opened in, with the formulas' results calculated. These are plain
' classes, not COM objects: Marshal.IsComObject is False for them and there is no Excel process.
Imports System.Globalization
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application

        Private ReadOnly _workbooks As New Workbooks(Me)

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        ' There is no window to show; the setting is only kept.
        Public Property Visible As Boolean

        ' With alerts on, saving over an existing file asks first, as Excel does.
        Public Property DisplayAlerts As Boolean = True

        Public Sub Quit()
            _workbooks.Close()
        End Sub

    End Class

    Public Class Workbooks

        Private ReadOnly _application As Application
        Private ReadOnly _open As New List(Of Workbook)

        Friend Sub New(ByVal application As Application)
            _application = application
        End Sub

        Public Function Open(ByVal Filename As String) As Workbook
            Dim book As IWorkbook
            Using ms As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(Filename))
                book = WorkbookFactory.Create(ms)
            End Using
            Dim wb As New Workbook(_application, book, Filename)
            _open.Add(wb)
            Return wb
        End Function

        ' Closes every open workbook without saving.
        Public Sub Close()
            _open.Clear()
        End Sub

    End Class

    Public Class Workbook

        Friend ReadOnly Application As Application
        Friend ReadOnly Book As IWorkbook
        Friend FullName As String
        Private ReadOnly _sheets As Sheets
        Private ReadOnly _dateStyles As New Dictionary(Of String, ICellStyle)

        Friend Sub New(ByVal application As Application, ByVal book As IWorkbook, ByVal fullName As String)
            Me.Application = application
            Me.Book = book
            Me.FullName = fullName
            _sheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        ' Closing drops the workbook; with SaveChanges it is first saved to its own file.
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then Write(FullName)
        End Sub

        Friend Sub SaveAs(ByVal filename As String)
            If Application.DisplayAlerts AndAlso System.IO.File.Exists(filename) Then
                If System.Windows.Forms.MessageBox.Show("'" & filename & "' は既に存在します。置き換えますか?", "Microsoft Excel",
                                                        System.Windows.Forms.MessageBoxButtons.YesNo) <> System.Windows.Forms.DialogResult.Yes Then
                    Throw New InvalidOperationException("'" & filename & "' は保存されませんでした。")
                End If
            End If
            Write(filename)
        End Sub

        Private Sub Write(ByVal filename As String)
            ' Excel stores each formula's last result with it; calculate them before writing.
            Dim evaluator As IFormulaEvaluator = Book.GetCreationHelper().CreateFormulaEvaluator()
            For i As Integer = 0 To Book.NumberOfSheets - 1
                For Each row As IRow In Book.GetSheetAt(i)
                    For Each cell As ICell In row
                        If cell.CellType = CellType.Formula Then
                            Try
                                evaluator.EvaluateFormulaCell(cell)
                            Catch ex As Exception
                                ' A function NPOI cannot calculate keeps no result; Excel
                                ' calculates it when the file is opened.
                            End Try
                        End If
                    Next
                Next
                Book.GetSheetAt(i).ForceFormulaRecalculation = True
            Next
            Using fs As New System.IO.FileStream(filename, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Book.Write(fs, True)
            End Using
            FullName = filename
        End Sub

        ' The cell's own style with a date format, as Excel gives a cell that receives a date.
        Friend Function DateStyle(ByVal current As ICellStyle, ByVal format As String) As ICellStyle
            Dim key As String = current.Index & ":" & format
            Dim style As ICellStyle = Nothing
            If Not _dateStyles.TryGetValue(key, style) Then
                style = Book.CreateCellStyle()
                style.CloneStyleFrom(current)
                style.DataFormat = Book.CreateDataFormat().GetFormat(format)
                _dateStyles.Add(key, style)
            End If
            Return style
        End Function

    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly _workbook As Workbook

        Friend Sub New(ByVal workbook As Workbook)
            _workbook = workbook
        End Sub

        ' By position (from 1) or by name.
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                Dim book As IWorkbook = _workbook.Book
                Dim position As Integer
                If TypeOf Index Is String Then
                    position = book.GetSheetIndex(CStr(Index))
                Else
                    position = CInt(Index) - 1
                End If
                If position < 0 OrElse position >= book.NumberOfSheets Then
                    Throw New ArgumentException("シート '" & CStr(Index) & "' がありません。")
                End If
                Return New Worksheet(_workbook, book.GetSheetAt(position))
            End Get
        End Property

        ' Adds Count new sheets after After, or before Before, or before the active sheet; the
        ' last one added becomes the active sheet and is returned.
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing,
                            Optional ByVal Count As Object = Nothing) As Worksheet
            Dim book As IWorkbook = _workbook.Book
            Dim position As Integer
            If TypeOf After Is Worksheet Then
                position = book.GetSheetIndex(DirectCast(After, Worksheet).Sheet) + 1
            ElseIf TypeOf Before Is Worksheet Then
                position = book.GetSheetIndex(DirectCast(Before, Worksheet).Sheet)
            Else
                position = book.ActiveSheetIndex
            End If
            Dim n As Integer = 1
            If Count IsNot Nothing AndAlso Not TypeOf Count Is System.Reflection.Missing Then n = CInt(Count)
            Dim added As ISheet = Nothing
            For i As Integer = 1 To n
                Dim number As Integer = book.NumberOfSheets + 1
                While book.GetSheet("Sheet" & number) IsNot Nothing
                    number += 1
                End While
                added = book.CreateSheet("Sheet" & number)
                book.SetSheetOrder(added.SheetName, position)
                position += 1
            Next
            Dim active As Integer = book.GetSheetIndex(added)
            For i As Integer = 0 To book.NumberOfSheets - 1
                book.GetSheetAt(i).IsSelected = (i = active)
            Next
            book.SetActiveSheet(active)
            Return New Worksheet(_workbook, added)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim list As New List(Of Worksheet)
            For i As Integer = 0 To _workbook.Book.NumberOfSheets - 1
                list.Add(New Worksheet(_workbook, _workbook.Book.GetSheetAt(i)))
            Next
            Return list.GetEnumerator()
        End Function

    End Class

    Public Class Worksheet

        Friend ReadOnly Workbook As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(ByVal workbook As Workbook, ByVal sheet As ISheet)
            Me.Workbook = workbook
            Me.Sheet = sheet
        End Sub

        Public Property Name As String
            Get
                Return Sheet.SheetName
            End Get
            Set(ByVal value As String)
                Workbook.Book.SetSheetName(Workbook.Book.GetSheetIndex(Sheet), value)
            End Set
        End Property

        ' A cell or block in A1 form, e.g. "A1:Z9999".
        Public ReadOnly Property Range(ByVal Cell1 As String) As Range
            Get
                Return New Range(Me, CellRangeAddress.ValueOf(Cell1))
            End Get
        End Property

        ' Saves the whole workbook under Filename, in the format it was opened in.
        Public Sub SaveAs(ByVal Filename As String)
            Workbook.SaveAs(Filename)
        End Sub

    End Class

    Public Class Range

        Private ReadOnly _worksheet As Worksheet
        Private ReadOnly _address As CellRangeAddress

        Friend Sub New(ByVal worksheet As Worksheet, ByVal address As CellRangeAddress)
            _worksheet = worksheet
            _address = address
        End Sub

        ' Empties the cells of their values, formulas and formats, and undoes merges inside the range.
        Public Sub Clear()
            Dim sheet As ISheet = _worksheet.Sheet
            For r As Integer = _address.FirstRow To _address.LastRow
                Dim row As IRow = sheet.GetRow(r)
                If row Is Nothing Then Continue For
                For c As Integer = _address.FirstColumn To _address.LastColumn
                    Dim cell As ICell = row.GetCell(c)
                    If cell IsNot Nothing Then row.RemoveCell(cell)
                Next
            Next
            For i As Integer = sheet.NumMergedRegions - 1 To 0 Step -1
                Dim m As CellRangeAddress = sheet.GetMergedRegion(i)
                If m.FirstRow >= _address.FirstRow AndAlso m.LastRow <= _address.LastRow AndAlso
                   m.FirstColumn >= _address.FirstColumn AndAlso m.LastColumn <= _address.LastColumn Then
                    sheet.RemoveMergedRegion(i)
                End If
            Next
        End Sub

        ' A two-dimensional array fills the range cell by cell (a one-dimensional one is a row);
        ' cells beyond the array get #N/A, as in Excel. Any other value goes into every cell.
        Public WriteOnly Property Value As Object
            Set(ByVal v As Object)
                Dim values As Array = TryCast(v, Array)
                For r As Integer = 0 To _address.LastRow - _address.FirstRow
                    For c As Integer = 0 To _address.LastColumn - _address.FirstColumn
                        Dim cell As ICell = CellAt(_address.FirstRow + r, _address.FirstColumn + c)
                        If values Is Nothing Then
                            SetCell(cell, v)
                        ElseIf values.Rank = 2 AndAlso r < values.GetLength(0) AndAlso c < values.GetLength(1) Then
                            SetCell(cell, values.GetValue(values.GetLowerBound(0) + r, values.GetLowerBound(1) + c))
                        ElseIf values.Rank = 1 AndAlso c < values.GetLength(0) Then
                            SetCell(cell, values.GetValue(values.GetLowerBound(0) + c))
                        Else
                            cell.SetCellErrorValue(FormulaError.NA.Code)
                        End If
                    Next
                Next
            End Set
        End Property

        Private Function CellAt(ByVal r As Integer, ByVal c As Integer) As ICell
            Dim row As IRow = _worksheet.Sheet.GetRow(r)
            If row Is Nothing Then row = _worksheet.Sheet.CreateRow(r)
            Dim cell As ICell = row.GetCell(c)
            If cell Is Nothing Then cell = row.CreateCell(c)
            Return cell
        End Function

        Private Sub SetCell(ByVal cell As ICell, ByVal v As Object)
            ' A new value replaces a formula (NPOI would otherwise keep it and take the value as its result).
            If cell.CellType = CellType.Formula Then cell.SetBlank()
            If v Is Nothing OrElse TypeOf v Is DBNull Then
                cell.SetBlank()
            ElseIf TypeOf v Is String Then
                Dim s As String = CStr(v)
                Dim number As Double
                If s = "" Then
                    cell.SetBlank()
                ElseIf s.StartsWith("=") AndAlso s.Length > 1 Then
                    cell.SetCellFormula(s.Substring(1))
                ElseIf Double.TryParse(s, NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, number) AndAlso
                       Not Double.IsNaN(number) AndAlso Not Double.IsInfinity(number) Then
                    ' Excel takes text as typed in: one that reads as a number becomes that number.
                    cell.SetCellValue(number)
                Else
                    cell.SetCellValue(s)
                End If
            ElseIf TypeOf v Is Date Then
                Dim d As Date = CDate(v)
                cell.SetCellValue(d)
                If Not DateUtil.IsCellDateFormatted(cell) Then
                    cell.CellStyle = _worksheet.Workbook.DateStyle(cell.CellStyle, If(d.TimeOfDay = TimeSpan.Zero, "yyyy/m/d", "yyyy/m/d h:mm"))
                End If
            ElseIf TypeOf v Is Boolean Then
                cell.SetCellValue(CBool(v))
            ElseIf TypeOf v Is Single Then
                ' Through Decimal, so 1.1F arrives as 1.1 and not as 1.10000002384186.
                cell.SetCellValue(CDbl(CDec(CSng(v))))
            ElseIf TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse
                   TypeOf v Is Double OrElse TypeOf v Is Decimal Then
                cell.SetCellValue(Convert.ToDouble(v))
            Else
                cell.SetCellValue(v.ToString())
            End If
        End Sub

    End Class

End Namespace
