' Stand-in for Finisar.SQLite's SQLiteDataReader: hands on to Mono.Data.Sqlite.
Imports System.Globalization

Public Class SQLiteDataReader

    Private mobjReader As Mono.Data.Sqlite.SqliteDataReader

    Friend Sub New(ByVal pobjReader As Mono.Data.Sqlite.SqliteDataReader)
        mobjReader = pobjReader
    End Sub

    ''' <summary>
    ''' A text that Mono cannot read as the date its column declares comes back as stored, and a
    ''' column declared Int16 or Int32 (006 names column types so) reads back as that type.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As Object
        Get
            Dim lobjValue As Object
            Try
                lobjValue = mobjReader.GetValue(pintIndex)
            Catch ex As FormatException
                Return mobjReader.GetString(pintIndex)
            End Try
            If TypeOf lobjValue Is Long Then
                Select Case mobjReader.GetDataTypeName(pintIndex).ToUpperInvariant
                    Case "INT16" : Return CShort(lobjValue)
                    Case "INT32" : Return CInt(lobjValue)
                End Select
            End If
            Return lobjValue
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal pstrName As String) As Object
        Get
            Return Me.Item(mobjReader.GetOrdinal(pstrName))
        End Get
    End Property

    Public ReadOnly Property FieldCount() As Integer
        Get
            Return mobjReader.FieldCount
        End Get
    End Property

    Public ReadOnly Property IsClosed() As Boolean
        Get
            Return mobjReader.IsClosed
        End Get
    End Property

    Public Function Read() As Boolean
        Return mobjReader.Read()
    End Function

    Public Sub Close()
        mobjReader.Close()
    End Sub

    Public Function GetName(ByVal pintIndex As Integer) As String
        Return mobjReader.GetName(pintIndex)
    End Function

    Public Function IsDBNull(ByVal pintIndex As Integer) As Boolean
        Return mobjReader.IsDBNull(pintIndex)
    End Function

    Public Function GetValue(ByVal pintIndex As Integer) As Object
        Return Me.Item(pintIndex)
    End Function

    ''' <summary>Any column reads as its text, whatever the type it declares.</summary>
    Public Function GetString(ByVal pintIndex As Integer) As String
        Return Convert.ToString(Me.Item(pintIndex), CultureInfo.InvariantCulture)
    End Function

End Class
