' Drives user administration controls through their real buttons against ReplyServer, an
' HttpListener on a free loopback port that answers each servlet with a fixed reply. ReplyServer
' decodes every form-encoded request body into a NameValueCollection, records it under the servlet
' name and sends the reply set for that name. WithServer points the shared connection parameters
' at the server for one test and restores the old address afterwards. Tests that need the exchange
' lists fill them with InitializeEMS and reset them in Finally, because both settings live in
' singletons that every test shares.
Imports System.Collections.Specialized
Imports System.Net
Imports System.Threading

' The admin list controls of 033 and the search control (013) of the list screens, against a
' server that answers each servlet with a fixed reply in the form the code parses.
Public Class UserConfigurationTests

    ''' <summary>
    ''' Serves one request at a time on a background thread, so Requests lists them in the order the
    ''' controls sent them.
    ''' </summary>
    Private Class ReplyServer
        Implements IDisposable
        Private ReadOnly mobjListener As New HttpListener()
        Private ReadOnly mobjReplies As Dictionary(Of String, String)
        ''' <summary>
        ''' Each entry is the servlet name with the decoded fields it was sent.
        ''' </summary>
        Public ReadOnly Requests As New List(Of KeyValuePair(Of String, NameValueCollection))
        Public ReadOnly Address As String

        Public Sub New(pobjReplies As Dictionary(Of String, String))
            mobjReplies = pobjReplies
            ' The listener prefix needs a concrete port, so a TcpListener borrows a free one and
            ' releases it, and the prefix reuses that number.
            Dim lobjProbe As New Sockets.TcpListener(IPAddress.Loopback, 0)
            lobjProbe.Start()
            Address = "127.0.0.1:" & CType(lobjProbe.LocalEndpoint, IPEndPoint).Port
            lobjProbe.Stop()
            mobjListener.Prefixes.Add("http://" & Address & "/")
            mobjListener.Start()
            ' A background thread does not keep the test process alive if the listener is never
            ' closed.
            Dim lobjThread As New Thread(AddressOf Serve) With {.IsBackground = True}
            lobjThread.Start()
        End Sub

        Private Sub Serve()
            Try
                While mobjListener.IsListening
                    ' GetContext blocks until a request comes; closing the listener makes it
                    ' throw, and the empty Catch blocks below end the thread quietly.
                    Dim lobjContext As HttpListenerContext = mobjListener.GetContext()
                    Dim lobjFields As New NameValueCollection
                    Using lobjReader As New StreamReader(lobjContext.Request.InputStream)
                        ' Pieces without "=" are skipped; for example "a=1&b=x%20y" gives a = "1"
                        ' and b = "x y", and a repeated name keeps its last value.
                        For Each lstrPair As String In lobjReader.ReadToEnd().Split("&"c).Where(Function(p) p.Contains("="))
                            Dim larrPair() As String = lstrPair.Split("="c)
                            lobjFields(WebUtility.UrlDecode(larrPair(0))) = WebUtility.UrlDecode(larrPair(1))
                        Next
                    End Using
                    ' "/ListRightLimit" becomes "ListRightLimit", the form of the reply dictionary
                    ' keys.
                    Dim lstrServlet As String = lobjContext.Request.Url.AbsolutePath.TrimStart("/"c)
                    ' The list is filled here but read on the test thread, so adds are locked.
                    SyncLock Requests
                        Requests.Add(New KeyValuePair(Of String, NameValueCollection)(lstrServlet, lobjFields))
                    End SyncLock
                    Dim lstrReply As String = Nothing
                    ' A servlet with no reply set gets a status of 1 and a message, so an
                    ' unplanned call still receives an answer.
                    If Not mobjReplies.TryGetValue(lstrServlet, lstrReply) Then lstrReply = "1|Unknown servlet"
                    Dim lbytReply() As Byte = Text.Encoding.UTF8.GetBytes(lstrReply)
                    lobjContext.Response.OutputStream.Write(lbytReply, 0, lbytReply.Length)
                    ' Closing the response completes it, letting the control's waiting call
                    ' return.
                    lobjContext.Response.Close()
                End While
            Catch ex As HttpListenerException
            Catch ex As ObjectDisposedException
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing stops listening and unblocks GetContext; the mark to market test calls this
            ' early to make the server vanish mid-test.
            mobjListener.Close()
        End Sub
    End Class

    ''' <summary>Points the servlets at the server, as the login does, for the length of a test.</summary>
    Private Shared Sub WithServer(pobjReplies As Dictionary(Of String, String), pobjTest As Action(Of ReplyServer))
        ' The parameters are a shared instance, so the old SERVER is saved and put back in Finally
        ' even when the test fails.
        Dim lobjParameters As Utilities.UtilitiesHelper.UtilityConnParameters = Utilities.UtilitiesHelper.UtilityConnParameters.GetInstance()
        Dim lstrServer As String = lobjParameters.SERVER
        Try
            Using lobjServer As New ReplyServer(pobjReplies)
                lobjParameters.SERVER = lobjServer.Address
                ' Run after SERVER is changed, so the data layer is initialised with the test
                ' server's address.
                DataForStocks.GetDataForStocks.GetInstance().InitializeGetDataForStock(lobjParameters, Nothing)
                pobjTest(lobjServer)
            End Using
        Finally
            lobjParameters.SERVER = lstrServer
        End Try
    End Sub

    ''' <summary>The exchange, market and segment lists of a login that offers NORVEVO equity only.</summary>
    Private Shared Sub InitializeEMS()
        ' Only exchange slot 2, its market 1 and that market's segment 1 are set, the one
        ' combination the list tests use.
        Dim lintExchanges(7) As Integer, lintMarkets(7, 4) As Integer, lintSegments(7, 4, 6) As Integer
        lintExchanges(2) = 2
        lintMarkets(2, 1) = 1
        lintSegments(2, 1, 1) = 1
        ' Tests undo this by passing Nothing and zeros in their Finally blocks.
        Utilities.UtilitiesHelper.UtilityEMS.GetInstance.InitializeEMS(lintExchanges, lintMarkets, lintSegments, 4, 6)
    End Sub

    Private Shared Function Find(Of T As Control)(pobjParent As Control, pstrName As String) As T
        ' Find with True searches nested controls, and First throws if the name matches nothing,
        ' so a renamed control fails here.
        Return CType(pobjParent.Controls.Find(pstrName, True).First(), T)
    End Function

    <Fact>
    Public Sub SearchControlFindsAUserAndHandsBackHisAccount()
        ' The record after the tilde carries the login RAVI and the account A100 that the test
        ' expects to get back.
        WithServer(New Dictionary(Of String, String) From {
                       {Constants.UserConstants.SERVLET_USER_SEARCH, "0||1~7|Ravi|Kumar|RAVI|A100"}},
            Sub(pobjServer)
                Using lobjForm As New Form
                    Dim lobjSearch As New SearchControl.SearchControl
                    lobjForm.Controls.Add(lobjSearch)
                    lobjForm.Show()

                    ' The account row's button opens the user search; the chosen user comes back.
                    Find(Of Button)(lobjSearch, "btnAccountSearch").PerformClick()
                    ' The test can only go on past PerformClick if the search form is shown
                    ' without blocking; it is then found among the open forms.
                    Dim lobjUserSearch As Search.frmUserSearch = Application.OpenForms.OfType(Of Search.frmUserSearch)().Single()
                    Find(Of TextBox)(lobjUserSearch, "txtLoginId").Text = "RAVI"
                    Find(Of Button)(lobjUserSearch, "cmdFind").PerformClick()
                    ' Single also proves that the find sent exactly one request.
                    Assert.Equal("RAVI", pobjServer.Requests.Single().Value(Constants.UserConstants.PARAMUSERLOGINID))
                    Dim lobjFound As ListView = Find(Of ListView)(lobjUserSearch, "ctlFoundList")
                    lobjFound.Items(0).Selected = True
                    Find(Of Button)(lobjUserSearch, "cmdDone").PerformClick()

                    Assert.Equal("A100", lobjSearch.SelectedAccount)
                    Assert.Equal("RAVI", lobjSearch.SelectedLoginId)
                    ' Done hides the search form rather than closing it, so the test disposes it
                    ' itself.
                    Assert.False(lobjUserSearch.Visible)
                    lobjUserSearch.Dispose()
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub RightLimitsListShowsTheLimitsTheServerFindsForTheAccount()
        ' The reply's tilde-separated parts are the column captions, per-column settings, and then
        ' two rows whose Id and Symbol the test reads back.
        WithServer(New Dictionary(Of String, String) From {
                       {"ListRightLimit", "0||2|3~Id|Symbol|Account~SLN0|SLA0|SLA0~40|80|80~1|2|3~11|ACC|A100~12|INFY|A100"}},
            Sub(pobjServer)
                InitializeEMS()
                ' As frmListRightLimits hosts it.
                Try
                    Using lobjForm As New Form
                        Dim lobjList As New UserConfiguration.ListRightLimits With {.Dock = DockStyle.Fill}
                        lobjForm.Controls.Add(lobjList)
                        lobjForm.Show()
                        lobjList.GetParentForm = lobjForm

                        Dim lobjSearch As SearchControl.SearchControl = Find(Of SearchControl.SearchControl)(lobjList, "ctlLimitsSearchControl")
                        lobjSearch.SelectedAccount = "A100"
                        ' This exchange must be sent as "2", the slot InitializeEMS filled.
                        lobjSearch.SelectedExchangeId = Constants.General.EX_NORVEVO_VALUE
                        Find(Of Button)(lobjList, "btnFind").PerformClick()

                        Dim lobjSent As NameValueCollection = pobjServer.Requests.Single().Value
                        Assert.Equal("A100", lobjSent(Constants.SearchConstants.PARAMACCOUNT))
                        Assert.Equal("2", lobjSent(Constants.SearchConstants.PARAMEXCHANGE))
                        Assert.Equal(Constants.General.YESNO_Y, lobjSent(Constants.SearchConstants.PARAMGROUP))
                        Dim lobjRows As ListView = Find(Of ListView)(lobjList, "ctlInheritedList")
                        ' Rows appear in reply order, with Id in the item text and Symbol in the
                        ' first subitem.
                        Assert.Equal({"11|ACC", "12|INFY"}, lobjRows.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text))
                    End Using
                Finally
                    Utilities.UtilitiesHelper.UtilityEMS.GetInstance.InitializeEMS(Nothing, Nothing, Nothing, 0, 0)
                End Try
            End Sub)
    End Sub

    ' The user configuration tab of frmUser (UserId set, Id "0" from its designer) saves the
    ' configuration for that user.
    <Fact>
    Public Sub UserConfigurationOfAUserIsSavedForThatUser()
        ' The pre-edit servlet answers with status 1 and the edit servlet with 0; only the edit
        ' request's fields are checked.
        WithServer(New Dictionary(Of String, String) From {
                       {Constants.UserConfigurationBean.SERVLET_NAME_PREEDIT_USERCONFIGURATION, "1|No configuration saved"},
                       {Constants.UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION, "0|User Configuration Successfully Added"}},
            Sub(pobjServer)
                Using lobjForm As New Form
                    ' Id "0" matches what frmUser's designer sets, and the data source is the
                    ' shared instance WithServer initialised.
                    Dim lobjDetails As New UserConfiguration.UserConfigurationDetails With {.Id = "0", .GetDataFromServer = DataForStocks.GetDataForStocks.GetInstance()}
                    lobjForm.Controls.Add(lobjDetails)
                    lobjForm.Show()
                    lobjDetails.GetParentForm = lobjForm
                    lobjDetails.UserId = "7"
                    lobjDetails.LoginId = "RAVI"
                    lobjDetails.BackofficeId = "A100"
                    ' Called after the ids are set, so the loaded details belong to user 7.
                    lobjDetails.SetUserConfigurationDetails()
                    ' Save shows a message box, so the click runs inside a MessageBoxAnswer set to
                    ' OK.
                    Using lobjAnswer As New MessageBoxAnswer(DialogResult.OK)
                        Find(Of Button)(lobjDetails, "btnSave").PerformClick()
                    End Using

                    ' The first edit request is taken, since the pre-edit call is recorded as
                    ' well.
                    Dim lobjSaved As NameValueCollection = pobjServer.Requests.First(Function(r) r.Key = Constants.UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION).Value
                    Assert.Equal("7", lobjSaved(Constants.UserConfigurationBean.f_UsId))
                End Using
            End Sub)
    End Sub

    ' A profile picked through the profile search of a new configuration is saved with its id.
    <Fact>
    Public Sub UserConfigurationOfAProfilePickedInTheSearchIsSavedForThatProfile()
        ' The profile search returns one profile, with id 3 and name Gold.
        WithServer(New Dictionary(Of String, String) From {
                       {Constants.UserConfigurationBean.SERVLET_NAME_PREEDIT_USERCONFIGURATION, "1|No configuration saved"},
                       {Constants.ProfileBean.SERVLET_SEARCH_PROFILE, "0||1~3|Gold|Gold traders"},
                       {Constants.UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION, "0|User Configuration Successfully Added"}},
            Sub(pobjServer)
                Using lobjForm As New Form
                    Dim lobjDetails As New UserConfiguration.UserConfigurationDetails With {.Id = "0", .GetDataFromServer = DataForStocks.GetDataForStocks.GetInstance()}
                    lobjForm.Controls.Add(lobjDetails)
                    lobjForm.Show()
                    lobjDetails.GetParentForm = lobjForm
                    lobjDetails.SetUserConfigurationDetails()
                    ' Choosing the profile level is what makes the profile search apply to the
                    ' configuration.
                    Find(Of ComboBox)(lobjDetails, "cboUserProfileLevel").Text = Constants.General.LEVEL_PROFILE
                    Find(Of Button)(lobjDetails, "btnProfileSearch").PerformClick()
                    Dim lobjProfileSearch As Search.frmProfileSearch = Application.OpenForms.OfType(Of Search.frmProfileSearch)().Single()
                    Find(Of Button)(lobjProfileSearch, "cmdFind").PerformClick()
                    Find(Of ListView)(lobjProfileSearch, "ctlFoundList").Items(0).Selected = True
                    Find(Of Button)(lobjProfileSearch, "cmdDone").PerformClick()
                    ' The chosen profile's name is shown, while its id 3 is what the save must
                    ' send.
                    Assert.Equal("Gold", Find(Of TextBox)(lobjDetails, "txtprofile").Text)
                    Using lobjAnswer As New MessageBoxAnswer(DialogResult.OK)
                        Find(Of Button)(lobjDetails, "btnSave").PerformClick()
                    End Using

                    Dim lobjSaved As NameValueCollection = pobjServer.Requests.First(Function(r) r.Key = Constants.UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION).Value
                    Assert.Equal("3", lobjSaved(Constants.UserConfigurationBean.f_PFId))
                    ' As with the user search, Done leaves the form open to the test, which
                    ' disposes it.
                    lobjProfileSearch.Dispose()
                End Using
            End Sub)
    End Sub

    ' A mark to market rule listed, then opened for edit when the server has gone: the error is shown.
    <Fact>
    Public Sub MarkToMarketEditWithTheServerGoneShowsTheError()
        ' The view reply holds one row, the rule with ID 7.
        WithServer(New Dictionary(Of String, String) From {
                       {Constants.MTMPercentage.SERVLET_VIEW_MTMPERCENTAGE, "0||1|10|-1~ID|Account|Login Id|Exchange|Market|Segment|Level|Cut Off %|Warning %|Category~SLN0|SLA0|SLA0|SLA0|SLA0|SLA0|SLA0|SLN0|SLA0|SLA0~40|80|80|80|80|80|80|80|80|80~1|2|3|4|5|6|7|8|9|10~7|A100|RAVI|NORVEVO|Equity|EQUITY|Individual|10|50000|1"}},
            Sub(pobjServer)
                InitializeEMS()
                Try
                    Using lobjForm As New Form
                        Dim lobjList As New UserConfiguration.ListMarkToMarket With {.Dock = DockStyle.Fill}
                        lobjForm.Controls.Add(lobjList)
                        lobjForm.Show()
                        lobjList.GetParentForm = lobjForm
                        ' Refresh fills the list from the view servlet, so a row exists to select
                        ' for edit.
                        Find(Of Button)(lobjList, "btnRefresh").PerformClick()
                        Find(Of ListView)(lobjList, "ctlInheritedList").Items(0).Selected = True
                        ' Closing the listener here makes the edit's request fail; the Using in
                        ' WithServer disposes it again afterwards.
                        pobjServer.Dispose()
                        Using lobjAnswer As New MessageBoxAnswer(DialogResult.OK)
                            Find(Of Button)(lobjList, "btnEdit").PerformClick()
                            ' Exactly one message box, the error, is shown during the edit.
                            Assert.Equal(1, lobjAnswer.Count)
                        End Using
                    End Using
                Finally
                    Utilities.UtilitiesHelper.UtilityEMS.GetInstance.InitializeEMS(Nothing, Nothing, Nothing, 0, 0)
                End Try
            End Sub)
    End Sub

    ' A trading right refused as a duplicate whose existing record is not fetched (No): the next
    ' save adds again and does not edit the existing record.
    <Fact>
    Public Sub TradingRightRefusedAsADuplicateIsNotSavedOverTheExistingOne()
        ' The add servlet always refuses with status 1 and a third field; the edit servlet has a
        ' success reply, so any edit attempt would be recorded.
        WithServer(New Dictionary(Of String, String) From {
                       {Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT, "1|A Trading Right already exists for this user and contract|5"},
                       {Constants.TradingRights.SERVLET_NAME_EDIT_TRADING_RIGHT, "0|Trading Right Successfully Updated"}},
            Sub(pobjServer)
                InitializeEMS()
                Try
                    Using lobjForm As New Form
                        Dim lobjRights As New UserConfiguration.TradingRights With {.Dock = DockStyle.Fill}
                        lobjForm.Controls.Add(lobjRights)
                        lobjForm.Show()
                        lobjRights.GetParentForm = lobjForm
                        ' The same right is saved twice, each time answering No to the question
                        ' shown.
                        For lintSave As Integer = 1 To 2
                            Find(Of TextBox)(lobjRights, "txtUSLOGINID").Text = "RAVI"
                            Find(Of ComboBox)(lobjRights, "cboTRGCategory").Text = Constants.General.CTGRY_SECURITIES
                            Find(Of ComboBox)(lobjRights, "cboTRGExchange").Text = Constants.General.EX_NORVEVO
                            Using lobjAnswer As New MessageBoxAnswer(DialogResult.No)
                                Find(Of Button)(lobjRights, "btnSave").PerformClick()
                            End Using
                        Next

                        ' Only names ending in "TradingRight" are compared, leaving out other
                        ' servlets the control calls; two adds and no edit show that No kept the
                        ' existing record untouched.
                        Assert.Equal({Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT, Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT},
                                     pobjServer.Requests.Select(Function(r) r.Key).Where(Function(k) k.EndsWith("TradingRight")))
                    End Using
                Finally
                    Utilities.UtilitiesHelper.UtilityEMS.GetInstance.InitializeEMS(Nothing, Nothing, Nothing, 0, 0)
                End Try
            End Sub)
    End Sub

End Class
