Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

''' <summary>
''' Sends the named fields, form-encoded, to Protocol + Server + "/" + Servlet and returns the reply
''' text. Server may hold several addresses separated by commas, in order of preference: the one
''' that last answered (ServerCurrent) is tried first, then the others, and an address that cannot
''' be reached hands on to the next. Every request and its reply is kept in the shared Request and
''' Response logs.
''' </summary>
Public Class HTTPHelper

    Public Delegate Sub ResponseReturned(ByVal pstrResponse As String)
    Public Delegate Sub ResponseReturnedForOrder(ByVal pstrResponse As String, ByVal pstrOrderNumber As String)

    ''' <summary>
    ''' Raised by sendThread with the reply, or with "1|message|0" when the request failed.
    ''' </summary>
    Public Event OnHTTPResponseCompleted As ResponseReturned
    ''' <summary>
    ''' Raised by sendThread instead of OnHTTPResponseCompleted when isOrderBook is set, with
    ''' OrderNumberForCancel as the second argument.
    ''' </summary>
    Public Event OnHTTPOrderResponseCompleted As ResponseReturnedForOrder
    ''' <summary>
    ''' Raised by sendThread for each line of a streamed reply (ContinueStreaming set).
    ''' </summary>
    Public Event OnHTTPMessageArrived As ResponseReturned

    Private Const FAILURE_FORMAT As String = "1|{0}|0"
    Private Const TERMINATING_MESSAGE As String = "TERMINATING"
    Private Const LOG_FILE_NAME As String = "RequestResponseLog.txt"

    Private Shared mstrServerCurrent As String
    Private Shared mobjRequest As New MyRequestCollection
    Private Shared mobjResponse As New MyResponseCollection

    Private mstrMethod As String = "Post"
    Private mstrProtocol As String = "http://"
    Private mstrServer As String
    Private mstrServlet As String
    Private mstrProxyServer As String
    Private mintProxyPort As Integer
    Private mstrProxyUserId As String
    Private mstrProxyUserPassword As String
    Private mintTimeOut As Integer
    Private mblnCompressData As Boolean
    Private mblnIsOrderBook As Boolean
    Private mstrOrderNumberForCancel As String = ""
    Private mblnContinueStreaming As Boolean
    Private mblnTerminating As Boolean
    Private mblnResponseCompleted As Boolean
    Private mobjNames As New ArrayList
    Private mobjValues As New ArrayList

    Shared Sub New()
        ' Replies come back asynchronously and a broadcast stream holds its connection open, so more
        ' than the default two requests must be able to reach one server at a time.
        If ServicePointManager.DefaultConnectionLimit < 20 Then ServicePointManager.DefaultConnectionLimit = 20
    End Sub

#Region "Properties"

    ''' <summary>
    ''' "Post" sends the fields as the request body; "Get" appends them to the address.
    ''' </summary>
    Public Property Method() As String
        Get
            Return mstrMethod
        End Get
        Set(ByVal Value As String)
            mstrMethod = Value
        End Set
    End Property

    ''' <summary>
    ''' "http://" or "https://".
    ''' </summary>
    Public Property Protocol() As String
        Get
            Return mstrProtocol
        End Get
        Set(ByVal Value As String)
            mstrProtocol = Value
        End Set
    End Property

    ''' <summary>
    ''' "host:port" or "host:port/context", or several such addresses separated by commas.
    ''' </summary>
    Public Property Server() As String
        Get
            Return mstrServer
        End Get
        Set(ByVal Value As String)
            mstrServer = Value
        End Set
    End Property

    Public Property Servlet() As String
        Get
            Return mstrServlet
        End Get
        Set(ByVal Value As String)
            mstrServlet = Value
        End Set
    End Property

    ''' <summary>
    ''' When empty the request goes out directly.
    ''' </summary>
    Public Property ProxyServer() As String
        Get
            Return mstrProxyServer
        End Get
        Set(ByVal Value As String)
            mstrProxyServer = Value
        End Set
    End Property

    Public Property ProxyPort() As Integer
        Get
            Return mintProxyPort
        End Get
        Set(ByVal Value As Integer)
            mintProxyPort = Value
        End Set
    End Property

    Public Property ProxyUserId() As String
        Get
            Return mstrProxyUserId
        End Get
        Set(ByVal Value As String)
            mstrProxyUserId = Value
        End Set
    End Property

    Public Property ProxyUserPassword() As String
        Get
            Return mstrProxyUserPassword
        End Get
        Set(ByVal Value As String)
            mstrProxyUserPassword = Value
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds to wait for the server; 0 or less keeps the framework's default.
    ''' </summary>
    Public Property TimeOut() As Integer
        Get
            Return mintTimeOut
        End Get
        Set(ByVal Value As Integer)
            mintTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' Asks the server for a gzip or deflate compressed reply, which is unpacked on arrival.
    ''' </summary>
    Public Property CompressData() As Boolean
        Get
            Return mblnCompressData
        End Get
        Set(ByVal Value As Boolean)
            mblnCompressData = Value
        End Set
    End Property

    Public Property isOrderBook() As Boolean
        Get
            Return mblnIsOrderBook
        End Get
        Set(ByVal Value As Boolean)
            mblnIsOrderBook = Value
        End Set
    End Property

    Public Property OrderNumberForCancel() As String
        Get
            Return mstrOrderNumberForCancel
        End Get
        Set(ByVal Value As String)
            mstrOrderNumberForCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' While set, sendThread reads the reply as a stream of lines and raises OnHTTPMessageArrived
    ''' for each; clearing it stops the reading.
    ''' </summary>
    Public Property ContinueStreaming() As Boolean
        Get
            Return mblnContinueStreaming
        End Get
        Set(ByVal Value As Boolean)
            mblnContinueStreaming = Value
        End Set
    End Property

    ''' <summary>
    ''' Set once a streamed reply has sent its TERMINATING line.
    ''' </summary>
    Public Property Terminating() As Boolean
        Get
            Return mblnTerminating
        End Get
        Set(ByVal Value As Boolean)
            mblnTerminating = Value
        End Set
    End Property

    ''' <summary>
    ''' Set when a request has ended, with a reply or with an error.
    ''' </summary>
    Public Property ResponseCompleted() As Boolean
        Get
            Return mblnResponseCompleted
        End Get
        Set(ByVal Value As Boolean)
            mblnResponseCompleted = Value
        End Set
    End Property

    ''' <summary>
    ''' The server address (one entry of Server) that answered the last request.
    ''' </summary>
    Public Shared Property ServerCurrent() As String
        Get
            Return mstrServerCurrent
        End Get
        Set(ByVal Value As String)
            mstrServerCurrent = Value
        End Set
    End Property

    Public Shared ReadOnly Property Request() As MyRequestCollection
        Get
            Return mobjRequest
        End Get
    End Property

    Public Shared ReadOnly Property Response() As MyResponseCollection
        Get
            Return mobjResponse
        End Get
    End Property

#End Region

#Region "Fields to send"

    ''' <summary>
    ''' Names and values are paired by index; a value missing or Nothing is sent empty, and a pair
    ''' without a name is left out.
    ''' </summary>
    Public Sub setValues(ByVal pstrNames() As String, ByVal pstrValues() As String)
        mobjNames.Clear()
        mobjValues.Clear()
        If pstrNames Is Nothing Then Exit Sub
        For lintIndex As Integer = 0 To pstrNames.Length - 1
            If pstrValues Is Nothing OrElse lintIndex >= pstrValues.Length Then
                AddValue(pstrNames(lintIndex), Nothing)
            Else
                AddValue(pstrNames(lintIndex), pstrValues(lintIndex))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each key is a field name. A value that is an array or other collection sends the name once
    ''' for each of its items.
    ''' </summary>
    Public Sub setValues(ByVal pobjValues As Hashtable)
        mobjNames.Clear()
        mobjValues.Clear()
        If pobjValues Is Nothing Then Exit Sub
        For Each lobjEntry As DictionaryEntry In pobjValues
            If TypeOf lobjEntry.Value Is ICollection Then
                For Each lobjItem As Object In CType(lobjEntry.Value, ICollection)
                    AddValue(CStr(lobjEntry.Key), lobjItem)
                Next
            Else
                AddValue(CStr(lobjEntry.Key), lobjEntry.Value)
            End If
        Next
    End Sub

    Private Sub AddValue(ByVal pstrName As String, ByVal pobjValue As Object)
        If pstrName Is Nothing OrElse pstrName.Length = 0 Then Exit Sub
        mobjNames.Add(pstrName)
        If pobjValue Is Nothing Then
            mobjValues.Add("")
        Else
            mobjValues.Add(CStr(pobjValue))
        End If
    End Sub

    Private Function GetEncodedValues() As String
        Dim lobjBuilder As New StringBuilder
        For lintIndex As Integer = 0 To mobjNames.Count - 1
            If lintIndex > 0 Then lobjBuilder.Append("&")
            lobjBuilder.Append(WebUtility.UrlEncode(CStr(mobjNames(lintIndex))))
            lobjBuilder.Append("=")
            lobjBuilder.Append(WebUtility.UrlEncode(CStr(mobjValues(lintIndex))))
        Next
        Return lobjBuilder.ToString
    End Function

#End Region

#Region "Sending"

    ''' <summary>
    ''' Sends the request and waits for the whole reply. Errors are thrown to the caller.
    ''' </summary>
    Public Function send() As String
        Dim lobjWebResponse As HttpWebResponse = Nothing
        Dim lstrResult As String
        Dim lobjRequest As MyRequest = LogRequest()
        Try
            lobjWebResponse = GetResponse(lobjRequest)
            Using lobjReader As New StreamReader(lobjWebResponse.GetResponseStream(), Encoding.UTF8)
                lstrResult = lobjReader.ReadToEnd()
            End Using
            mobjResponse.Add(New MyResponse(lobjRequest.RequestId, lstrResult))
            Return lstrResult
        Catch ex As Exception
            mobjResponse.Add(New MyResponse(lobjRequest.RequestId, String.Format(FAILURE_FORMAT, ex.Message)))
            Throw
        Finally
            If Not lobjWebResponse Is Nothing Then lobjWebResponse.Close()
            mblnResponseCompleted = True
        End Try
    End Function

    ''' <summary>
    ''' Sends on a background thread and returns at once. The reply arrives through
    ''' OnHTTPResponseCompleted (or OnHTTPOrderResponseCompleted), or line by line through
    ''' OnHTTPMessageArrived while ContinueStreaming is set.
    ''' </summary>
    Public Sub sendThread()
        Dim lobjThread As New Thread(AddressOf SendAndRaise)
        lobjThread.IsBackground = True
        lobjThread.Name = "HTTPHelper " & mstrServlet
        lobjThread.Start()
    End Sub

    Private Sub SendAndRaise()
        Dim lstrResult As String
        If mblnContinueStreaming Then
            ReceiveStream()
            Exit Sub
        End If
        Try
            lstrResult = send()
        Catch ex As Exception
            lstrResult = String.Format(FAILURE_FORMAT, ex.Message)
        End Try
        If mblnIsOrderBook Then
            RaiseEvent OnHTTPOrderResponseCompleted(lstrResult, mstrOrderNumberForCancel)
        Else
            RaiseEvent OnHTTPResponseCompleted(lstrResult)
        End If
    End Sub

    Private Sub ReceiveStream()
        Dim lobjWebResponse As HttpWebResponse = Nothing
        Dim lobjRequest As MyRequest = LogRequest()
        Dim lstrLine As String
        Try
            lobjWebResponse = GetResponse(lobjRequest)
            Using lobjReader As New StreamReader(lobjWebResponse.GetResponseStream(), Encoding.UTF8)
                lstrLine = lobjReader.ReadLine()
                While mblnContinueStreaming AndAlso Not lstrLine Is Nothing
                    If lstrLine.Trim.ToUpper = TERMINATING_MESSAGE Then mblnTerminating = True
                    RaiseEvent OnHTTPMessageArrived(lstrLine)
                    lstrLine = lobjReader.ReadLine()
                End While
            End Using
            mobjResponse.Add(New MyResponse(lobjRequest.RequestId, TERMINATING_MESSAGE))
        Catch ex As Exception
            mobjResponse.Add(New MyResponse(lobjRequest.RequestId, String.Format(FAILURE_FORMAT, ex.Message)))
        Finally
            If Not lobjWebResponse Is Nothing Then lobjWebResponse.Close()
            mblnResponseCompleted = True
        End Try
    End Sub

    ''' <summary>
    ''' Tries each server address in turn. Only a failure to reach an address moves on to the next;
    ''' an answer with an HTTP error status is thrown at once.
    ''' </summary>
    Private Function GetResponse(ByVal pobjRequest As MyRequest) As HttpWebResponse
        Dim lstrServers() As String = GetServers()
        Dim lstrBody As String = GetEncodedValues()
        For lintIndex As Integer = 0 To lstrServers.Length - 1
            pobjRequest.ServerName = lstrServers(lintIndex)
            pobjRequest.URL = GetURL(lstrServers(lintIndex))
            Try
                GetResponse = CType(CreateWebRequest(pobjRequest.URL, lstrBody).GetResponse(), HttpWebResponse)
                mstrServerCurrent = lstrServers(lintIndex)
                Return GetResponse
            Catch ex As WebException When lintIndex < lstrServers.Length - 1 AndAlso ex.Response Is Nothing
            End Try
        Next
        Throw New WebException("No server address to send " & mstrServlet & " to")
    End Function

    Private Function CreateWebRequest(ByVal pstrURL As String, ByVal pstrBody As String) As HttpWebRequest
        Dim lobjWebRequest As HttpWebRequest
        Dim lblnPost As Boolean = (mstrMethod Is Nothing OrElse mstrMethod.ToUpper <> "GET")
        If lblnPost OrElse pstrBody.Length = 0 Then
            lobjWebRequest = CType(WebRequest.Create(pstrURL), HttpWebRequest)
        Else
            lobjWebRequest = CType(WebRequest.Create(pstrURL & "?" & pstrBody), HttpWebRequest)
        End If
        If mintTimeOut > 0 Then
            lobjWebRequest.Timeout = mintTimeOut
            lobjWebRequest.ReadWriteTimeout = mintTimeOut
        End If
        If mblnCompressData Then lobjWebRequest.AutomaticDecompression = DecompressionMethods.GZip Or DecompressionMethods.Deflate
        If mstrProxyServer Is Nothing OrElse mstrProxyServer.Trim.Length = 0 Then
            lobjWebRequest.Proxy = Nothing
        Else
            Dim lobjProxy As WebProxy
            If mintProxyPort > 0 Then
                lobjProxy = New WebProxy(mstrProxyServer.Trim, mintProxyPort)
            Else
                lobjProxy = New WebProxy(mstrProxyServer.Trim)
            End If
            If Not mstrProxyUserId Is Nothing AndAlso mstrProxyUserId.Length > 0 Then
                lobjProxy.Credentials = New NetworkCredential(mstrProxyUserId, mstrProxyUserPassword)
            End If
            lobjWebRequest.Proxy = lobjProxy
        End If
        If lblnPost Then
            Dim lbytBody() As Byte = Encoding.UTF8.GetBytes(pstrBody)
            lobjWebRequest.Method = "POST"
            lobjWebRequest.ContentType = "application/x-www-form-urlencoded"
            lobjWebRequest.ContentLength = lbytBody.Length
            Using lobjStream As Stream = lobjWebRequest.GetRequestStream()
                lobjStream.Write(lbytBody, 0, lbytBody.Length)
            End Using
        Else
            lobjWebRequest.Method = "GET"
        End If
        Return lobjWebRequest
    End Function

    ''' <summary>
    ''' The addresses in Server, with ServerCurrent moved to the front when it is one of them.
    ''' </summary>
    Private Function GetServers() As String()
        Dim lobjServers As New ArrayList
        If Not mstrServer Is Nothing Then
            For Each lstrServer As String In mstrServer.Split(","c)
                If lstrServer.Trim.Length > 0 Then lobjServers.Add(lstrServer.Trim)
            Next
        End If
        Dim lstrCurrent As String = mstrServerCurrent
        If Not lstrCurrent Is Nothing AndAlso lobjServers.IndexOf(lstrCurrent) > 0 Then
            lobjServers.Remove(lstrCurrent)
            lobjServers.Insert(0, lstrCurrent)
        End If
        Return CType(lobjServers.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' For example "http://" + "host:8080/" + "/LoginServlet" gives "http://host:8080/LoginServlet".
    ''' </summary>
    Private Function GetURL(ByVal pstrServer As String) As String
        Dim lstrProtocol As String = mstrProtocol
        Dim lstrServlet As String = mstrServlet
        If lstrProtocol Is Nothing OrElse lstrProtocol.Length = 0 Then lstrProtocol = "http://"
        If lstrServlet Is Nothing Then lstrServlet = ""
        Return lstrProtocol & pstrServer.TrimEnd("/"c) & "/" & lstrServlet.Trim.TrimStart("/"c)
    End Function

#End Region

#Region "Request and response log"

    Private Function LogRequest() As MyRequest
        Dim lobjRequest As New MyRequest(mstrServer, mstrServlet, mstrMethod, mobjNames, mobjValues)
        mobjRequest.Add(lobjRequest)
        Return lobjRequest
    End Function

    ''' <summary>
    ''' Writes every logged request, its fields and its reply to RequestResponseLog.txt in the
    ''' program's folder, replacing the file.
    ''' </summary>
    Public Shared Sub WriteToTextFile()
        Dim lobjResponse As MyResponse
        Dim lobjRequest As MyRequest
        Using lobjWriter As New StreamWriter(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, LOG_FILE_NAME), False)
            For Each lintKey As Integer In mobjRequest.GetAllKeys
                lobjRequest = mobjRequest(lintKey)
                lobjWriter.WriteLine("Request " & lobjRequest.RequestId & " at " & lobjRequest.TimeOfRequest & " : " & lobjRequest.MethodCalled & " " & lobjRequest.URL)
                For lintIndex As Integer = 0 To lobjRequest.ParameterNames.Count - 1
                    lobjWriter.WriteLine("    " & CStr(lobjRequest.ParameterNames(lintIndex)) & ":" & CStr(lobjRequest.ParameterValues(lintIndex)))
                Next
                lobjResponse = mobjResponse(lintKey)
                If Not lobjResponse Is Nothing Then
                    lobjWriter.WriteLine("Response at " & lobjResponse.TimeOfResponse & " : " & lobjResponse.ResultString)
                End If
                lobjWriter.WriteLine()
            Next
        End Using
    End Sub

#End Region

End Class
