' Stand-in for Finisar.SQLite's SQLiteTransaction: hands on to Mono.Data.Sqlite.
Public Class SQLiteTransaction

    Private mobjConnection As SQLiteConnection
    Private mobjTransaction As Mono.Data.Sqlite.SqliteTransaction

    Friend Sub New(ByVal pobjConnection As SQLiteConnection, ByVal pobjTransaction As Mono.Data.Sqlite.SqliteTransaction)
        mobjConnection = pobjConnection
        mobjTransaction = pobjTransaction
    End Sub

    Friend ReadOnly Property InnerTransaction() As Mono.Data.Sqlite.SqliteTransaction
        Get
            Return mobjTransaction
        End Get
    End Property

    Public Sub Commit()
        mobjConnection.TransactionEnded(Me)
        mobjTransaction.Commit()
    End Sub

    Public Sub Rollback()
        mobjConnection.TransactionEnded(Me)
        mobjTransaction.Rollback()
    End Sub

End Class
