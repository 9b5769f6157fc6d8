' Plain stand-in for the trading server: the HTTP side. Each request is a servlet name (the URL
' path) with form-encoded fields; the reply is the servlet's text.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

''' <summary>
''' One servlet call: its name, the fields sent (body and query) and the session its LoginKey names.
''' </summary>
Public Class ServletRequest
    Public Name As String
    Public Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Session As Session
    Public Body As String
    Public SoapAction As String
    ''' <summary>"http://host:port" as the client addressed this server.</summary>
    Public BaseUrl As String
    Public ContentType As String = "text/plain; charset=utf-8"
    ''' <summary>Set by a handler that answers with a file's bytes instead of text.</summary>
    Public FileToSend As String
    ''' <summary>404 for an address no servlet serves (a file the client downloads that is not here).</summary>
    Public StatusCode As Integer = 200

    ''' <summary>
    ''' The field's value, or "" when it was not sent.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pstrName As String) As String
        Get
            If pstrName Is Nothing OrElse Not Fields.ContainsKey(pstrName) Then Return ""
            Return Fields(pstrName)
        End Get
    End Property

    Public ReadOnly Property User() As User
        Get
            Return Session.User
        End Get
    End Property
End Class

Public Module HttpServer
    ''' <summary>The field name every request carries its login key under (018 UtilityConnParameters.LoginKeyName).</summary>
    Public Const LOGIN_KEY_NAME As String = "LoginKey"
    Private mobjListener As HttpListener

    Public Sub Start(ByVal pintPort As Integer)
        mobjListener = New HttpListener
        mobjListener.Prefixes.Add("http://127.0.0.1:" & pintPort & "/")
        mobjListener.Start()
        Dim lobjThread As New Thread(AddressOf Listen)
        lobjThread.IsBackground = True
        lobjThread.Start()
    End Sub

    Private Sub Listen()
        While True
            Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
            ThreadPool.QueueUserWorkItem(AddressOf Answer, lobjContext)
        End While
    End Sub

    Private Sub Answer(ByVal pobjState As Object)
        Dim lobjContext As HttpListenerContext = CType(pobjState, HttpListenerContext)
        Dim lobjRequest As New ServletRequest
        Dim lstrReply As String
        Try
            Using lobjReader As New StreamReader(lobjContext.Request.InputStream, Encoding.UTF8)
                lobjRequest.Body = lobjReader.ReadToEnd()
            End Using
            lobjRequest.SoapAction = lobjContext.Request.Headers("SOAPAction")
            lobjRequest.BaseUrl = lobjContext.Request.Url.GetLeftPart(UriPartial.Authority)
            If lobjContext.Request.ContentType Is Nothing OrElse lobjContext.Request.ContentType.IndexOf("xml", StringComparison.OrdinalIgnoreCase) < 0 Then
                ReadFields(lobjRequest.Body, lobjRequest.Fields)
            End If
            ReadFields(lobjContext.Request.Url.Query.TrimStart("?"c), lobjRequest.Fields)
            lobjRequest.Name = ServletName(lobjContext.Request.Url.AbsolutePath)
            lstrReply = Servlets.Call(lobjRequest)
        Catch ex As Exception
            lstrReply = Servlets.Failure(ex.Message)
        End Try
        Try
            Dim lbytReply() As Byte
            If lobjRequest.FileToSend IsNot Nothing Then
                lbytReply = File.ReadAllBytes(lobjRequest.FileToSend)
                lobjContext.Response.ContentType = "application/octet-stream"
            Else
                lbytReply = Encoding.UTF8.GetBytes(lstrReply)
                lobjContext.Response.ContentType = lobjRequest.ContentType
            End If
            ' Each reply closes its connection: the listener drops idle ones, and a client POST
            ' sent on a dropped one fails with "connection reset".
            lobjContext.Response.KeepAlive = False
            lobjContext.Response.StatusCode = lobjRequest.StatusCode
            lobjContext.Response.ContentLength64 = lbytReply.Length
            lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
            lobjContext.Response.Close()
        Catch ex As Exception
            Console.WriteLine("Reply to " & lobjRequest.Name & " failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' "/LoginServlet" and "/stocks/LoginServlet" (the interactive address) both give "LoginServlet".
    ''' </summary>
    Private Function ServletName(ByVal pstrPath As String) As String
        Dim lstrName As String = Uri.UnescapeDataString(pstrPath).Trim("/"c)
        If lstrName.StartsWith("stocks/", StringComparison.OrdinalIgnoreCase) Then lstrName = lstrName.Substring(7)
        Return lstrName
    End Function

    ''' <summary>
    ''' "a=1&amp;b=x%7Cy" into the fields; a name sent twice keeps its first value.
    ''' </summary>
    Private Sub ReadFields(ByVal pstrText As String, ByVal pobjFields As Dictionary(Of String, String))
        If String.IsNullOrEmpty(pstrText) Then Exit Sub
        For Each lstrPair As String In pstrText.Split("&"c)
            If lstrPair.Length = 0 Then Continue For
            Dim lintEquals As Integer = lstrPair.IndexOf("="c)
            Dim lstrName As String = WebUtility.UrlDecode(If(lintEquals < 0, lstrPair, lstrPair.Substring(0, lintEquals)))
            Dim lstrValue As String = If(lintEquals < 0, "", WebUtility.UrlDecode(lstrPair.Substring(lintEquals + 1)))
            If Not pobjFields.ContainsKey(lstrName) Then pobjFields.Add(lstrName, lstrValue)
        Next
    End Sub

End Module
