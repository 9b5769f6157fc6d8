Imports System.Collections.Specialized
Imports System.Net
Imports System.Threading
Imports Finisar.SQLite

Public Class SearchTests

    ''' <summary>
    ''' Answers the contract search and details servlets from the MCX currency rows of a Masters.db,
    ''' in the reply forms the search forms parse, and keeps each request's servlet and fields.
    ''' </summary>
    Private Class ContractServer
        Implements IDisposable
        Private ReadOnly mobjListener As New HttpListener()
        Private ReadOnly mobjConnection As SQLiteConnection
        Public ReadOnly Requests As New List(Of KeyValuePair(Of String, NameValueCollection))
        Public ReadOnly Address As String

        Public Sub New(pobjConnection As SQLiteConnection)
            mobjConnection = pobjConnection
            Dim lobjProbe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            lobjProbe.Start()
            Address = "127.0.0.1:" & CType(lobjProbe.LocalEndpoint, IPEndPoint).Port
            lobjProbe.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            Dim lobjThread As New Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            Try
                While mobjListener.IsListening
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    Dim lobjFields As New NameValueCollection
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        For Each lstrPair As String In lobjReader.ReadToEnd().Split("&"c)
                            Dim larrPair() As String = lstrPair.Split("="c)
                            lobjFields(WebUtility.UrlDecode(larrPair(0))) = WebUtility.UrlDecode(larrPair(1))
                        Next
                    End Using
                    Dim lstrServlet As String = lobjContext.Request.Url.AbsolutePath.TrimStart("/"c)
                    SyncLock Requests
                        Requests.Add(New KeyValuePair(Of String, NameValueCollection)(lstrServlet, lobjFields))
                    End SyncLock
                    Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes(Reply(lstrServlet, lobjFields))
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                    lobjContext.Response.Close()
                End While
            Catch ex As HttpListenerException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Private Function Reply(pstrServlet As String, pobjFields As NameValueCollection) As String
            Dim lobjRows As New List(Of String)
            Using lobjCommand As SQLiteCommand = mobjConnection.CreateCommand()
                If pstrServlet = Constants.MCXCurrencyContractBean.SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH Then
                    lobjCommand.CommandText = "SELECT MCCID, MCCToken, MCCInstrumentName, MCCContractCode, MCCDisplayExpiryDate, MCCStrikePrice, MCCOptionType FROM MCXCurrencyContracts WHERE MCCContractCode = @Symbol ORDER BY MCCExpiryDate"
                    lobjCommand.Parameters.AddWithValue("@Symbol", pobjFields(Constants.SearchConstants.PARAMSYMBOL))
                Else
                    lobjCommand.CommandText = "SELECT MCCID, MCCContractCode FROM MCXCurrencyContracts WHERE MCCID = @Id"
                    lobjCommand.Parameters.AddWithValue("@Id", pobjFields(Constants.MCXCurrencyContractBean.f_Id))
                End If
                Dim lobjReader As SQLiteDataReader = lobjCommand.ExecuteReader()
                While lobjReader.Read()
                    lobjRows.Add(String.Join("|", Enumerable.Range(0, lobjReader.FieldCount).Select(Function(i) CStr(lobjReader(i)))))
                End While
                lobjReader.Close()
            End Using
            If lobjRows.Count = 0 Then Return "0|NULL"
            If pstrServlet = Constants.MCXCurrencyContractBean.SERVLET_NAME_MCX_CURRENCY_CONTRACTS_SEARCH Then
                Return "0|" & lobjRows.Count & "~" & String.Join("~", lobjRows)
            End If
            Return "0|~1|~MCCID|MCCContractCode~" & lobjRows(0)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>A Masters.db from the program's Masters.sql, with three MCX currency futures.</summary>
    Private Shared Function OpenMasters(pstrFile As String) As SQLiteConnection
        Dim lobjConnection As New SQLiteConnection("Data Source=" & pstrFile & ";Version=3;New=True;Compress=True")
        lobjConnection.Open()
        Using lobjCommand As SQLiteCommand = lobjConnection.CreateCommand()
            lobjCommand.CommandText = File.ReadAllText(Path.Combine(FindRepository(), "005_OrderEntry", "data", "Masters.sql")) &
                "INSERT INTO MCXCurrencyContracts VALUES (260001, 260001, 'FUTCUR', 0, 'USDINR', -1, 'XX', 1609027200, '27-Dec-2030', 'USDINR 27DEC2030', '1', 'USD', 1000, 25, '1', 1);" &
                "INSERT INTO MCXCurrencyContracts VALUES (260002, 260002, 'FUTCUR', 0, 'USDINR', -1, 'XX', 1611705600, '27-Jan-2031', 'USDINR 27JAN2031', '1', 'USD', 1000, 25, '1', 2);" &
                "INSERT INTO MCXCurrencyContracts VALUES (260003, 260003, 'FUTCUR', 0, 'EURINR', -1, 'XX', 1609027200, '27-Dec-2030', 'EURINR 27DEC2030', '1', 'EUR', 1000, 25, '1', 3);"
            lobjCommand.ExecuteNonQuery()
        End Using
        Return lobjConnection
    End Function

    Private Shared Function FindRepository() As String
        Dim lstrFolder As String = AppDomain.CurrentDomain.BaseDirectory
        While Not Directory.Exists(Path.Combine(lstrFolder, "005_OrderEntry"))
            lstrFolder = Path.GetDirectoryName(lstrFolder.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Return lstrFolder
    End Function

    Private Shared Function Find(Of T As Control)(pobjForm As Form, pstrName As String) As T
        Return CType(pobjForm.Controls.Find(pstrName, True).Single(), T)
    End Function

    <Fact>
    Public Sub McxCurrencySearchListsTheContractsOfTheTypedSymbolAndLoadsTheChosenOne()
        Dim lstrFile As String = Path.Combine(Path.GetTempPath(), "SearchTests" & Guid.NewGuid().ToString("N") & ".db")
        Dim lobjDataForStocks As DataForStocks.GetDataForStocks = DataForStocks.GetDataForStocks.GetInstance()
        Dim lobjParameters As Utilities.UtilitiesHelper.UtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
        Dim lstrServer As String = lobjParameters.SERVER
        Try
            Using lobjMasters As SQLiteConnection = OpenMasters(lstrFile), lobjServer As New ContractServer(lobjMasters)
                ' The program opens Masters.db and points the servlets at its server after login.
                Utilities.UtilitiesHelper.UtilityScript.MastersConnection = lobjMasters
                Utilities.UtilitiesHelper.UtilityScript.GetInstance.InitializeUtilityScrip()
                lobjParameters.SERVER = lobjServer.Address
                lobjDataForStocks.InitializeGetDataForStock(lobjParameters, Nothing)

                ' As frmMDI.OpenMCXCurrencyContracts opens it.
                Using lobjForm As New Search.frmContractMCXCurrency()
                    lobjForm.IS_MWLinked = False
                    lobjForm.Show()
                    Dim lobjSymbol As GUI.AutoCompleteTextBox = Find(Of GUI.AutoCompleteTextBox)(lobjForm, "txtSymbol")
                    Assert.Equal({"EURINR", "USDINR"}, lobjSymbol.Choices)

                    lobjSymbol.Text = "USDINR"
                    Find(Of Button)(lobjForm, "btnFind").PerformClick()
                    Dim lobjList As ListView = Find(Of ListView)(lobjForm, "lstContract")
                    Assert.Equal({"USDINR|FUTCUR|27-Dec-2030|260001", "USDINR|FUTCUR|27-Jan-2031|260002"},
                                 lobjList.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems(1).Text, i.SubItems(2).Text, i.SubItems(3).Text, i.SubItems(6).Text)))
                    Dim lobjSearch As NameValueCollection = lobjServer.Requests.Single().Value
                    Assert.Equal("MCXCurrencyContractsSearch", lobjServer.Requests.Single().Key)
                    Assert.Equal("USDINR", lobjSearch(Constants.SearchConstants.PARAMSYMBOL))

                    ' Choosing the January contract loads its details and makes it the form's contract.
                    lobjList.Items(1).Selected = True
                    Find(Of Button)(lobjForm, "btnGetSelectedContract").PerformClick()
                    Assert.Equal(260002L, lobjForm.Id)
                    Assert.Equal("ListMCXCurrencyContracts", lobjServer.Requests.Last().Key)
                    Assert.Equal("260002", lobjServer.Requests.Last().Value(Constants.MCXCurrencyContractBean.f_Id))

                    ' A market watch hands a contract over through ShowContracts; the first match is loaded.
                    lobjForm.ShowContracts("USDINR", "FUTCUR", "", "XX", 0)
                    Assert.Equal(260001L, lobjForm.Id)
                End Using
            End Using
        Finally
            Utilities.UtilitiesHelper.UtilityScript.MastersConnection = Nothing
            lobjParameters.SERVER = lstrServer
            File.Delete(lstrFile)
        End Try
    End Sub

End Class
