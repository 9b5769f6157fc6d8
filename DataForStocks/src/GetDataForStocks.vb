Option Strict Off
Option Explicit On

Imports HTTPRequestHelper

''' <summary>
''' Posts a servlet request to Server. It adds the thick-client and login-key parameters and
''' copies the proxy settings onto a new HTTPHelper for each call. Once ConnectionParameters is
''' set (InitializeGetDataForStock does it), the server, proxy, login key and thick-client values
''' are read from it at every call, so a login key received later is sent too.
''' </summary>
Public Class GetDataForStocks

    Private Const MODE_STRING As String = "MODE"
    Private Const PROXY_STRING As String = "PROXY"
    Private Const MESSAGECOUNT_STRING As String = "MESSAGECOUNT"
    Private Const MESSAGE_STRING As String = "MESSAGE"

    Private Shared mobjInstance As GetDataForStocks
    Private Shared ReadOnly mobjInstanceLock As New Object
    Private Shared mintHttpTimeOut As Integer
    Private Shared mblnUseSecureConnection As Boolean

    ''' <summary>
    ''' Raised before each request that waits for its reply, so that the program can let its
    ''' windows handle pending input meanwhile.
    ''' </summary>
    Public Shared Event ForceDoEvent()

    Private mServer As String
    Private mProxyServer As String
    Private mProxyPort As Integer
    Private mProxyUser As String
    Private mProxyPassword As String
    Private mLoginKey As String
    Private mThickClientParameterName As String
    Private mThickClientParameterValue As String
    Private mLoginKeyParameterName As String
    Private mobjSecureServletList As Hashtable
    Private mobjConnectionParameters As Utilities.UtilitiesHelper.UtilityConnParameters

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' The one instance the program shares.
    ''' </summary>
    Public Shared Function GetInstance() As GetDataForStocks
        SyncLock mobjInstanceLock
            If mobjInstance Is Nothing Then mobjInstance = New GetDataForStocks
            Return mobjInstance
        End SyncLock
    End Function

    ''' <summary>
    ''' Takes the connection parameters (Utilities.UtilitiesHelper.UtilityConnParameters: SERVER,
    ''' PROXYSERVER, PROXYPORT, PROXYUSER, PROXYPASSWORD, LoginKeyName, LoginKeyValue,
    ''' ThickClientParameter, ThickClientValue, UserId) and the secure-servlet list.
    ''' </summary>
    Public Sub InitializeGetDataForStock(ByVal pobjConnectionParameters As Utilities.UtilitiesHelper.UtilityConnParameters, ByVal pobjSecureServletList As Hashtable)
        ConnectionParameters = pobjConnectionParameters
        mobjSecureServletList = pobjSecureServletList
    End Sub

    ''' <summary>
    ''' Milliseconds every request waits for the server; 0 keeps the default.
    ''' </summary>
    Public Shared Property HttpTimeOut() As Integer
        Get
            Return mintHttpTimeOut
        End Get
        Set(ByVal Value As Integer)
            mintHttpTimeOut = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, every servlet is called over https.
    ''' </summary>
    Public Shared Property Use_SecureConnection() As Boolean
        Get
            Return mblnUseSecureConnection
        End Get
        Set(ByVal Value As Boolean)
            mblnUseSecureConnection = Value
        End Set
    End Property

    Public Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return mobjConnectionParameters
        End Get
        Set(ByVal Value As Utilities.UtilitiesHelper.UtilityConnParameters)
            mobjConnectionParameters = Value
            ReadConnectionParameters()
        End Set
    End Property

    ''' <summary>
    ''' The logged-in user's id from ConnectionParameters, or 0 without them.
    ''' </summary>
    Public ReadOnly Property UserId() As Long
        Get
            If mobjConnectionParameters Is Nothing Then Return 0
            Return CLng(mobjConnectionParameters.UserId)
        End Get
    End Property

    Public Property Server() As String
        Get

            Return mServer

        End Get
        Set(ByVal Value As String)

            mServer = Value

        End Set
    End Property

    Public Property ProxyServer() As String
        Get

            Return mProxyServer

        End Get
        Set(ByVal Value As String)

            mProxyServer = Value

        End Set
    End Property

    Public Property ProxyPort() As Integer
        Get

            Return mProxyPort

        End Get
        Set(ByVal Value As Integer)

            mProxyPort = Value

        End Set
    End Property

    Public Property ProxyUser() As String
        Get

            Return mProxyUser

        End Get
        Set(ByVal Value As String)

            mProxyUser = Value

        End Set
    End Property

    Public Property ProxyPassword() As String
        Get

            Return mProxyPassword

        End Get
        Set(ByVal Value As String)

            mProxyPassword = Value

        End Set
    End Property

    Public Property LoginKey() As String
        Get

            Return mLoginKey

        End Get
        Set(ByVal Value As String)

            mLoginKey = Value

        End Set
    End Property

    Public Property ThickClientParameterName() As String
        Get

            Return mThickClientParameterName

        End Get
        Set(ByVal Value As String)

            mThickClientParameterName = Value

        End Set
    End Property

    Public Property ThickClientParameterValue() As String
        Get

            Return mThickClientParameterValue

        End Get
        Set(ByVal Value As String)

            mThickClientParameterValue = Value

        End Set
    End Property

    Public Property LoginKeyParameterName() As String
        Get

            Return mLoginKeyParameterName

        End Get
        Set(ByVal Value As String)

            mLoginKeyParameterName = Value

        End Set
    End Property

    Public Property SecureServletList() As Hashtable
        Get

            Return mobjSecureServletList

        End Get
        Set(ByVal Value As Hashtable)

            mobjSecureServletList = Value

        End Set
    End Property

    ''' <summary>
    ''' The caller must reserve the last two array slots, because they are overwritten. With
    ''' length 4, index 3 gets ThickClientParameterName and index 2 gets LoginKeyParameterName.
    ''' Arrays shorter than 2 throw IndexOutOfRangeException; Nothing for both sends only those two.
    ''' Without a delegate, exceptions from send reach the caller. With one, the request is sent on
    ''' its own thread, "" is returned at once, and the reply (or "1|message|0") goes to the delegate,
    ''' which must take one String.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pServlet As String, ByVal pParameters As String(), ByVal pValues As String(), Optional ByVal pSecure As Boolean = False, Optional ByVal pobjDelegate As System.Delegate = Nothing) As String

        Dim objHTTPHelper As HTTPHelper

        If pParameters Is Nothing AndAlso pValues Is Nothing Then
            pParameters = New String(1) {}
            pValues = New String(1) {}
        End If

        objHTTPHelper = NewHTTPHelper(pServlet)

        pParameters(pParameters.Length - 1) = mThickClientParameterName
        pValues(pValues.Length - 1) = mThickClientParameterValue

        pParameters(pParameters.Length - 2) = mLoginKeyParameterName
        ' "= Nothing" is also true for an empty string, so a missing or empty key is sent as
        ' "".
        If mLoginKey = Nothing Then
            pValues(pValues.Length - 2) = ""
        Else
            pValues(pValues.Length - 2) = mLoginKey
        End If

        objHTTPHelper.setValues(pParameters, pValues)

        If Not pobjDelegate Is Nothing Then
            AddHandler objHTTPHelper.OnHTTPResponseCompleted, pobjDelegate
            objHTTPHelper.sendThread()
            Return ""
        End If

        RaiseEvent ForceDoEvent()
        Return objHTTPHelper.send

    End Function

    ''' <summary>
    ''' The same request from lists of names and values (values may be numbers; each is sent as its
    ''' text). The login-key and thick-client pairs are
    ''' added after the caller's, and the caller's lists are left as they are; Nothing lists send
    ''' only those two pairs.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pServlet As String, ByVal pParameters As ArrayList, ByVal pValues As ArrayList, Optional ByVal pSecure As Boolean = False, Optional ByVal pobjDelegate As System.Delegate = Nothing) As String

        Dim lobjParameters As New ArrayList
        Dim lobjValues As New ArrayList

        If Not pParameters Is Nothing Then lobjParameters.AddRange(pParameters)
        If Not pValues Is Nothing Then
            For Each lobjValue As Object In pValues
                lobjValues.Add(If(lobjValue Is Nothing, Nothing, CStr(lobjValue)))
            Next
        End If
        lobjParameters.Add(Nothing)
        lobjParameters.Add(Nothing)
        lobjValues.Add(Nothing)
        lobjValues.Add(Nothing)

        Return GetDataFromServer(pServlet, CType(lobjParameters.ToArray(GetType(String)), String()), CType(lobjValues.ToArray(GetType(String)), String()), pSecure, pobjDelegate)

    End Function

    ''' <summary>
    ''' Adds two entries to the caller's table. A table that already holds either key, including
    ''' one reused from an earlier call, throws ArgumentException before any request is sent. A value
    ''' may be a string or an array of strings.
    ''' </summary>
    Public Function GetDataFromServer(ByVal pServlet As String, ByVal pParameters As Hashtable, Optional ByVal pSecure As Boolean = False) As String

        Dim objHTTPHelper As HTTPHelper
        Dim lstrData As String

        objHTTPHelper = NewHTTPHelper(pServlet)

        pParameters.Add(mThickClientParameterName, mThickClientParameterValue)

        If mLoginKey = Nothing Then
            pParameters.Add(mLoginKeyParameterName, "")
        Else
            pParameters.Add(mLoginKeyParameterName, mLoginKey)
        End If

        objHTTPHelper.setValues(pParameters)

        ' Send failures come back as "1|message|" instead of being thrown.
        Try
            RaiseEvent ForceDoEvent()
            lstrData = objHTTPHelper.send
        Catch ex As Exception
            lstrData = "1|" & ex.Message & "|"
        End Try
        Return lstrData

    End Function

    ''' <summary>
    ''' Sends one stream command (for example "OPEN|user|key|id|keys") through the broadcast
    ''' servlet as MODE=PROXY, MESSAGECOUNT=1 and MESSAGE0.
    ''' </summary>
    Public Function SendMessageOverHTTP(ByVal pstrMessage As String, ByVal pstrServlet As String, Optional ByVal pobjDelegate As System.Delegate = Nothing, Optional ByVal pSecure As Boolean = False) As String

        Dim lstrParameters() As String = {MODE_STRING, MESSAGECOUNT_STRING, MESSAGE_STRING & "0", "", ""}
        Dim lstrValues() As String = {PROXY_STRING, "1", pstrMessage, "", ""}

        Return GetDataFromServer(pstrServlet, lstrParameters, lstrValues, pSecure, pobjDelegate)

    End Function

    ''' <summary>
    ''' A helper set up for one servlet: https when the servlet is in SecureServletList or
    ''' Use_SecureConnection is set, the shared time-out and the proxy settings.
    ''' </summary>
    Private Function NewHTTPHelper(ByVal pServlet As String) As HTTPHelper

        Dim objHTTPHelper As New HTTPHelper

        ReadConnectionParameters()
        objHTTPHelper.Method = "Post"
        If IsServletInSecureList(pServlet) OrElse mblnUseSecureConnection Then
            objHTTPHelper.Protocol = "https://"
        Else
            objHTTPHelper.Protocol = "http://"
        End If
        objHTTPHelper.Server = mServer
        objHTTPHelper.Servlet = pServlet
        objHTTPHelper.TimeOut = mintHttpTimeOut

        objHTTPHelper.ProxyServer = mProxyServer
        objHTTPHelper.ProxyPort = mProxyPort
        objHTTPHelper.ProxyUserId = mProxyUser
        objHTTPHelper.ProxyUserPassword = mProxyPassword

        Return objHTTPHelper

    End Function

    Private Sub ReadConnectionParameters()

        If mobjConnectionParameters Is Nothing Then Exit Sub
        With mobjConnectionParameters
            mServer = .SERVER
            mProxyServer = .PROXYSERVER
            mProxyPort = .PROXYPORT
            mProxyUser = .PROXYUSER
            mProxyPassword = .PROXYPASSWORD
            mLoginKey = .LoginKeyValue
            mLoginKeyParameterName = .LoginKeyName
            mThickClientParameterName = .ThickClientParameter
            mThickClientParameterValue = .ThickClientValue
        End With

    End Sub

    ''' <summary>
    ''' Slashes are removed before lookup, so "/Quote/" is matched against the key "Quote", and
    ''' list keys must be stored without slashes. A Nothing servlet fails on Trim and reports
    ''' False, so http is used.
    ''' </summary>
    Private Function IsServletInSecureList(ByVal pstrServlet As String) As Boolean

        Try

            pstrServlet = pstrServlet.Trim().Replace("/", "")
            If pstrServlet <> "" AndAlso Not mobjSecureServletList Is Nothing Then
                Return mobjSecureServletList.ContainsKey(pstrServlet)
            Else
                Return False
            End If

        Catch ex As Exception
            Console.WriteLine("Error in IsServletInSecureList : " + ex.Message)
            Return False
        End Try

    End Function

End Class
