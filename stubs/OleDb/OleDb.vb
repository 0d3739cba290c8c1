' Stand-in for the Jet OLE DB provider, which Mono lacks (its OleDbConnection throws
' NotImplementedException): the OleDb members DravoVo calls, handing on to SQLite through
' Mono.Data.Sqlite on the file that the connection string's Data Source names. The SQL, with its
' ? parameters, goes through unchanged. Compiled into DravoVo when not building on Windows.

Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend ReadOnly Sqlite As New SqliteConnection()
        Private connection As String = ""

        ''' <summary>Jet's form: Provider=...;Data Source=file.mdb;... Only Data Source is used.</summary>
        Public Property ConnectionString() As String
            Get
                Return connection
            End Get
            Set(ByVal value As String)
                connection = value
                Dim dataSource As String = ""
                For Each part As String In value.Split(";"c)
                    Dim pair() As String = part.Split(New Char() {"="c}, 2)
                    If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then dataSource = pair(1).Trim()
                Next
                Sqlite.ConnectionString = "Data Source=" & dataSource & ";FailIfMissing=True"
            End Set
        End Property

        Public ReadOnly Property State() As ConnectionState
            Get
                Return Sqlite.State
            End Get
        End Property

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Private ReadOnly command As SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            command = New SqliteCommand(cmdText, connection.Sqlite)
            Parameters = New OleDbParameterCollection(command)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(command.ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Return command.ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return command.ExecuteNonQuery()
        End Function
    End Class

    ''' <summary>OLE DB binds parameters by position, whatever their names.</summary>
    Public Class OleDbParameterCollection
        Private ReadOnly command As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            Me.command = command
        End Sub

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqliteParameter
            Dim parameter As New SqliteParameter() With {.Value = value}
            command.Parameters.Add(parameter)
            Return parameter
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return reader(name)
            End Get
        End Property

        Public Sub Close()
            reader.Close()
        End Sub
    End Class

End Namespace
