' Part of the OleDb stand-in: what the ACE Excel driver does for an OleDbConnection whose Extended
' Properties name Excel. Reads the .xls or .xlsx workbook with NPOI into an SQLite database, one table
' per sheet named "sheet$", the first row giving the column names (HDR=YES; a blank or repeated name
' becomes F1, F2, ... by position, as the driver names them), so that the program's
' SELECT ... FROM [sheet$] runs unchanged. Like the driver, a column whose cells are all numbers is
' numeric (Double), all dates DateTime, all TRUE/FALSE Boolean; otherwise it is text, and a number
' in a text column comes as its text, so that the program's own checks see a non-numeric price.
' Wholly blank rows are left out.
Imports Mono.Data.Sqlite
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class ExcelSheets

        Friend Shared Sub Load(path As String, db As SqliteConnection)
            Dim book As IWorkbook
            Using s As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                book = WorkbookFactory.Create(s, True)
            End Using
            Using tr As SqliteTransaction = db.BeginTransaction()
                For i As Integer = 0 To book.NumberOfSheets - 1
                    LoadSheet(book.GetSheetAt(i), db)
                Next
                tr.Commit()
            End Using
            book.Close()
        End Sub

        Private Shared Sub LoadSheet(sheet As ISheet, db As SqliteConnection)
            ' The sheet's cell values, row by row, from its first used row and column.
            Dim rows As New List(Of Object())
            Dim firstCol As Integer = Integer.MaxValue
            Dim lastCol As Integer = -1
            For r As Integer = sheet.FirstRowNum To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                If row IsNot Nothing AndAlso row.LastCellNum > 0 Then
                    firstCol = Math.Min(firstCol, CInt(row.FirstCellNum))
                    lastCol = Math.Max(lastCol, row.LastCellNum - 1)
                End If
            Next
            If lastCol < 0 Then firstCol = 0 : lastCol = 0
            For r As Integer = sheet.FirstRowNum To sheet.LastRowNum
                Dim row As IRow = sheet.GetRow(r)
                Dim values(lastCol - firstCol) As Object
                Dim blank As Boolean = True
                For c As Integer = 0 To values.Length - 1
                    values(c) = If(row Is Nothing, DBNull.Value, CellValue(row.GetCell(firstCol + c)))
                    If values(c) IsNot DBNull.Value Then blank = False
                Next
                If Not blank Then rows.Add(values)
            Next

            Dim width As Integer = If(rows.Count = 0, 1, rows(0).Length)
            Dim names(width - 1) As String
            Dim types(width - 1) As String
            For c As Integer = 0 To width - 1
                Dim name As String = If(rows.Count = 0, "", Convert.ToString(rows(0)(c)).Trim())
                If name = "" OrElse Array.FindIndex(names, Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase)) >= 0 Then name = "F" & (c + 1)
                names(c) = name
                Dim kind As Type = Nothing
                For r As Integer = 1 To rows.Count - 1
                    Dim v As Object = rows(r)(c)
                    If v Is DBNull.Value Then Continue For
                    If kind Is Nothing Then
                        kind = v.GetType()
                    ElseIf kind IsNot v.GetType() Then
                        kind = GetType(String)
                    End If
                Next
                If kind Is GetType(Double) Then
                    types(c) = "DOUBLE"
                ElseIf kind Is GetType(DateTime) Then
                    types(c) = "DATETIME"
                ElseIf kind Is GetType(Boolean) Then
                    types(c) = "BOOLEAN"
                Else
                    types(c) = "TEXT"
                    For r As Integer = 1 To rows.Count - 1
                        If rows(r)(c) IsNot DBNull.Value Then rows(r)(c) = Convert.ToString(rows(r)(c))
                    Next
                End If
            Next

            Dim cols As New List(Of String)
            For c As Integer = 0 To width - 1
                cols.Add(Quote(names(c)) & " " & types(c))
            Next
            Using cmd As New SqliteCommand("CREATE TABLE " & Quote(sheet.SheetName & "$") & " (" & String.Join(", ", cols) & ")", db)
                cmd.ExecuteNonQuery()
            End Using
            If rows.Count < 2 Then Return
            Dim marks(width - 1) As String
            For c As Integer = 0 To width - 1
                marks(c) = "?"
            Next
            Using cmd As New SqliteCommand("INSERT INTO " & Quote(sheet.SheetName & "$") & " VALUES (" & String.Join(", ", marks) & ")", db)
                For c As Integer = 0 To width - 1
                    cmd.Parameters.Add(New SqliteParameter())
                Next
                For r As Integer = 1 To rows.Count - 1
                    For c As Integer = 0 To width - 1
                        cmd.Parameters(c).Value = rows(r)(c)
                    Next
                    cmd.ExecuteNonQuery()
                Next
            End Using
        End Sub

        ' The value the driver gives for a cell: its number, date, text or TRUE/FALSE (a formula gives
        ' its last calculated result), or DBNull for a blank, empty or error cell.
        Private Shared Function CellValue(cell As ICell) As Object
            If cell Is Nothing Then Return DBNull.Value
            Dim kind As CellType = cell.CellType
            If kind = CellType.Formula Then kind = cell.CachedFormulaResultType
            Select Case kind
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return DateUtil.GetJavaDate(cell.NumericCellValue)
                    Return cell.NumericCellValue
                Case CellType.String
                    If cell.StringCellValue = "" Then Return DBNull.Value
                    Return cell.StringCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case Else
                    Return DBNull.Value
            End Select
        End Function

        Private Shared Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

    End Class

End Namespace
