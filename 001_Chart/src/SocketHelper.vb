' Wraps one TCP client connection. initialize connects to the configured host and port, and
' SendData writes ASCII text on the stream. startReceiving runs a background loop that polls the
' stream once per second and raises MessageArrived with each chunk it reads. The setter properties
' must be set before initialize, and sending and receiving depend on a successful initialize.
Option Strict Off
Option Explicit On
Imports System
Imports System.Timers
Imports System.Threading
Imports System.Net.Sockets
Imports VB = Microsoft.VisualBasic
Public Class SocketHelper
	Public Event MessageArrived(ByVal pstrValue As String)
       Dim tcpClient As TcpClient
       Dim tcpStream As NetworkStream
       Dim mstrServerIp As String
       Dim mstrServerPort As String
       Dim mblnStop As Boolean
       Dim mblnConnected As Boolean = False

       Dim mReceivThread As Thread

       Public WriteOnly Property setServerIp() As String
           Set(ByVal Value As String)
               mstrServerIp = Value
           End Set
       End Property

       Public WriteOnly Property setServerPort() As String
           Set(ByVal Value As String)
               mstrServerPort = Value
           End Set
       End Property

       Public WriteOnly Property setStopValue() As Boolean
           Set(ByVal Value As Boolean)
               mblnStop = Value
           End Set
       End Property

       Public Sub initialize()
           Try
               ' An empty IP or port falls back to localhost and 6060, and a non-numeric port
               ' makes CInt throw, which ends in the Catch just like a refused connection.
               tcpClient = New TcpClient()
               ' connect to the configured server
               tcpClient.Connect(If(String.IsNullOrEmpty(mstrServerIp), "localhost", mstrServerIp), If(String.IsNullOrEmpty(mstrServerPort), 6060, CInt(mstrServerPort)))
               tcpStream = tcpClient.GetStream()
               mblnConnected = True
           Catch ex As Exception
               mblnConnected = False
           End Try
       End Sub

       Public Function SendData(ByVal pstrData As String)
           Try
               ' ASCII gives one byte per character, so the string length equals the byte count,
               ' and any failure, including a call before a successful initialize, is swallowed.
               tcpStream.Write(System.Text.Encoding.ASCII.GetBytes(pstrData), 0, pstrData.Length)
               tcpStream.Flush()
           Catch ex As Exception
           End Try
       End Function

       ' start receiving
       Public Sub startReceiving()

           ' Aborting the previous thread first keeps a single receive loop per instance.
           If Not mReceivThread Is Nothing Then
               mReceivThread.Abort()
               mReceivThread = Nothing
           End If

           mReceivThread = New Thread(AddressOf receivThread)
           mReceivThread.Start()

       End Sub

       Public Sub stopBroadCastRcvThread()
           Try
               If Not mReceivThread Is Nothing Then
                   mReceivThread.Abort()
                   mReceivThread = Nothing
               End If
           Catch ex As Exception

           End Try
       End Sub

       '// broacast receving functions and vars
       Private Sub receivThread()
           Dim buff(4096) As Byte
           Dim result As String = ""
           Dim readLen As Short
           ' The flag is checked once per pass, so setting it True ends the loop after the current
           ' sleep, and it must be False again before receiving restarts.
           While Not mblnStop
               If Not tcpClient Is Nothing Then
                   If Not tcpStream Is Nothing AndAlso tcpStream.DataAvailable = True Then
                       readLen = tcpStream.Read(buff, 0, buff.Length)
                       result = System.Text.Encoding.ASCII.GetString(buff, 0, readLen)
                       ' pass the data to the MessageArrived handlers
                       If result.Length > 1 Then
                           ' A one-character chunk such as "A" is not raised, and handlers run on
                           ' this background thread rather than the caller's.
                           RaiseEvent MessageArrived(result)
                       End If
                       tcpStream.Flush()
                   End If
               End If
               System.Threading.Thread.Sleep(1000)
           End While
       End Sub

End Class
