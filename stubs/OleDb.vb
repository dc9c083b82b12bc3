' Stand-in for the OLE DB provider and the Access database engine, which this machine lacks
' (Mono's System.Data.OleDb is not implemented). Compiled into the program in place of the
' System.Data.OleDb classes that it calls, it hands on to Mono.Data.Sqlite on the file that the
' connection string's Data Source names: an SQLite database under the Access file name.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDbConnection

        Friend ReadOnly Yhteys As SqliteConnection

        Public Sub New(ByVal connectionString As String)
            Dim osat As New Common.DbConnectionStringBuilder()
            osat.ConnectionString = connectionString
            ' Only Data Source is kept; Provider and the other keys are dropped, whereas the real
            ' OleDbConnection hands them to the named OLE DB provider.
            Yhteys = New SqliteConnection("Data Source=" & CStr(osat("Data Source")))
        End Sub

        Public Property ConnectionString As String Implements IDbConnection.ConnectionString
            Get
                ' This returns the SQLite string built in New, not the string that was passed in,
                ' as the real OleDbConnection would.
                Return Yhteys.ConnectionString
            End Get
            Set(value As String)
                Yhteys.ConnectionString = value
            End Set
        End Property

        Public ReadOnly Property ConnectionTimeout As Integer Implements IDbConnection.ConnectionTimeout
            Get
                Return Yhteys.ConnectionTimeout
            End Get
        End Property

        Public ReadOnly Property Database As String Implements IDbConnection.Database
            Get
                Return Yhteys.Database
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState Implements IDbConnection.State
            Get
                Return Yhteys.State
            End Get
        End Property

        Public Function BeginTransaction() As IDbTransaction Implements IDbConnection.BeginTransaction
            Return Yhteys.BeginTransaction()
        End Function

        Public Function BeginTransaction(ByVal il As IsolationLevel) As IDbTransaction Implements IDbConnection.BeginTransaction
            Return Yhteys.BeginTransaction(il)
        End Function

        Public Sub ChangeDatabase(ByVal databaseName As String) Implements IDbConnection.ChangeDatabase
            Yhteys.ChangeDatabase(databaseName)
        End Sub

        Public Sub Open() Implements IDbConnection.Open
            Yhteys.Open()
        End Sub

        Public Sub Close() Implements IDbConnection.Close
            Yhteys.Close()
        End Sub

        Public Function CreateCommand() As IDbCommand Implements IDbConnection.CreateCommand
            Return Yhteys.CreateCommand()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Yhteys.Dispose()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Komento As SqliteCommand

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Komento = New SqliteCommand(sql, connection.Yhteys)
        End Sub

        Public ReadOnly Property Parameters As SqliteParameterCollection
            Get
                Return Komento.Parameters
            End Get
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Komento.ExecuteNonQuery()
        End Function
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Adapteri As SqliteDataAdapter

        Public Sub New(ByVal command As OleDbCommand)
            Adapteri = New SqliteDataAdapter(command.Komento)
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Adapteri.Fill(dataTable)
        End Function
    End Class

End Namespace
