''' <summary>
''' One logged request: where it went, when, and the fields it carried.
''' </summary>
Public Class MyRequest
    Private Shared mintLastRequestId As Integer

    Private mintRequestId As Integer
    Private mstrURL As String
    Private mstrServerName As String
    Private mstrServletName As String
    Private mstrMethodCalled As String
    Private mdteTimeOfRequest As Date
    Private mobjParameterNames As ArrayList
    Private mobjParameterValues As ArrayList

    Friend Sub New(ByVal pstrServerName As String, ByVal pstrServletName As String, ByVal pstrMethodCalled As String, ByVal pobjParameterNames As ArrayList, ByVal pobjParameterValues As ArrayList)
        ' Interlocked.Increment returns the new value, so the first request gets id 1 and requests
        ' built at once on different sendThread threads never share an id.
        mintRequestId = Threading.Interlocked.Increment(mintLastRequestId)
        mstrServerName = pstrServerName
        mstrServletName = pstrServletName
        mstrMethodCalled = pstrMethodCalled
        mdteTimeOfRequest = Now
        ' The lists are copied because setValues clears HTTPHelper's own lists, which would
        ' otherwise empty or change the fields already logged here; the copy is shallow, which is
        ' enough for the strings AddValue stores.
        mobjParameterNames = CType(pobjParameterNames.Clone, ArrayList)
        mobjParameterValues = CType(pobjParameterValues.Clone, ArrayList)
    End Sub

    Public ReadOnly Property RequestId() As Integer
        Get
            Return mintRequestId
        End Get
    End Property

    ''' <summary>
    ''' GetResponse sets this before trying each server address, so it ends as the address that
    ''' answered or, on failure, the last one tried.
    ''' </summary>
    Public Property URL() As String
        Get
            Return mstrURL
        End Get
        Friend Set(ByVal Value As String)
            mstrURL = Value
        End Set
    End Property

    ''' <summary>
    ''' The constructor stores the whole Server setting, possibly a comma list; GetResponse
    ''' overwrites it with the single address being tried.
    ''' </summary>
    Public Property ServerName() As String
        Get
            Return mstrServerName
        End Get
        Friend Set(ByVal Value As String)
            mstrServerName = Value
        End Set
    End Property

    Public ReadOnly Property ServletName() As String
        Get
            Return mstrServletName
        End Get
    End Property

    Public ReadOnly Property MethodCalled() As String
        Get
            Return mstrMethodCalled
        End Get
    End Property

    Public ReadOnly Property TimeOfRequest() As Date
        Get
            Return mdteTimeOfRequest
        End Get
    End Property

    Public ReadOnly Property ParameterNames() As ArrayList
        Get
            Return mobjParameterNames
        End Get
    End Property

    Public ReadOnly Property ParameterValues() As ArrayList
        Get
            Return mobjParameterValues
        End Get
    End Property

    ''' <summary>
    ''' What the log window's lists show, e.g. "12  10:15:02  /LoginServlet".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mintRequestId & "  " & mdteTimeOfRequest.ToLongTimeString & "  " & mstrServletName
    End Function
End Class

''' <summary>
''' The reply logged for the request of the same RequestId.
''' </summary>
Public Class MyResponse
    Private mintRequestId As Integer
    Private mstrResultString As String
    Private mdteTimeOfResponse As Date

    Friend Sub New(ByVal pintRequestId As Integer, ByVal pstrResultString As String)
        mintRequestId = pintRequestId
        mstrResultString = pstrResultString
        ' The time is taken when the reply is logged, after the whole reply or stream has been
        ' read.
        mdteTimeOfResponse = Now
    End Sub

    Public ReadOnly Property RequestId() As Integer
        Get
            Return mintRequestId
        End Get
    End Property

    Public ReadOnly Property ResultString() As String
        Get
            Return mstrResultString
        End Get
    End Property

    Public ReadOnly Property TimeOfResponse() As Date
        Get
            Return mdteTimeOfResponse
        End Get
    End Property
End Class

''' <summary>
''' The shared request log, keyed by RequestId.
''' </summary>
Public Class MyRequestCollection
    ''' <summary>
    ''' Keys are boxed Integer RequestIds; the lock on this table guards every read and write, since
    ''' requests are logged from background threads.
    ''' </summary>
    Private mobjRequests As New Hashtable

    Friend Sub Add(ByVal pobjRequest As MyRequest)
        SyncLock mobjRequests
            ' Indexer assignment replaces any entry with the same id instead of throwing as
            ' Hashtable.Add would.
            mobjRequests(pobjRequest.RequestId) = pobjRequest
        End SyncLock
    End Sub

    ''' <summary>
    ''' Nothing when no request has that id.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pintRequestId As Integer) As MyRequest
        Get
            SyncLock mobjRequests
                ' A missing key gives Nothing from the Hashtable, and CType passes Nothing
                ' through, so no exception is raised.
                Return CType(mobjRequests(pintRequestId), MyRequest)
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' The request ids in the order the requests were made.
    ''' </summary>
    Public Function GetAllKeys() As ArrayList
        Dim lobjKeys As ArrayList
        SyncLock mobjRequests
            ' Only the key copy needs the lock; the sort then works on a private list, and because
            ' ids rise as requests are made, ascending order is creation order.
            lobjKeys = New ArrayList(mobjRequests.Keys)
        End SyncLock
        lobjKeys.Sort()
        Return lobjKeys
    End Function

    ''' <summary>
    ''' The requests made to one servlet, oldest first.
    ''' </summary>
    Public Function RequestOnServletName(ByVal pstrServletName As String) As ArrayList
        Dim lobjRequests As New ArrayList
        Dim lobjRequest As MyRequest
        For Each lintKey As Integer In GetAllKeys()
            lobjRequest = Item(lintKey)
            ' VB string equality treats Nothing and "" as equal, so asking for "" also returns
            ' requests whose servlet was Nothing.
            If lobjRequest.ServletName = pstrServletName Then lobjRequests.Add(lobjRequest)
        Next
        Return lobjRequests
    End Function
End Class

''' <summary>
''' The shared reply log, keyed by the RequestId of the request answered.
''' </summary>
Public Class MyResponseCollection
    Private mobjResponses As New Hashtable

    Friend Sub Add(ByVal pobjResponse As MyResponse)
        SyncLock mobjResponses
            ' If a reply for the same request id is added again, it replaces the first.
            mobjResponses(pobjResponse.RequestId) = pobjResponse
        End SyncLock
    End Sub

    ''' <summary>
    ''' Nothing while the request has no reply yet.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pintRequestId As Integer) As MyResponse
        Get
            SyncLock mobjResponses
                Return CType(mobjResponses(pintRequestId), MyResponse)
            End SyncLock
        End Get
    End Property
End Class
