' Stand-in for the Jet OLE DB provider, which only Windows has: the few System.Data.OleDb members
' that frmAcessoMSAccess calls, doing the real work on a SQLite database through Mono.Data.Sqlite.
' The drive of the connection string's Data Source is the folder named by JET_DRIVE_ROOT
' (c:\dados\Access\Northwind.mdb is $JET_DRIVE_ROOT/dados/Access/Northwind.mdb).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(connectionString As String)
            Dim settings As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Dim windowsPath As String = settings("Data Source")
            Dim file As String = IO.Path.Combine(If(Environment.GetEnvironmentVariable("JET_DRIVE_ROOT"), "/"),
                                                 windowsPath.Substring(3).Replace("\"c, "/"c))
            ' As with Jet, a missing database fails at Open instead of being created.
            Sqlite = New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ' OLE DB binds "?" placeholders by position, so only the value is kept.
        Public Sub AddWithValue(parameterName As String, value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection
        Private ReadOnly connection As OleDbConnection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.connection = connection
        End Sub

        ' SQLite hands unnamed parameters to the "?" placeholders in order.
        Friend Function ToSqlite() As SqliteCommand
            Dim command As New SqliteCommand(CommandText, connection.Sqlite)
            For Each value As Object In Parameters
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ToSqlite())
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub

        Public Function Fill(dataSet As DataSet) As Integer
            Return Fill(dataSet, "Table")
        End Function

        Public Function Fill(dataSet As DataSet, srcTable As String) As Integer
            Using command As SqliteCommand = SelectCommand.ToSqlite(), adapter As New SqliteDataAdapter(command)
                Return adapter.Fill(dataSet, srcTable)
            End Using
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    Public Class OleDbDataReader
        Private ReadOnly command As SqliteCommand
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(command As SqliteCommand)
            Me.command = command
            reader = command.ExecuteReader()
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return reader.HasRows
            End Get
        End Property

        Public Function GetString(ordinal As Integer) As String
            Return reader.GetString(ordinal)
        End Function

        Default Public ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return reader(ordinal)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property

        ' Close disposes the command too, so that closing the connection then frees the file, as with Jet.
        Public Sub Close()
            reader.Close()
            command.Dispose()
        End Sub
    End Class

End Namespace
