' Stand-in for System.Data.OleDb.OleDbConnection (the ACE provider: Access databases and its Excel
' driver), which Mono does not implement. An .sdfc estimate file is an SQLite database opened through
' Mono.Data.Sqlite; the password in the connection string is ignored, and a missing file fails as it
' does with Access instead of being created. A connection whose Extended Properties name Excel reads
' the workbook into an in-memory SQLite database, one table per sheet named "sheet$" (ExcelSheets.vb).
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits ComponentModel.Component

        ' The SQLite connection while open; Fill and Update run their commands on it.
        Friend Sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                If Sqlite Is Nothing Then Return ConnectionState.Closed
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            If Sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection is already open.")
            Dim cs As New DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Dim source As String = CStr(cs("Data Source"))
            Dim ext As String = ""
            If cs.ContainsKey("Extended Properties") Then ext = CStr(cs("Extended Properties"))

            Dim sb As New SqliteConnectionStringBuilder()
            If ext.IndexOf("Excel", StringComparison.OrdinalIgnoreCase) >= 0 Then
                sb.DataSource = ":memory:"
            Else
                ' SQLite's own open does not go through MONO_IOMAP, so the program's backslashes
                ' become slashes here. A missing file fails with Access's message; FailIfMissing
                ' also keeps SQLite from creating one where MONO_IOMAP matched another case.
                If IO.Path.DirectorySeparatorChar = "/"c Then source = source.Replace("\"c, "/"c)
                If Not IO.File.Exists(source) Then Throw New IO.FileNotFoundException("Could not find file '" & source & "'.", source)
                sb.DataSource = source
                sb.FailIfMissing = True
            End If
            Dim conn As New SqliteConnection(sb.ToString())
            conn.Open()
            Try
                If sb.DataSource = ":memory:" Then ExcelSheets.Load(source, conn)
            Catch
                conn.Dispose()
                Throw
            End Try
            Sqlite = conn
        End Sub

        Public Sub Close()
            If Sqlite Is Nothing Then Return
            Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' Lists the tables (for an Excel connection, the sheets as "sheet$") in TABLE_NAME, with
        ''' TABLE_TYPE "TABLE". Only OleDbSchemaGuid.Tables is offered; the restrictions are not
        ''' applied.
        ''' </summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            If schema <> OleDbSchemaGuid.Tables Then Throw New ArgumentException("Only OleDbSchemaGuid.Tables is supported.", NameOf(schema))
            If Sqlite Is Nothing Then Throw New InvalidOperationException("The connection is closed.")
            Dim t As New DataTable("Tables")
            t.Columns.Add("TABLE_CATALOG", GetType(String))
            t.Columns.Add("TABLE_SCHEMA", GetType(String))
            t.Columns.Add("TABLE_NAME", GetType(String))
            t.Columns.Add("TABLE_TYPE", GetType(String))
            Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite!_%' ESCAPE '!' ORDER BY name", Sqlite)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        t.Rows.Add(DBNull.Value, DBNull.Value, r.GetString(0), "TABLE")
                    End While
                End Using
            End Using
            Return t
        End Function

    End Class

End Namespace
