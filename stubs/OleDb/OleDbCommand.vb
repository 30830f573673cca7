' Stand-in for System.Data.OleDb.OleDbCommand (Mono has no OleDb): the SQL text, its connection and
' its parameters, run by OleDbDataAdapter as an SQLite command. As with OLE DB, "?" markers take the
' parameters by position whatever names AddWithValue gives them (Mono.Data.Sqlite binds an unmatched
' name by its index).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Inherits ComponentModel.Component

        Private ReadOnly _sqlite As New SqliteCommand()

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

        Public Property CommandText As String
            Get
                Return _sqlite.CommandText
            End Get
            Set(value As String)
                _sqlite.CommandText = value
            End Set
        End Property

        Public Property Connection As OleDbConnection

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return _sqlite.Parameters
            End Get
        End Property

        ' The SQLite command, on the connection as it is now open.
        Friend Function Sqlite() As SqliteCommand
            If Connection Is Nothing OrElse Connection.Sqlite Is Nothing Then Throw New InvalidOperationException("The command's connection is not open.")
            _sqlite.Connection = Connection.Sqlite
            Return _sqlite
        End Function

        ' Lets go of the statements prepared on that connection, without which SQLite keeps the
        ' file open after the connection is closed.
        Friend Sub Release()
            _sqlite.Connection = Nothing
        End Sub

    End Class

End Namespace
