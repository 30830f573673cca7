' Stand-in for System.Data.OleDb.OleDbCommandBuilder (Mono has no OleDb). Attached to an adapter, it
' makes OleDbDataAdapter.Update generate the INSERT, UPDATE and DELETE commands from the select
' command (through Mono.Data.Sqlite's SqliteCommandBuilder). As with the OleDb builder, giving it
' another adapter, or disposing it, detaches it from the previous one.
Namespace Global.System.Data.OleDb

    Public Class OleDbCommandBuilder
        Inherits ComponentModel.Component

        Private _adapter As OleDbDataAdapter

        Public Sub New()
        End Sub

        Public Property DataAdapter As OleDbDataAdapter
            Get
                Return _adapter
            End Get
            Set(value As OleDbDataAdapter)
                If _adapter IsNot Nothing AndAlso _adapter.Builder Is Me Then _adapter.Builder = Nothing
                _adapter = value
                If value IsNot Nothing Then value.Builder = Me
            End Set
        End Property

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then DataAdapter = Nothing
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
