' Sends POST requests to a configured server through HTTPHelper and returns the response text.
' Callers set the server, proxy, login and client-marker properties first. Each GetDataFromServer
' call then builds a fresh HTTPHelper and picks http or https by looking the servlet up in the
' secure-servlet table. It adds the client-marker and login-key parameters to the caller's data
' and sends it. The array overload lets send errors propagate, while the Hashtable overload turns
' them into a "1|message|" string.
Option Strict Off
Option Explicit On 

Imports DownloaderApp.HttpRequestHelper
Imports System.Collections

Namespace GetDataForStocks
	
	Public Class GetDataForStocks
		
		Private mServer As String
		Private mProxyServer As String
		Private mProxyPort As Integer
		Private mProxyUser As String
		Private mProxyPassword As String
		Private mLoginKey As String
		Private mThickClientParameterName As String
		Private mThickClientParameterValue As String
		Private mLoginKeyParameterName As String
		''' <summary>
		''' Keys are servlet names with slashes removed and are matched exactly by
		''' IsServletInSecureList; values are never read. Left as Nothing, every request uses http.
		''' </summary>
		Private mobjSecureServletList As Hashtable
		
		Public Sub New()
			
			MyBase.New()
			
		End Sub
		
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
		''' The last two slots of both arrays are overwritten in place: the final slot gets the
		''' client-marker pair and the one before it gets the login-key pair. Callers must therefore
		''' leave two spare entries at the end, because arrays with fewer than two elements throw
		''' IndexOutOfRangeException.
		''' </summary>
		Public Function GetDataFromServer(ByVal pServlet As String, ByVal pParameters As String(), ByVal pValues As String(), ByVal pSecure As Boolean) As String
			
			Dim objHTTPHelper As HTTPHelper
			
			objHTTPHelper = New HTTPHelper
			objHTTPHelper.Method = "Post"
			
			' The secure argument passed in is replaced by the table lookup, so the protocol
			' depends only on the servlet name.
			pSecure = IsServletInSecureList(pServlet)
			If pSecure = True Then
				objHTTPHelper.Protocol = "https://"
			Else
				objHTTPHelper.Protocol = "http://"
			End If
			objHTTPHelper.Server = mServer
			objHTTPHelper.Servlet = pServlet
			
			pParameters(pParameters.Length - 1) = mThickClientParameterName
			pValues(pValues.Length - 1) = mThickClientParameterValue
			
			pParameters(pParameters.Length - 2) = mLoginKeyParameterName
			' A login key of Nothing is sent as an empty value, so the login parameter is present
			' in both branches.
			If mLoginKey = Nothing Then
				pValues(pValues.Length - 2) = ""
			Else
				pValues(pValues.Length - 2) = mLoginKey
			End If
			
			objHTTPHelper.setValues(pParameters, pValues)
			
			objHTTPHelper.ProxyServer = mProxyServer
			objHTTPHelper.ProxyPort = mProxyPort
			objHTTPHelper.ProxyUserId = mProxyUser
			objHTTPHelper.ProxyUserPassword = mProxyPassword
			
			Return objHTTPHelper.send
			
		End Function
		
		''' <summary>
		''' Adds two entries to the caller's Hashtable in place. If either parameter name is already
		''' a key or is Nothing, Add throws before anything is sent, and that exception is not
		''' caught.
		''' </summary>
		Public Function GetDataFromServer(ByVal pServlet As String, ByVal pParameters As Hashtable, ByVal pSecure As Boolean) As String
			
			Dim objHTTPHelper As HTTPHelper
			Dim lstrData As String
			
			objHTTPHelper = New HTTPHelper
			objHTTPHelper.Method = "Post"
			
			pSecure = IsServletInSecureList(pServlet)
			If pSecure = True Then
				objHTTPHelper.Protocol = "https://"
			Else
				objHTTPHelper.Protocol = "http://"
			End If
			
			objHTTPHelper.Server = mServer
			objHTTPHelper.Servlet = pServlet
			
			pParameters.Add(mThickClientParameterName, mThickClientParameterValue)
			
			If mLoginKey = Nothing Then
				pParameters.Add(mLoginKeyParameterName, "")
			Else
				pParameters.Add(mLoginKeyParameterName, mLoginKey)
			End If
			
			objHTTPHelper.setValues(pParameters)
			
			objHTTPHelper.ProxyServer = mProxyServer
			objHTTPHelper.ProxyPort = mProxyPort
			objHTTPHelper.ProxyUserId = mProxyUser
			objHTTPHelper.ProxyUserPassword = mProxyPassword
			
			' Only failures from send are caught. For example, the message "Unable to connect" is
			' returned as "1|Unable to connect|".
			Try
				lstrData = objHTTPHelper.send
			Catch ex As Exception
				lstrData = "1|" & ex.Message & "|"
			End Try
			Return lstrData
			
		End Function
		
		''' <summary>
		''' Trims the name, deletes every slash, then checks for it as a key, so " /MarketData/ " is
		''' looked up as "MarketData", case-sensitively. An empty name or a missing table gives
		''' False. A Nothing name makes Trim throw, which is caught and also gives False, so
		''' failures fall back to http.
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
				' Console output goes wherever StartDebuging redirected it, which may be the debug
				' log file.
				Console.WriteLine("Error in IsServletInSecureList : " + ex.Message)
				Return False
			End Try
			
		End Function
		
	End Class
	
End Namespace
