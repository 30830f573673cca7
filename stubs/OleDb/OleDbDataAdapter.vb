' Stand-in for System.Data.OleDb.OleDbDataAdapter (Mono has no OleDb). Fill and Update run through
' Mono.Data.Sqlite's SqliteDataAdapter on the select command's connection, opening it for the call
' and closing it again when it was closed, as the OleDb adapter does. Update writes the changes with
' the commands that an attached OleDbCommandBuilder generates.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataAdapter
        Inherits ComponentModel.Component

        ' Set by OleDbCommandBuilder.DataAdapter.
        Friend Builder As OleDbCommandBuilder

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Property SelectCommand As OleDbCommand

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Return Run(Function(da) da.Fill(dataSet, srcTable))
        End Function

        Public Function Update(dataSet As DataSet, srcTable As String) As Integer
            Return Run(Function(da)
                           If Builder Is Nothing Then Return da.Update(dataSet, srcTable)
                           ' Rows are found by their key alone: an SQLite REAL or DATETIME value
                           ' need not equal the Single or DateTime read from it, as Access's
                           ' four-byte Singles and dates do.
                           Using cb As New SqliteCommandBuilder(da)
                               cb.ConflictOption = ConflictOption.OverwriteChanges
                               AddHandler da.RowUpdating, AddressOf CoerceBooleans
                               Return da.Update(dataSet, srcTable)
                           End Using
                       End Function)
        End Function

        ' As an OleDb parameter does, a Yes/No parameter takes a String value such as "False" as
        ' a Boolean (SQLite's binder would read it as a number and fail). Runs after the builder has
        ' made the command and filled its parameters from the row.
        Private Shared Sub CoerceBooleans(sender As Object, e As Common.RowUpdatingEventArgs)
            If e.Command Is Nothing Then Return
            For Each p As SqliteParameter In e.Command.Parameters
                If p.DbType = DbType.Boolean AndAlso TypeOf p.Value Is String Then p.Value = CBool(p.Value)
            Next
        End Sub

        Private Function Run(work As Func(Of SqliteDataAdapter, Integer)) As Integer
            Dim conn As OleDbConnection = SelectCommand.Connection
            Dim wasClosed As Boolean = conn.State = ConnectionState.Closed
            If wasClosed Then conn.Open()
            Try
                Return work(New SqliteDataAdapter(SelectCommand.Sqlite()))
            Finally
                SelectCommand.Release()
                If wasClosed Then conn.Close()
            End Try
        End Function

    End Class

End Namespace
