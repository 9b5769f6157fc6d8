' Stand-in for Finisar.SQLite's SQLiteDataAdapter: fills through this stand-in's reader, so a
' DataSet holds the values the reader hands out.
Public Class SQLiteDataAdapter

    Private mobjSelectCommand As SQLiteCommand

    Public Property SelectCommand() As SQLiteCommand
        Get
            Return mobjSelectCommand
        End Get
        Set(ByVal Value As SQLiteCommand)
            mobjSelectCommand = Value
        End Set
    End Property

    ''' <summary>Adds a table "Table" with the query's columns and rows; returns the row count.</summary>
    Public Function Fill(ByVal pobjDataSet As DataSet) As Integer
        Dim lobjReader As SQLiteDataReader = mobjSelectCommand.ExecuteReader()
        Dim lobjTable As DataTable = pobjDataSet.Tables.Add("Table")
        Dim lobjValues(lobjReader.FieldCount - 1) As Object
        Try
            For lintColumn As Integer = 0 To lobjReader.FieldCount - 1
                lobjTable.Columns.Add(lobjReader.GetName(lintColumn), GetType(Object))
            Next
            While lobjReader.Read()
                For lintColumn As Integer = 0 To lobjReader.FieldCount - 1
                    lobjValues(lintColumn) = lobjReader(lintColumn)
                Next
                lobjTable.Rows.Add(lobjValues)
            End While
        Finally
            lobjReader.Close()
        End Try
        Return lobjTable.Rows.Count
    End Function

End Class
