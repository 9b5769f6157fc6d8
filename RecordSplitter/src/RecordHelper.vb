''' <summary>
''' Splits a server reply into records on "~" and each record into fields on "|"; for example
''' "0|ok~a|b" gives record 0 as 0,ok and record 1 as a,b. Record and field numbers are zero-based.
''' List replies carry their column names in record 1, which the ByName members look up.
''' </summary>
Public Class RecordHelper
    Private Const RECORD_SEPARATOR As Char = "~"c
    Private Const FIELD_SEPARATOR As Char = "|"c
    Private Const DEFAULT_NAME_RECORD As Integer = 2

    Private mstrData()() As String

    ''' <summary>
    ''' Nothing gives no records; an empty string gives one record holding one empty field.
    ''' </summary>
    Public Sub New(ByVal pstrData As String)
        Dim lstrRecords() As String
        If pstrData Is Nothing Then
            lstrRecords = New String() {}
        Else
            lstrRecords = pstrData.Split(RECORD_SEPARATOR)
        End If
        ReDim mstrData(lstrRecords.Length - 1)
        For lintRecordCount As Integer = 0 To lstrRecords.Length - 1
            mstrData(lintRecordCount) = lstrRecords(lintRecordCount).Split(FIELD_SEPARATOR)
        Next
    End Sub

    Public Function numberOfRecords() As Integer
        Return mstrData.Length
    End Function

    ''' <summary>
    ''' A record that does not exist has no fields.
    ''' </summary>
    Public Function numberOfFields(ByVal pintRecordNumber As Integer) As Integer
        If pintRecordNumber < 0 OrElse pintRecordNumber >= mstrData.Length Then Return 0
        Return mstrData(pintRecordNumber).Length
    End Function

    Public Function getRecords() As String()()
        Return mstrData
    End Function

    ''' <summary>
    ''' The fields of one record, or Nothing when the record does not exist.
    ''' </summary>
    Public Function getRecord(ByVal pintRecordNumber As Integer) As String()
        If pintRecordNumber < 0 OrElse pintRecordNumber >= mstrData.Length Then Return Nothing
        Return mstrData(pintRecordNumber)
    End Function

    ''' <summary>
    ''' getField(0, 1) on "a|b~c" returns "b". A record or field that does not exist gives Nothing.
    ''' </summary>
    Public Function getField(ByVal FromRecord As Integer, ByVal Index As Integer) As String
        If Index < 0 OrElse FromRecord < 0 OrElse FromRecord >= mstrData.Length Then Return Nothing
        If Index >= mstrData(FromRecord).Length Then Return Nothing
        Return mstrData(FromRecord)(Index)
    End Function

    ''' <summary>
    ''' A field past the end of the record lengthens the record with empty fields. The record itself
    ''' must exist.
    ''' </summary>
    Public Sub setField(ByVal FromRecord As Integer, ByVal Index As Integer, ByVal Value As String)
        If Index >= mstrData(FromRecord).Length Then
            Dim lintOldLength As Integer = mstrData(FromRecord).Length
            ReDim Preserve mstrData(FromRecord)(Index)
            For lintFieldCount As Integer = lintOldLength To Index - 1
                mstrData(FromRecord)(lintFieldCount) = ""
            Next
        End If
        mstrData(FromRecord)(Index) = Value
    End Sub

    ''' <summary>
    ''' Reads the field whose column name, in record pintNameRecord, equals pstrName exactly.
    ''' An unknown name gives Nothing.
    ''' </summary>
    Public Function getFieldByName(ByVal FromRecord As Integer, ByVal pstrName As String, Optional ByVal pintNameRecord As Integer = DEFAULT_NAME_RECORD) As String
        Dim lintIndex As Integer = GetFieldIndex(pstrName, pintNameRecord)
        If lintIndex < 0 Then Return Nothing
        Return getField(FromRecord, lintIndex)
    End Function

    ''' <summary>
    ''' Writes the field whose column name, in record pintNameRecord, equals pstrName exactly. An
    ''' unknown name changes nothing.
    ''' </summary>
    Public Sub setFieldByName(ByVal FromRecord As Integer, ByVal pstrName As String, ByVal Value As String, Optional ByVal pintNameRecord As Integer = DEFAULT_NAME_RECORD)
        Dim lintIndex As Integer = GetFieldIndex(pstrName, pintNameRecord)
        If lintIndex >= 0 Then setField(FromRecord, lintIndex, Value)
    End Sub

    ''' <summary>
    ''' The records joined back with "~" and "|", including any change made through setField.
    ''' </summary>
    Public Function GetActualData() As String
        Dim lstrRecords(mstrData.Length - 1) As String
        For lintRecordCount As Integer = 0 To mstrData.Length - 1
            lstrRecords(lintRecordCount) = String.Join(FIELD_SEPARATOR, mstrData(lintRecordCount))
        Next
        Return String.Join(RECORD_SEPARATOR, lstrRecords)
    End Function

    Private Function GetFieldIndex(ByVal pstrName As String, ByVal pintNameRecord As Integer) As Integer
        Dim lstrNames() As String = getRecord(pintNameRecord)
        If lstrNames Is Nothing Then Return -1
        Return Array.IndexOf(lstrNames, pstrName)
    End Function

End Class
