' Stand-in for the Jet OLE DB connection and command that Form4's "Ok" builds: Mono's
' System.Data.OleDb throws "not implemented", and its finalizer then ends the process. Form4 opens
' nothing and runs no SQL, so these only hold what they are given.
Namespace OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection

        Public Sub New(commandText As String, connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub
    End Class
End Namespace
