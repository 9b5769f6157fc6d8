''' <summary>
''' One column of a list reply: records 1 to 4 give its name, type, width and position. The
''' type is the four-letter code of LocalDb.Screen.ScreenField.FormatInfo: H (hidden) or S,
''' R or L alignment, A/N/D data type (then the exchange, unused here).
''' </summary>
Friend Class ColumnDetail
    Public Name As String
    Public Length As Integer
    Public Position As Integer
    Public Visible As String = ""
    Public Alignment As String = ""
    Public DataType As String = ""

    Public Sub SetType(ByVal pstrType As String)
        Visible = Mid(pstrType, 1, 1)
        Alignment = Mid(pstrType, 2, 1)
        DataType = Mid(pstrType, 3, 1)
    End Sub
End Class
