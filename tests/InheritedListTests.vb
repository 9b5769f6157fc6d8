' Tests the list control and the local screen that feeds it. The first tests hand the control a
' reply string directly. The OrderScreen helper instead builds per-user SQLite files from the
' order-entry scripts and lets a LocalDb.Screen turn them into a reply for a fresh list, so column
' choice, summaries and failing queries are checked end to end. The colour tests read and write
' rules in the same user database. The last test points the shared connection parameters at a
' local HTTP listener to capture what a column-settings save sends, and each helper removes its
' files or listener on Dispose.
Imports System.Collections.Specialized
Imports System.Net
Imports System.Threading
Imports Finisar.SQLite

' The list control of the list screens (021): it shows a list reply, sorts on a column click,
' builds its reply from the local Screens.db and the user's column choice, and saves the column
' settings to the server.
Public Class InheritedListTests

    ''' <summary>
    ''' Lets a test raise a column click from code, since OnColumnClick is protected on the list.
    ''' </summary>
    Private Class ClickableList
        Inherits InheritedList.InheritedList
        Public Sub ClickColumn(pintColumn As Integer)
            OnColumnClick(New ColumnClickEventArgs(pintColumn))
        End Sub
    End Class

    ''' <summary>
    ''' Reads one column's text from every item in the list's current order, so a sort can be
    ''' checked as a sequence.
    ''' </summary>
    Private Shared Function Texts(pobjList As ListView, pintColumn As Integer) As String()
        Return pobjList.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(pintColumn).Text).ToArray()
    End Function

    <Fact>
    Public Sub ShowsTheColumnsAndRowsOfAListReply()
        Using lobjList As New InheritedList.InheritedList
            ' Record 0: result, message, rows, columns, totals row; then names, types, widths, positions.
            lobjList.SetMessage("0||3|3|2~Symbol|Qty|Id~SLA0|SRN0|HLN0~80|60|40~1|2|3~ACME|15|7~BETA|200|8~Total|9|")

            Assert.Equal({"Symbol", "Qty", "Id"}, lobjList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            ' The third column was sent a width of 40 but is expected at 0, and the second column
            ' right-aligned, so the assertions tie those outcomes to the type codes, not to the
            ' widths record.
            Assert.Equal({80, 60, 0}, lobjList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Width))
            Assert.Equal(HorizontalAlignment.Right, lobjList.Columns(1).TextAlign)
            Assert.Equal({"ACME", "BETA", "Total"}, Texts(lobjList, 0))
            ' The totals record ends with an empty field, so its third cell is blank rather than
            ' missing.
            Assert.Equal({"7", "8", ""}, Texts(lobjList, 2))
            Assert.Equal(2, lobjList.RowIndexOfTotals)
            ' Only one cell of the totals row is checked for bold.
            Assert.True(lobjList.Items(2).SubItems(1).Font.Bold)
        End Using
    End Sub

    <Fact>
    Public Sub ClickingANumberColumnSortsItByValue()
        ' Unlike the first test, the list sits on a shown form, and the sort is driven through
        ' ClickColumn.
        Using lobjForm As New Form, lobjList As New ClickableList
            lobjForm.Controls.Add(lobjList)
            lobjForm.Show()
            lobjList.SetMessage("0||3|2~Symbol|Qty~SLA0|SRN0~80|60~1|2~ACME|15~BETA|200~CORE|9")
            lobjList.ClickColumn(1)
            ' The first click sorts descending by value, not by text: as strings the descending
            ' order would be 9, 200, 15.
            Assert.Equal({"200", "15", "9"}, Texts(lobjList, 1))
            ' A second click on the same column reverses the order.
            lobjList.ClickColumn(1)
            Assert.Equal({"9", "15", "200"}, Texts(lobjList, 1))
        End Using
    End Sub

    Private Shared Function Repository() As String
        ' The parent of the runner's base directory, where the 005_OrderEntry data scripts are
        ' looked up.
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ".."))
    End Function

    Private Shared Function OpenDatabase(pstrFile As String, pstrSql As String) As SQLiteConnection
        ' New=True lets Finisar create the file when it is absent; the connection comes back open
        ' and belongs to the caller, who must dispose it.
        Dim lobjConnection As New SQLiteConnection("Data Source=" & pstrFile & ";New=True;Compress=True;Synchronous=False")
        lobjConnection.Open()
        Using lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            ' The whole script, several statements at once, goes through one ExecuteNonQuery.
            lobjCommand.CommandText = pstrSql
            lobjCommand.ExecuteNonQuery()
        End Using
        Return lobjConnection
    End Function

    ' The program's Screens.db and UserScreenFields.db (the user's copy, in the user's folder under
    ' the start-up folder) with an order screen. SFType digits from the right: default, removable,
    ' hidden, alignment (1 right), exchange, fixed position.
    Private Class OrderScreen
        Implements IDisposable
        Public Const SCREEN_ID As Integer = 7
        ''' <summary>
        ''' A random id between 900000000 and 900999999 names the user folder, so each instance
        ''' usually gets a folder of its own.
        ''' </summary>
        Public ReadOnly UserId As Long = 900000000L + New Random().Next(1000000)
        Public ReadOnly Screens, UserScreenFields, Data As SQLiteConnection
        Public ReadOnly Screen As InheritedList.LocalDb.Screen
        ''' <summary>
        ''' Field initializers run in declaration order, so UserId is already set when this path is
        ''' built; declared above UserId it would name the folder 0.
        ''' </summary>
        Private ReadOnly mstrFolder As String = Path.Combine(Application.StartupPath, CStr(UserId))

        Public Sub New()
            Directory.CreateDirectory(mstrFolder)
            Dim lstrData As String = Path.Combine(Repository(), "005_OrderEntry", "data")
            ' By the SFType digits, Symbol (11) and Qty (1011) are default and removable, Qty also
            ' right-aligned; Id (100101) is default, hidden, not removable and fixed in position;
            ' Price (1010) is removable but not default, so it starts off the screen.
            Screens = OpenDatabase(Path.Combine(mstrFolder, "Screens.db"), File.ReadAllText(Path.Combine(lstrData, "Screens.sql")) &
                "INSERT INTO Screens VALUES (7, 'Orders', '', 1);" &
                "INSERT INTO ScreenFields VALUES (1, 7, 'ORSymbol', 'Symbol', 1, 11, 80, 0, 1, '', '', '', 1);" &
                "INSERT INTO ScreenFields VALUES (2, 7, 'ORQty', 'Qty', 3, 1011, 60, 2, 2, '', '', '', 1);" &
                "INSERT INTO ScreenFields VALUES (3, 7, 'ORId', 'Id', 2, 100101, 40, 0, 3, '', '', '', 1);" &
                "INSERT INTO ScreenFields VALUES (4, 7, 'ORPrice', 'Price', 3, 1010, 70, 2, 4, '', '', '', 1);")
            ' The user database starts from its script alone; the assertions expect this random
            ' user's column rows to appear only after the first Show.
            UserScreenFields = OpenDatabase(Path.Combine(mstrFolder, "UserScreenFields.db"), File.ReadAllText(Path.Combine(lstrData, "UserScreenFields.sql")))
            ' Quantities and prices are stored as whole numbers and expected on screen with two
            ' decimals: 12345 as 123.45, 250 as 2.50, 10050 as 100.50.
            Data = OpenDatabase(Path.Combine(mstrFolder, "Transaction.db"),
                "CREATE TABLE Orders (ORSymbol VARCHAR(20), ORQty INTEGER, ORId INTEGER, ORPrice INTEGER);" &
                "INSERT INTO Orders VALUES ('ACME', 12345, 7, 10050); INSERT INTO Orders VALUES ('BETA', 250, 8, 9900);")
            Screen = New InheritedList.LocalDb.Screen(UserId, SCREEN_ID, Screens, UserScreenFields)
            ' The screen asks for its data connection through this event with a ByRef argument;
            ' the handler answers Transaction.db for whatever screen id it is asked about.
            AddHandler Screen.GetDatabaseConnection, Sub(ByRef pobjConnection As SQLiteConnection, pintScreenId As Integer) pobjConnection = Data
        End Sub

        ' What a list screen shows of it.
        Public Function Show() As InheritedList.InheritedList
            ' Header data is processed before FullData is read; each call makes a new list that
            ' the caller disposes.
            Screen.ProcessHeaderData()
            Dim lobjList As New InheritedList.InheritedList
            lobjList.SetMessage(CStr(Screen.FullData))
            Return lobjList
        End Function

        ' The field ids of the user's own columns, in their order.
        Public Function UserColumnIds() As List(Of Long)
            Dim lobjIds As New List(Of Long)
            Using lobjCommand As SQLiteCommand = UserScreenFields.CreateCommand()
                ' UserId is a Long, so it is concatenated without quotes; ordering by USFPosition
                ' gives the columns in display order.
                lobjCommand.CommandText = "SELECT USFSFID FROM UserScreenFields WHERE USFUSID = " & UserId & " ORDER BY USFPosition"
                Dim lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader()
                While lobjReader.Read()
                    lobjIds.Add(CLng(lobjReader(0)))
                End While
                ' The reader is closed before its command is disposed.
                lobjReader.Close()
            End Using
            Return lobjIds
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The connections are disposed first so no database file in the folder is still open
            ' when the folder is deleted recursively.
            Screens.Dispose()
            UserScreenFields.Dispose()
            Data.Dispose()
            Directory.Delete(mstrFolder, True)
        End Sub
    End Class

    ' Screen.vb finds a user's column by USFSFID in a table keyed by SFID, so both are read back as
    ' Integer: Screens.sql declares SFID int and UserScreenFields.sql USFSFID int.
    <Fact>
    Public Sub BuildsTheListOfALocalScreenFromItsDefaultColumns()
        ' In a Using with two resources the later one is disposed first, so the list goes before
        ' the screen deletes its folder.
        Using lobjScreen As New OrderScreen, lobjList As InheritedList.InheritedList = lobjScreen.Show()
            ' Price is left out because its SFType has no default digit; Id is kept but hidden,
            ' hence width 0.
            Assert.Equal({"Symbol", "Qty", "Id"}, lobjList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
            Assert.Equal({80, 60, 0}, lobjList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Width))
            Assert.Equal(HorizontalAlignment.Right, lobjList.Columns(1).TextAlign)
            Assert.Equal({"ACME", "123.45", "7"}, lobjList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
            Assert.Equal({"BETA", "2.50", "8"}, lobjList.Items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
            ' Two data rows put the totals row at index 2.
            Assert.Equal(2, lobjList.RowIndexOfTotals)
            ' The default columns became the user's own.
            Assert.Equal({1L, 2L, 3L}, lobjScreen.UserColumnIds())
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheColumnsTheUserChose()
        Using lobjScreen As New OrderScreen
            ' Only the side effect is wanted: the first Show writes the default columns as the
            ' user's own.
            lobjScreen.Show().Dispose()
            ' Record per column: the user's row (or blanks), then name, removable, shown.
            Dim lobjChoice As New RecordSplitter.RecordHelper(lobjScreen.Screen.GetPreEditUserScreenFields())
            ' The count is 4, every field of the screen, including Price, which the user does not
            ' have.
            Assert.Equal("4", lobjChoice.getField(0, 2))
            ' Skip(15) drops the user's row, leaving name, removable and shown: Id cannot be
            ' removed, and Price is offered but not shown.
            Assert.Equal({"Symbol|Y|Y", "Qty|Y|Y", "Id|N|Y", "Price|Y|N"},
                         Enumerable.Range(1, 4).Select(Function(r) String.Join("|", lobjChoice.getRecord(r).Skip(15))))

            ' Qty goes, Price comes in second place.
            Dim lstrPrice() As String = lobjChoice.getRecord(4)
            ' Index 5 of a record is the position; Price's record had blanks for the user's row
            ' and only gets a position here.
            lstrPrice(5) = "2"
            Dim lstrId() As String = lobjChoice.getRecord(3)
            lstrId(5) = "3"
            ' The new choice holds three records, Symbol, Price and Id; Qty is left out, and the
            ' next Show follows these positions.
            lobjScreen.Screen.SetPreEditUserScreenFields("0||3~" & String.Join("|", lobjChoice.getRecord(1)) & "~" & String.Join("|", lstrPrice) & "~" & String.Join("|", lstrId))

            Using lobjList As InheritedList.InheritedList = lobjScreen.Show()
                Assert.Equal({"Symbol", "Price", "Id"}, lobjList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
                ' Price shows its stored 10050 as 100.50.
                Assert.Equal({"ACME", "100.50", "7"}, lobjList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub AColumnSaveThatFailsKeepsTheUsersColumns()
        Using lobjScreen As New OrderScreen
            ' Show makes columns 1, 2 and 3 the user's before the failing save.
            lobjScreen.Show().Dispose()
            Dim lobjChoice As New RecordSplitter.RecordHelper(lobjScreen.Screen.GetPreEditUserScreenFields())
            ' The second column's position is not a number, so its insert fails.
            Dim lstrPrice() As String = lobjChoice.getRecord(4)
            lstrPrice(5) = "second"
            ' Symbol's record comes first and is valid; only Price's insert fails.
            Assert.ThrowsAny(Of Exception)(Sub() lobjScreen.Screen.SetPreEditUserScreenFields("0||2~" & String.Join("|", lobjChoice.getRecord(1)) & "~" & String.Join("|", lstrPrice)))

            ' Still 1, 2 and 3: Qty and Id were not dropped, although the failed choice left them
            ' out.
            Assert.Equal({1L, 2L, 3L}, lobjScreen.UserColumnIds())
        End Using
    End Sub

    ''' <summary>
    ''' Runs one SQL script on the given connection, for the tests that alter a database in place.
    ''' </summary>
    Private Shared Sub Execute(pobjConnection As SQLiteConnection, pstrSql As String)
        Using lobjCommand As SQLiteCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = pstrSql
            lobjCommand.ExecuteNonQuery()
        End Using
    End Sub

    ' A summary screen: Qty (first) and Price shown, both averaged in the totals row.
    <Fact>
    Public Sub TheTotalsRowAveragesEachAverageColumn()
        Using lobjScreen As New OrderScreen
            ' The scripts lack the summary and aggregate columns, so they are added here; Qty
            ' moves to position 0 and Price's SFType becomes 1011, which makes it default and
            ' right-aligned.
            Execute(lobjScreen.Screens, "ALTER TABLE Screens ADD SCRSUMMARYTYPE INTEGER; UPDATE Screens SET SCRSUMMARYTYPE = 1;" &
                "ALTER TABLE ScreenFields ADD SFAggregateFunction VARCHAR(10); UPDATE ScreenFields SET SFAggregateFunction = 'AVG' WHERE SFID IN (2, 4);" &
                "UPDATE ScreenFields SET SFPosition = 0 WHERE SFID = 2; UPDATE ScreenFields SET SFType = 1011 WHERE SFID = 4;")
            Using lobjList As InheritedList.InheritedList = lobjScreen.Show()
                Assert.Equal({"Qty", "Symbol", "Id", "Price"}, lobjList.Columns.Cast(Of ColumnHeader)().Select(Function(c) c.Text))
                ' Row 2 is the totals row: Qty averages (123.45 + 2.50) / 2 = 62.975, keeping the
                ' third decimal, and Price (100.50 + 99.00) / 2 = 99.75.
                Assert.Equal({"62.975", "99.75"}, {Texts(lobjList, 0)(2), Texts(lobjList, 3)(2)})
            End Using
        End Using
    End Sub

    ' A column the user had, since taken off the screen, is left out of the column choice.
    <Fact>
    Public Sub TheColumnChoiceLeavesOutAColumnTakenOffTheScreen()
        Using lobjScreen As New OrderScreen
            ' Show makes Qty a user column before it is taken off the screen.
            lobjScreen.Show().Dispose()
            ' SFROWSTATE 0 takes the field off the screen.
            Execute(lobjScreen.Screens, "UPDATE ScreenFields SET SFROWSTATE = 0 WHERE SFID = 2")
            Dim lobjChoice As New RecordSplitter.RecordHelper(lobjScreen.Screen.GetPreEditUserScreenFields())
            ' The count drops from 4 to 3.
            Assert.Equal("3", lobjChoice.getField(0, 2))
            Assert.Equal({"Symbol|Y|Y", "Id|N|Y", "Price|Y|N"},
                         Enumerable.Range(1, 3).Select(Function(r) String.Join("|", lobjChoice.getRecord(r).Skip(15))))
        End Using
    End Sub

    ' The screen's table gone (a query error): the list is empty, not the last rows' count.
    <Fact>
    Public Sub AScreenWhoseQueryFailsShowsNoRows()
        Using lobjScreen As New OrderScreen
            ' The first Show runs the query with the table present, so the screen has already held
            ' two rows.
            lobjScreen.Show().Dispose()
            ' With the table gone, the next query inside Screen fails.
            Execute(lobjScreen.Data, "DROP TABLE Orders")
            Using lobjList As InheritedList.InheritedList = lobjScreen.Show()
                Assert.Equal(0, lobjList.Items.Count)
            End Using
        End Using
    End Sub

    ' A row colour rule saved with a bold italic font comes back bold italic from the user's
    ' UserScreenFields.db.
    <Fact>
    Public Sub ARowColourRuleKeepsItsBoldItalicFont()
        Using lobjScreen As New OrderScreen
            ' First throws unless the user database script seeds at least one rule.
            Dim lobjRule As MyColorConfiguration.ColorInfo = MyColorConfiguration.ColorInfo.GetColorInfo(lobjScreen.UserScreenFields).Cast(Of MyColorConfiguration.ColorInfo)().First()
            ' Both style flags are set together, so the round trip must keep each of them.
            lobjRule.Font = New Font(lobjRule.Font, FontStyle.Bold Or FontStyle.Italic)
            ' EditInfo returns True when the rule was saved.
            Assert.True(MyColorConfiguration.ColorInfo.EditInfo(lobjScreen.UserScreenFields, lobjRule))

            lobjRule = MyColorConfiguration.ColorInfo.GetColorInfo(lobjScreen.UserScreenFields).Cast(Of MyColorConfiguration.ColorInfo)().First()
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, lobjRule.Font.Style)
        End Using
    End Sub

    ' A colour controller made after another user's (a log out, then a log in as someone else)
    ' saves into its own user's UserScreenFields.db.
    <Fact>
    Public Sub AColourControllerForASecondUserSavesIntoThatUsersRules()
        Using lobjScreen As New OrderScreen
            ' The first user's folder lies outside OrderScreen, so the test deletes it itself in
            ' Finally.
            Dim lstrFirstUser As String = Path.Combine(Application.StartupPath, CStr(lobjScreen.UserId + 1))
            Try
                ' Made first, so the second controller must not carry over this one's user or
                ' database.
                Dim lobjFirst As New MyColorConfiguration.ColorController(lobjScreen.UserId + 1, "", False)
                Dim lobjController As New MyColorConfiguration.ColorController(lobjScreen.UserId, "", False)
                Dim lobjRule As MyColorConfiguration.ColorInfo = lobjController.ColorInfoCollection.Cast(Of MyColorConfiguration.ColorInfo)().First()
                lobjRule.BackColor = Color.Yellow
                Assert.True(lobjController.EditInfo(lobjRule))
                ' Colours are compared by ToArgb because Color equality also compares names, and a
                ' colour read back is not the named Yellow.
                Assert.Equal(Color.Yellow.ToArgb(), MyColorConfiguration.ColorInfo.GetColorInfo(lobjScreen.UserScreenFields).Cast(Of MyColorConfiguration.ColorInfo)().First().BackColor.ToArgb())
            Finally
                Directory.Delete(lstrFirstUser, True)
            End Try
        End Using
    End Sub

    ' Answers the two column-settings servlets and keeps what the save sends.
    Private Class ScreenFieldsServer
        Implements IDisposable
        Private ReadOnly mobjListener As New HttpListener()
        Public ReadOnly Address As String
        Public ReadOnly Requests As New List(Of KeyValuePair(Of String, NameValueCollection))
        Public PreEditReply As String

        Public Sub New()
            ' Binding a TcpListener to port 0 lets the system pick a free loopback port, which is
            ' released and then handed to the HttpListener.
            Dim lobjProbe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            lobjProbe.Start()
            Address = "127.0.0.1:" & CType(lobjProbe.LocalEndpoint, IPEndPoint).Port
            lobjProbe.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            ' The background thread serves requests one at a time and does not keep the test
            ' process alive.
            Dim lobjThread As New Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            Try
                ' GetContext blocks; closing the listener in Dispose makes it throw, and the two
                ' empty catches end the thread without an error.
                While mobjListener.IsListening
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    Dim lobjFields As New NameValueCollection
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        ' The body is read as form fields: pairs split on & and =, each part
                        ' URL-decoded, and a repeated name keeps its last value.
                        For Each lstrPair As String In lobjReader.ReadToEnd().Split("&"c)
                            Dim larrPair() As String = lstrPair.Split("="c)
                            lobjFields(WebUtility.UrlDecode(larrPair(0))) = WebUtility.UrlDecode(larrPair(1))
                        Next
                    End Using
                    ' The servlet name is the request path without its leading slash, the form the
                    ' test compares against.
                    Dim lstrServlet As String = lobjContext.Request.Url.AbsolutePath.TrimStart("/"c)
                    ' Requests is filled on the server thread; the test reads it only after the
                    ' calls that made the requests have returned.
                    Requests.Add(New KeyValuePair(Of String, NameValueCollection)(lstrServlet, lobjFields))
                    ' Only the pre-edit servlet gets PreEditReply; every other path gets the saved
                    ' message.
                    Dim lstrReply As String = If(lstrServlet = Constants.ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD.TrimStart("/"c), PreEditReply, "0|Column Settings Saved")
                    Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes(lstrReply)
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                    lobjContext.Response.Close()
                End While
            Catch ex As HttpListenerException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Close()
        End Sub
    End Class

    <Fact>
    Public Sub SaveSettingsSendsTheColumnWidthsOfTheListToTheServer()
        ' UtilityConnParameters is a shared instance, so its server and user id are saved here and
        ' put back in Finally for other tests.
        Dim lobjParameters As Utilities.UtilitiesHelper.UtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
        Dim lstrServer As String = lobjParameters.SERVER
        Dim llngUserId As Long = lobjParameters.UserId
        Dim lstrScreenIds As String = Path.Combine(Application.StartupPath, "ScreenId.txt")
        ' ScreenId.txt is written only when absent, and deleted only if this test wrote it.
        Dim lblnOwnScreenIds As Boolean = Not File.Exists(lstrScreenIds)
        If lblnOwnScreenIds Then File.WriteAllText(lstrScreenIds, "7,Order Book" & vbCrLf)
        Try
            Using lobjServer As New ScreenFieldsServer, lobjList As New InheritedList.InheritedList
                ' The user's two columns: USFID..USFROWSTATE, then name, removable, shown.
                lobjServer.PreEditReply = "0||2~31|42|1|7|1|0|42||||||80||1|Symbol|N|Y~32|42|1|7|2|1|42||||||60||1|Qty|Y|Y"
                ' The save reaches the local listener through the shared parameters.
                lobjParameters.SERVER = lobjServer.Address
                lobjParameters.UserId = 42
                ' The data layer is initialised with the changed parameters before the form uses
                ' it.
                DataForStocks.GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
                lobjList.SetMessage("0||1|2~Symbol|Qty~SLA0|SRN0~80|60~1|2~ACME|15")
                ' The second column is widened after the reply is shown, so the saved width must
                ' be the list's 95, not the reply's 60.
                lobjList.Columns(1).Width = 95

                ' As the list's Save Settings menu does it.
                Using lobjForm As New InheritedList.frmScreenFields With {.ScreenId = 7, .DataForStocks = DataForStocks.GetDataForStocks.GetInstance()}
                    ' PersistInformation first fetches the user's columns from the pre-edit
                    ' servlet, then posts the edit; it returns the reply text after its result
                    ' code.
                    Assert.Equal("Column Settings Saved", lobjForm.PersistInformation(lobjList.Columns))
                End Using

                Assert.Equal({"PreEditUserScreenField", "EditUserScreenFields"}, lobjServer.Requests.Select(Function(r) r.Key))
                ' The screen id goes out as USFSCRID.
                Assert.Equal("7", lobjServer.Requests(0).Value("USFSCRID"))
                ' Saved field names end with the row index: USFFIELD30 is USFFIELD3 of row 0 and
                ' holds Symbol's width 80, USFFIELD31 holds Qty's 95, and USFID0 and USFID1 are
                ' the reply's 31 and 32.
                Dim lobjSaved As NameValueCollection = lobjServer.Requests(1).Value
                ' The widths are those of the list; its column order is read through LVM_GETCOLUMN, which
                ' Mono leaves unanswered, so it is not checked here.
                Assert.Equal({"2", "31", "1", "80", "32", "2", "95"},
                             {lobjSaved("rowcount"), lobjSaved("USFID0"), lobjSaved("USFSFID0"), lobjSaved("USFFIELD30"), lobjSaved("USFID1"), lobjSaved("USFSFID1"), lobjSaved("USFFIELD31")})
            End Using
        Finally
            ' Restored even when an assertion failed.
            lobjParameters.SERVER = lstrServer
            lobjParameters.UserId = llngUserId
            If lblnOwnScreenIds Then File.Delete(lstrScreenIds)
        End Try
    End Sub

End Class
