' Stand-in for Finisar.SQLite's SQLiteCommand: hands on to Mono.Data.Sqlite.
Public Class SQLiteCommand
    Implements IDisposable

    Private mobjCommand As New Mono.Data.Sqlite.SqliteCommand
    Private mobjParameters As New SQLiteParameterCollection(mobjCommand.Parameters)
    Private mobjConnection As SQLiteConnection
    Private mobjTransaction As SQLiteTransaction

    Public Sub New()
    End Sub

    Public Sub New(ByVal pstrCommandText As String, ByVal pobjConnection As SQLiteConnection)
        mobjCommand.CommandText = pstrCommandText
        mobjConnection = pobjConnection
    End Sub

    Public Property CommandText() As String
        Get
            Return mobjCommand.CommandText
        End Get
        Set(ByVal Value As String)
            mobjCommand.CommandText = Value
        End Set
    End Property

    Public Property CommandType() As CommandType
        Get
            Return mobjCommand.CommandType
        End Get
        Set(ByVal Value As CommandType)
            mobjCommand.CommandType = Value
        End Set
    End Property

    Public ReadOnly Property Parameters() As SQLiteParameterCollection
        Get
            Return mobjParameters
        End Get
    End Property

    Public Property Connection() As SQLiteConnection
        Get
            Return mobjConnection
        End Get
        Set(ByVal Value As SQLiteConnection)
            mobjConnection = Value
        End Set
    End Property

    ''' <summary>
    ''' The transaction open on the command's connection: one set here is that same transaction,
    ''' and once it ends the next BeginTransaction on the connection takes its place, as the code
    ''' expects when it throws BeginTransaction's result away.
    ''' </summary>
    Public Property Transaction() As SQLiteTransaction
        Get
            If mobjConnection Is Nothing Then Return mobjTransaction
            Return mobjConnection.CurrentTransaction
        End Get
        Set(ByVal Value As SQLiteTransaction)
            mobjTransaction = Value
        End Set
    End Property

    Public Function ExecuteNonQuery() As Integer
        Return Prepared.ExecuteNonQuery()
    End Function

    Public Function ExecuteReader() As SQLiteDataReader
        Return New SQLiteDataReader(Prepared.ExecuteReader())
    End Function

    Public Function ExecuteScalar() As Object
        Return Prepared.ExecuteScalar()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjCommand.Dispose()
    End Sub

    ''' <summary>The Mono command, joined to the connection and to its open transaction.</summary>
    Friend Function Prepared() As Mono.Data.Sqlite.SqliteCommand
        mobjCommand.Connection = mobjConnection.InnerConnection
        Dim lobjTransaction As SQLiteTransaction = Me.Transaction
        If lobjTransaction Is Nothing Then
            mobjCommand.Transaction = Nothing
        Else
            mobjCommand.Transaction = lobjTransaction.InnerTransaction
        End If
        Return mobjCommand
    End Function

End Class
