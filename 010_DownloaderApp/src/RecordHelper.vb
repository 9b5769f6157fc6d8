' Parses a string with "~" between records and "|" between fields into a jagged array, which
' getField reads by record and field index.
Option Strict On

Public Class RecordHelper
    Private mstrData()() As String
    Private Const RECORD_SEPARATOR As String = "~"
    Private Const FIELD_SEPARATOR As String = "|"

    Public Sub New(ByVal pstrData As String)
        Try
            Dim lstrRecords() As String = pstrData.Split(CChar(RECORD_SEPARATOR))
            ReDim mstrData(lstrRecords.Length)
            For lintRecordCount As Integer = 0 To lstrRecords.Length - 1
                ' For example, "a|b~c" gives records ["a","b"] and ["c"], so getField(0,1) returns
                ' "b".
                mstrData(lintRecordCount) = lstrRecords(lintRecordCount).Split(CChar(FIELD_SEPARATOR))
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Function getField(ByVal pintRecordNumber As Integer, ByVal pintFieldNumber As Integer) As String
        Return mstrData(pintRecordNumber)(pintFieldNumber).ToString
    End Function

End Class
