' Builds a pipe-delimited heartbeat message from the user id and login key, then stores it and a
' sleep time on a shared socket helper, which must be assigned first.
Imports System.Net.Sockets
Imports SocketConnection

Public Class HeartBeat

    Public mobjSocketHelper As SocketConnection.SocketHelper

    Public Sub LVHeartBeat(ByVal pUserId As String, ByVal pLoginKey As String, ByVal pSleepTime As Integer)
        mobjSocketHelper.message = "HeartBeat|" & pUserId & "|" & pLoginKey
        mobjSocketHelper.sleepTime = pSleepTime
    End Sub
End Class
