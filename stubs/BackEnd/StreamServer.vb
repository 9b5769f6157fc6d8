' Plain stand-in for the trading server: the TCP line stream. The client sends LF-ended commands
' "NAME|user|loginkey|..." and reads LF-ended lines whose first field is the message id.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Constants

''' <summary>
''' One client connection. It belongs to the session of the first login key it sends; a
''' connection that sent CONNECT is one the client reads the stream from.
''' </summary>
Public Class StreamConnection
    Public Session As Session
    Public IsReceiver As Boolean
    Private mobjClient As TcpClient
    Private mobjWriter As StreamWriter

    Public Sub New(ByVal pobjClient As TcpClient)
        mobjClient = pobjClient
        mobjWriter = New StreamWriter(pobjClient.GetStream(), New UTF8Encoding(False))
        mobjWriter.NewLine = vbLf
    End Sub

    Public Sub Send(ByVal pstrLine As String)
        Try
            SyncLock mobjWriter
                mobjWriter.WriteLine(pstrLine)
                mobjWriter.Flush()
            End SyncLock
        Catch ex As Exception
            Close()
        End Try
    End Sub

    Public Sub Close()
        Try
            mobjClient.Close()
        Catch ex As Exception
        End Try
        SyncLock Store.Lock
            If Session IsNot Nothing Then Session.Connections.Remove(Me)
        End SyncLock
    End Sub

    Public Sub Read()
        Try
            Using lobjReader As New StreamReader(mobjClient.GetStream(), Encoding.UTF8)
                Dim lstrLine As String = lobjReader.ReadLine()
                While lstrLine IsNot Nothing
                    If lstrLine.Trim.Length > 0 Then StreamServer.Command(Me, lstrLine.Trim)
                    lstrLine = lobjReader.ReadLine()
                End While
            End Using
        Catch ex As Exception
        End Try
        Close()
    End Sub
End Class

Public Module StreamServer
    Private mobjListener As TcpListener

    Public Sub Start(ByVal pintPort As Integer)
        mobjListener = New TcpListener(IPAddress.Loopback, pintPort)
        mobjListener.Start()
        Dim lobjThread As New Thread(AddressOf Listen)
        lobjThread.IsBackground = True
        lobjThread.Start()
    End Sub

    Private Sub Listen()
        While True
            Dim lobjConnection As New StreamConnection(mobjListener.AcceptTcpClient())
            Dim lobjThread As New Thread(AddressOf lobjConnection.Read)
            lobjThread.IsBackground = True
            lobjThread.Start()
        End While
    End Sub

    ''' <summary>
    ''' CONNECT, DISCONNECT (nothing more is pushed to that connection), HEARTBEAT, OPEN/Open
    ''' (watch id, keys joined by "~"; adds to what that watch has open), Remove (watch id, keys),
    ''' CLOSE (watch id), SETCOLUMNS (61, positions joined by "~"), OPENMBP/CLOSEMBP (keys), the
    ''' index commands (MarketData.IndexCommand). The auction commands are taken and not served.
    ''' A command whose login key names no session is ignored.
    ''' </summary>
    Public Sub Command(ByVal pobjConnection As StreamConnection, ByVal pstrLine As String)
        Dim lstrFields() As String = pstrLine.Split("|"c)
        If lstrFields.Length < 3 Then Exit Sub
        Dim lobjSession As Session = Store.FindSession(lstrFields(2).Trim)
        If lobjSession Is Nothing Then Exit Sub
        Dim lstrArgument As String = If(lstrFields.Length > 3, lstrFields(3).Trim, "")
        Dim lstrKeys() As String = If(lstrFields.Length > 4, lstrFields(4), If(lstrFields(0).ToUpper.EndsWith("MBP"), lstrArgument, "")).Split("~"c).Select(Function(k) k.Trim).Where(Function(k) k.Split("^"c).Length >= 3).ToArray
        Dim lobjFirstQuotes As New List(Of String)
        SyncLock Store.Lock
            If pobjConnection.Session IsNot lobjSession Then
                If pobjConnection.Session IsNot Nothing Then pobjConnection.Session.Connections.Remove(pobjConnection)
                pobjConnection.Session = lobjSession
                lobjSession.Connections.Add(pobjConnection)
            End If
            Select Case lstrFields(0).Trim.ToUpper
                Case "CONNECT"
                    pobjConnection.IsReceiver = True
                Case "DISCONNECT"
                    pobjConnection.IsReceiver = False
                    lobjSession.Connections.Remove(pobjConnection)
                    pobjConnection.Session = Nothing
                Case "OPEN"
                    If Not lobjSession.MarketWatchKeys.ContainsKey(lstrArgument) Then lobjSession.MarketWatchKeys(lstrArgument) = New HashSet(Of String)
                    lobjSession.MarketWatchKeys(lstrArgument).UnionWith(lstrKeys)
                    lobjFirstQuotes.AddRange(lstrKeys.Select(AddressOf Market.FindScrip).Where(Function(s) s IsNot Nothing).Select(Function(s) QuoteLine(lobjSession, s)))
                Case "REMOVE"
                    If lobjSession.MarketWatchKeys.ContainsKey(lstrArgument) Then lobjSession.MarketWatchKeys(lstrArgument).ExceptWith(lstrKeys)
                Case "CLOSE"
                    lobjSession.MarketWatchKeys.Remove(lstrArgument)
                Case "SETCOLUMNS"
                    If lstrArgument = MessageIdentifiers.MESSAGE_MARKET_WATCH_TEXT AndAlso lstrFields.Length > 4 Then
                        lobjSession.QuoteColumns = lstrFields(4).Split("~"c).Select(Function(c) CInt(Servlets.ToLong(c))).Where(Function(c) c >= 0 AndAlso c <= 58).ToArray
                    End If
                Case "OPENMBP"
                    For Each lstrKey As String In lstrKeys
                        lobjSession.DepthKeys(lstrKey) = If(lobjSession.DepthKeys.ContainsKey(lstrKey), lobjSession.DepthKeys(lstrKey), 0) + 1
                        Dim lobjScrip As Scrip = Market.FindScrip(lstrKey)
                        If lobjScrip IsNot Nothing Then lobjFirstQuotes.Add(String.Join("|", Market.DepthFields(lobjScrip)))
                    Next
                Case "OPENINDEX", "OPENCONCISEINDEX", "CLOSEINDEX", "CLOSECONCISEINDEX"
                    MarketData.IndexCommand(lobjSession, lstrFields(0).Trim.ToUpper, lstrArgument)
                Case "CLOSEMBP"
                    For Each lstrKey As String In lstrKeys.Where(Function(k) lobjSession.DepthKeys.ContainsKey(k))
                        lobjSession.DepthKeys(lstrKey) -= 1
                        If lobjSession.DepthKeys(lstrKey) <= 0 Then lobjSession.DepthKeys.Remove(lstrKey)
                    Next
            End Select
        End SyncLock
        For Each lstrLine As String In lobjFirstQuotes
            PushToSession(lobjSession, lstrLine)
        Next
    End Sub

    ''' <summary>
    ''' The full quote, or after SETCOLUMNS only the positions asked for, in that order.
    ''' </summary>
    Private Function QuoteLine(ByVal pobjSession As Session, ByVal pobjScrip As Scrip) As String
        Dim lstrFields() As String = Market.QuoteFields(pobjScrip)
        If pobjSession.QuoteColumns Is Nothing OrElse pobjSession.QuoteColumns.Length = 0 Then Return String.Join("|", lstrFields)
        Return String.Join("|", pobjSession.QuoteColumns.Select(Function(c) lstrFields(c)))
    End Function

    ''' <summary>
    ''' Every session gets one quote per key its watches have open and one depth line per depth
    ''' key.
    ''' </summary>
    Public Sub PushQuotes()
        Dim lobjLines As New List(Of KeyValuePair(Of Session, String))
        SyncLock Store.Lock
            For Each lobjSession As Session In Store.Sessions.Values
                For Each lstrKey As String In lobjSession.MarketWatchKeys.Values.SelectMany(Function(k) k).Distinct
                    Dim lobjScrip As Scrip = Market.FindScrip(lstrKey)
                    If lobjScrip IsNot Nothing Then lobjLines.Add(New KeyValuePair(Of Session, String)(lobjSession, QuoteLine(lobjSession, lobjScrip)))
                Next
                For Each lstrKey As String In lobjSession.DepthKeys.Keys
                    Dim lobjScrip As Scrip = Market.FindScrip(lstrKey)
                    If lobjScrip IsNot Nothing Then lobjLines.Add(New KeyValuePair(Of Session, String)(lobjSession, String.Join("|", Market.DepthFields(lobjScrip))))
                Next
            Next
        End SyncLock
        For Each lobjLine As KeyValuePair(Of Session, String) In lobjLines
            PushToSession(lobjLine.Key, lobjLine.Value)
        Next
    End Sub

    ''' <summary>
    ''' To the connections the session reads from (those that sent CONNECT), or to all of its
    ''' connections when none did.
    ''' </summary>
    Public Sub PushToSession(ByVal pobjSession As Session, ByVal pstrLine As String)
        Dim lobjTargets As List(Of StreamConnection)
        SyncLock Store.Lock
            lobjTargets = pobjSession.Connections.Where(Function(c) c.IsReceiver).ToList
            If lobjTargets.Count = 0 Then lobjTargets = pobjSession.Connections.ToList
        End SyncLock
        For Each lobjConnection As StreamConnection In lobjTargets
            lobjConnection.Send(pstrLine)
        Next
    End Sub

    ''' <summary>
    ''' To every session of the user, and to the session that caused it (an administrator's).
    ''' </summary>
    Public Sub PushToUser(ByVal pobjUser As User, ByVal pstrLine As String, Optional ByVal pobjCause As Session = Nothing)
        Dim lobjSessions As List(Of Session)
        SyncLock Store.Lock
            lobjSessions = Store.Sessions.Values.Where(Function(s) s.User Is pobjUser OrElse s Is pobjCause).ToList
        End SyncLock
        For Each lobjSession As Session In lobjSessions
            PushToSession(lobjSession, pstrLine)
        Next
    End Sub

    Public Sub CloseSession(ByVal pobjSession As Session)
        Dim lobjConnections As List(Of StreamConnection)
        SyncLock Store.Lock
            lobjConnections = pobjSession.Connections.ToList
        End SyncLock
        For Each lobjConnection As StreamConnection In lobjConnections
            lobjConnection.Close()
        Next
    End Sub

End Module
