' Drives the socket layer over real loopback sockets: a TcpListener on a free port plays the
' server for SocketHelper, a UdpClient sends to an XUDPClient, and SocketMessagesCollection is fed
' lines directly. In the TCP test the order matters: connect before accepting, send before
' reading, and call receive after each server write so an unfinished line can be joined with the
' next chunk. The last test writes the code and header files the message form reads from the
' startup folder, files one message, clicks the form's button and reads the list view it builds.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports SocketConnection

Public Class SocketConnectionTests

    <Fact>
    Public Sub StreamLinesArriveAsMessagesAndCommandsGoOutAsLines()
        ' Port 0 lets the system pick a free port, and the real number is read back from
        ' LocalEndpoint to build the address.
        Dim lobjListener As New TcpListener(IPAddress.Loopback, 0)
        lobjListener.Start()
        Try
            Dim lobjHelper As New SocketHelper()
            Dim lobjMessages As New List(Of String)
            AddHandler lobjHelper.MessageArrived, Sub(pobjSender, pobjArgs) lobjMessages.Add(pobjArgs.MessageString)
            Assert.True(lobjHelper.connect("127.0.0.1:" & CType(lobjListener.LocalEndpoint, IPEndPoint).Port, "TCP"))
            ' The client has already connected, so AcceptTcpClient returns at once; disposing both
            ' at the end closes the server side, which the final check relies on.
            Using lobjServer As TcpClient = lobjListener.AcceptTcpClient(), lobjStream As NetworkStream = lobjServer.GetStream()
                Assert.True(lobjHelper.send("HEARTBEAT|7|key"))
                Dim larrBuffer(99) As Byte
                ' A sent command gets one LF appended, so 15 characters become 16 bytes, and one
                ' Read of up to 100 bytes is expected to return all of them.
                Assert.Equal("HEARTBEAT|7|key" & vbLf, Encoding.UTF8.GetString(larrBuffer, 0, lobjStream.Read(larrBuffer, 0, 100)))

                ' Both CRLF and LF end a line; "3|C" has no ending yet, so receive reports 2
                ' messages and must keep "3|C" for later.
                Dim larrLines() As Byte = Encoding.UTF8.GetBytes("1|A|10" & vbCrLf & "2|B|20" & vbLf & "3|C")
                lobjStream.Write(larrLines, 0, larrLines.Length)
                Assert.Equal(2, lobjHelper.receive())
                ' Joined with the held "3|C", this gives "3|C|30", the single message the next
                ' receive reports.
                larrLines = Encoding.UTF8.GetBytes("|30" & vbLf)
                lobjStream.Write(larrLines, 0, larrLines.Length)
                Assert.Equal(1, lobjHelper.receive())
                Assert.Equal({"1|A|10", "2|B|20", "3|C|30"}, lobjMessages)
            End Using
            ' The server has gone: the connection ends.
            lobjHelper.receive()
            ' With the server side closed, this receive finds the connection ended and clears
            ' ConnectedToServer.
            Assert.False(lobjHelper.ConnectedToServer)
        Finally
            lobjListener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub UdpClientReceivesOnItsOwnPortAndGivesUpAfterItsTimeout()
        ' Port 0 again gets a free port, reported by getLocalPort; the last Receive waits out the
        ' 300 given here.
        Using lobjClient As New XUDPClient(0, 300), lobjSender As New UdpClient()
            Dim lobjHere As New IPEndPoint(IPAddress.Loopback, lobjClient.getLocalPort())
            Assert.NotEqual(0, lobjHere.Port)
            lobjSender.Send(Encoding.UTF8.GetBytes("1|A"), 3, lobjHere)
            Dim lobjFrom As IPEndPoint = Nothing
            Assert.Equal("1|A", Encoding.UTF8.GetString(lobjClient.Receive(lobjFrom)))
            ' Nothing more was sent, so the wait ends in a SocketException rather than blocking
            ' the test.
            Assert.Throws(Of SocketException)(Function() lobjClient.Receive(lobjFrom))
        End Using
    End Sub

    <Fact>
    Public Sub MessagesAreFiledUnderTheirCode()
        ' Lines are grouped under the number before the first bar in arrival order, spaces around
        ' it ignored, so " 9101 " joins 9101; lines with no number there are dropped.
        SocketMessagesCollection.AddMessagesToArrayList("9101|first")
        SocketMessagesCollection.AddMessagesToArrayList("9102|other")
        SocketMessagesCollection.AddMessagesToArrayList(" 9101 |second")
        SocketMessagesCollection.AddMessagesToArrayList("no code here")
        SocketMessagesCollection.AddMessagesToArrayList("|no code either")
        Dim lobjHash As Hashtable = SocketMessagesCollection.GetSocketMessages()
        Assert.Equal({"9101|first", " 9101 |second"}, CType(lobjHash(9101), ArrayList).ToArray())
        Assert.Equal({"9102|other"}, CType(lobjHash(9102), ArrayList).ToArray())
        Assert.Contains(9101, SocketMessagesCollection.GetAllKeys().Cast(Of Integer)())
        Assert.DoesNotContain(lobjHash.Values.Cast(Of ArrayList).SelectMany(Function(l) l.Cast(Of String)), Function(m) m.Contains("no code"))
    End Sub

    ' The socket messages screen (005 frmSocketMessages) after Get Messages: a code's page lists
    ' its messages, the first one too.
    <Fact>
    Public Sub GetMessagesListsTheFirstMessageOfACode()
        ' The form reads both files from the startup folder, so they are written before it opens
        ' and removed in Finally.
        Dim lstrCodes As String = Path.Combine(Application.StartupPath, "MessageCodes.txt")
        Dim lstrHeaders As String = Path.Combine(Application.StartupPath, "ColumnHeaders.txt")
        File.WriteAllText(lstrCodes, "9201,Test" & vbCrLf)
        File.WriteAllText(lstrHeaders, "9201,1,Code" & vbCrLf & "9201,2,Text" & vbCrLf)
        Try
            SocketMessagesCollection.AddMessagesToArrayList("9201|only")
            Using lobjForm As New frmSocketMessages, lobjAnswer As New MessageBoxAnswer()
                lobjForm.Show()
                CType(lobjForm.Controls.Find("btnGetKeys", True)(0), Button).PerformClick()
                Dim lobjList As ListView = CType(lobjForm.Controls.Find("lvw9201", True)(0), ListView)
                ' An item's text and first subitem, joined by a bar, rebuild the filed line,
                ' proving the code's first message is listed.
                Assert.Equal({"9201|only"}, lobjList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "|" & i.SubItems(1).Text))
            End Using
        Finally
            File.Delete(lstrCodes)
            File.Delete(lstrHeaders)
        End Try
    End Sub

End Class
