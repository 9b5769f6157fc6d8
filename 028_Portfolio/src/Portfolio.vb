' Base class that holds per-instance named request parameters and one shared GetDataForStocks
' client used by every subclass. Instance requests fill the two lists through AddParamerer and
' then call getRecordHelper. Shared callers pass their own lists to getRecordHelperShared. Both
' helpers parse the reply into a RecordHelper and throw an exception carrying the text in row 0,
' field 1 when the status in row 0, field 0 is above zero. The shared client must be set through
' the GetDataForStocks property before any request.
Imports RecordSplitter

Public Class Portfolio


    ''' <summary>
    ''' Parallel lists: index i of the names matches index i of the values.
    ''' </summary>
    Protected mstrParamNames As ArrayList = New ArrayList
    Protected mstrParamValues As ArrayList = New ArrayList
    ''' <summary>
    ''' Shared by all instances and subclasses. Requests fail with a NullReferenceException until it
    ''' is set.
    ''' </summary>
    Protected Shared mobjGetDataForStocks As DataForStocks.GetDataForStocks

#Region "Methods and Functions for all other classes to use"

    Public Sub New()

    End Sub

    Public Shared WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    Protected Sub AddParamerer(ByVal pstrName As String, ByVal pstrValues As String)
        mstrParamNames.Add(pstrName)
        mstrParamValues.Add(pstrValues)
    End Sub

    Protected Sub ClearParamerer()
        mstrParamNames.Clear()
        mstrParamValues.Clear()
    End Sub

    ''' <summary>
    ''' Sends the lists as they stand. Clearing them is left to the caller.
    ''' </summary>
    Protected Function getRecordHelper(ByVal pstrURL As String) As RecordHelper

        Try

            Dim lstrData As String = mobjGetDataForStocks.GetDataFromServer(pstrURL, mstrParamNames, mstrParamValues, False, Nothing)
            Dim lobjRecordhelper As New RecordHelper(lstrData)

            ' Convert.ToInt16 throws if the status text is not numeric, and that exception is also
            ' rethrown.
            If Convert.ToInt16(lobjRecordhelper.getField(0, 0)) > 0 Then
                Throw New Exception(lobjRecordhelper.getField(0, 1))
            End If
            Return lobjRecordhelper

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    Protected Shared Function getRecordHelperShared(ByVal pstrURL As String, Optional ByVal pParamNamesList As ArrayList = Nothing, Optional ByVal pParamValuesList As ArrayList = Nothing) As RecordHelper

        Try
            Dim lstrData As String
            If pParamNamesList Is Nothing And pParamValuesList Is Nothing Then
                lstrData = mobjGetDataForStocks.GetDataFromServer(pstrURL, pParamNamesList, Nothing, False, Nothing)
            Else
                lstrData = mobjGetDataForStocks.GetDataFromServer(pstrURL, pParamNamesList, pParamValuesList, False, Nothing)
            End If
            Dim lobjRecordhelper As New RecordHelper(lstrData)
            ' Uses the same status rule as getRecordHelper: any value above zero is raised as an
            ' error with the server's reason.
            If Convert.ToInt16(lobjRecordhelper.getField(0, 0)) > 0 Then
                Throw New Exception(lobjRecordhelper.getField(0, 1))
            End If

            Return lobjRecordhelper

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
