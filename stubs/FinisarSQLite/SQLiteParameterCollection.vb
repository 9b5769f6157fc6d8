' Stand-in for Finisar.SQLite's SQLiteParameterCollection: hands on to Mono.Data.Sqlite.
Public Class SQLiteParameterCollection

    Private mobjParameters As Mono.Data.Sqlite.SqliteParameterCollection

    Friend Sub New(ByVal pobjParameters As Mono.Data.Sqlite.SqliteParameterCollection)
        mobjParameters = pobjParameters
    End Sub

    ''' <summary>Binds the value to the name (for example "@Symbol") that the command text uses.</summary>
    Public Function AddWithValue(ByVal pstrParameterName As String, ByVal pobjValue As Object) As IDbDataParameter
        Return mobjParameters.AddWithValue(pstrParameterName, pobjValue)
    End Function

End Class
