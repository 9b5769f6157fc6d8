' Plain stand-in for the trading server: login, the login reply the client parses record by record
' (005 frmLogin.vb cmdLogin_Click), the actions and messages asked for after it, and logout.
Imports System.Globalization
Imports Constants

Public Module Accounts

    ''' <summary>The version /ParametersServlet announces (--version); empty: the client's own.</summary>
    Public Version As String = ""
    ''' <summary>With a text (--patch-notice), login record 4 is "21|text": the client starts DownloaderApp.exe.</summary>
    Public PatchNotice As String = ""

    ''' <summary>
    ''' "0~date time|date|date|version|0": frmLogin reads the server date from record 1 field 0,
    ''' the NORVEVO and BSE dates from fields 1 and 2, the version from field 3 and the
    ''' force-upgrade flag from field 4. The version sent back is the client's own, so nothing newer
    ''' is offered, unless --version names one (Version): then the client offers UpgradeVersion.exe.
    ''' </summary>
    Public Function Parameters(ByVal pobjRequest As ServletRequest) As String
        Dim lstrDate As String = Now.ToString(General.CUSTOM_DATE_FORMAT, CultureInfo.InvariantCulture)
        Return General.SUCCESS_FLAG & "~" & Now.ToString(General.CUSTOM_DATE_FORMAT & " HH:mm:ss", CultureInfo.InvariantCulture) & "|" & lstrDate & "|" & lstrDate & "|" & If(Version = "", pobjRequest(General.VERSION), Version) & "|0"
    End Function

    ''' <summary>
    ''' Records: 0 status (a refusal is the error form); 1 login details (DownloadScripts Y when the
    ''' client's masters are behind this server's, Masters.ClientIsBehind); 2 market watch count and
    ''' (id, type, name) triples; 3 default market watch; 4 sub-user flag; 5 the exchange header
    ''' (records that follow, largest exchange, market and segment ids); one record per exchange
    ''' and market ("exchange|market^segment"); the exchange, market and segment names in id
    ''' order; eight index records (id, source, segment, label, name, position, value, change);
    ''' one record frmLogin skips; the last login; the exchange-limit record (last).
    ''' No password-expiry record is sent: frmLogin reads record 5 field 0 as that code (1, 2, 3)
    ''' before it reads it as the exchange count, so the exchange count is kept above 3 by sending
    ''' one record per exchange and market.
    ''' </summary>
    Public Function Login(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Store.FindUser(pobjRequest(UserBean.f_LoginId))
        If lobjUser Is Nothing OrElse lobjUser.Password <> pobjRequest(UserBean.f_Password) Then Return Servlets.Failure("Invalid Login Id or Password")
        If pobjRequest(UserBean.f_TransactionPassword) <> "" AndAlso pobjRequest(UserBean.f_TransactionPassword) <> lobjUser.TransactionPassword Then Return Servlets.Failure("Invalid Transaction Password")

        Dim lobjSession As New Session With {.Key = Guid.NewGuid.ToString("N"), .User = lobjUser}
        Dim lobjRecords As New List(Of String)
        SyncLock Store.Lock
            Store.Sessions.Add(lobjSession.Key, lobjSession)
            ' Field 26: "Y" shows the NORVEVO ticker (frmLogin; its rows come from MarketData.TickerData).
            lobjRecords.Add(General.SUCCESS_FLAG & "|" & New String("|"c, 25) & General.YESNO_Y)
            lobjRecords.Add(String.Join("|", lobjUser.Id, lobjSession.Key, lobjUser.FirstName, lobjUser.LastName, lobjUser.BackOfficeId, lobjUser.UserType, _
                General.YESNO_Y, 0, 0, 0, 0, "", If(Admin.HasFlag(lobjUser, Admin.INSTITUTIONAL_FLAG_BIT), 1, 0), If(Masters.ClientIsBehind(pobjRequest), General.YESNO_Y, General.YESNO_N), lobjUser.TransactionPassword))
            Dim lobjWatches As List(Of MarketWatch) = Store.MarketWatches.Where(Function(w) w.User Is lobjUser).ToList
            lobjRecords.Add(lobjWatches.Count & String.Concat(lobjWatches.Select(Function(w) "|" & w.Id & "|1|" & Servlets.Clean(w.Name))))
            lobjRecords.Add(CStr(lobjUser.DefaultMarketWatchId))
            lobjRecords.Add(If(PatchNotice = "", General.YESNO_N, "21|" & Servlets.Clean(PatchNotice)))
        End SyncLock

        Dim lobjPairs As List(Of String()) = Market.Scrips.Select(Function(s) New String() {s.Exchange, s.Market, s.Segment}).ToList
        Dim lobjExchangeMarkets = lobjPairs.Select(Function(p) p(0) & "|" & p(1)).Distinct.ToList
        lobjRecords.Add(lobjExchangeMarkets.Count & "|" & Market.ExchangeNames.Length & "|" & Market.MarketNames.Length & "|" & Market.SegmentNames.Length)
        For Each lstrExchangeMarket As String In lobjExchangeMarkets
            lobjRecords.Add(lstrExchangeMarket & String.Concat(lobjPairs.Where(Function(p) p(0) & "|" & p(1) = lstrExchangeMarket).Select(Function(p) "^" & p(2)).Distinct))
        Next
        lobjRecords.Add(String.Join("|", Market.ExchangeNames))
        lobjRecords.Add(String.Join("|", Market.MarketNames))
        lobjRecords.Add(String.Join("|", Market.SegmentNames))

        Dim lobjIndex As Double() = Market.Indices("NVX50")
        lobjRecords.AddRange(New String() {"1", General.EX_NORVEVO_VALUE, General.SGT_EQUITY_VALUE, "NVX50", "NVX50", "R", Servlets.Number(lobjIndex(0)), Servlets.Number(lobjIndex(0) - lobjIndex(1))})
        lobjRecords.Add("")
        lobjRecords.Add(lobjUser.LastLogin)
        lobjRecords.Add(Admin.ExchangeLimitRecord(lobjUser))
        lobjUser.LastLogin = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Return String.Join("~", lobjRecords)
    End Function

    ''' <summary>
    ''' Record 1 lists the denied action ids ("1|id|id|"), record 2 the granted ones ("2|id|id|");
    ''' the last field of each is left empty as frmLogin skips it. Nothing is denied or granted
    ''' until the admin screens set it.
    ''' </summary>
    Public Function ActionsForUser(ByVal pobjRequest As ServletRequest) As String
        Return General.SUCCESS_FLAG & "~1|" & String.Concat(pobjRequest.User.DeniedActions.Select(Function(a) a & "|")) & _
            "~2|" & String.Concat(pobjRequest.User.GrantedActions.Select(Function(a) a & "|"))
    End Function

    ''' <summary>
    ''' "0||count~~for|text~...": frmMDI.FetchLoginMessages reads the count from record 0 field 2
    ''' and the messages from record 2 on ("Y" in field 0 = for everyone).
    ''' </summary>
    Public Function LoginMessages(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjMessages = Store.LoginMessages.Where(Function(m) m.Key = General.YESNO_Y OrElse String.Equals(m.Key, pobjRequest.User.LoginId, StringComparison.OrdinalIgnoreCase)).ToList
            Return General.SUCCESS_FLAG & "||" & lobjMessages.Count & "~" & String.Concat(lobjMessages.Select(Function(m) "~" & m.Key & "|" & Servlets.Clean(m.Value)))
        End SyncLock
    End Function

    Public Function Logout(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Store.Sessions.Remove(pobjRequest.Session.Key)
        End SyncLock
        StreamServer.CloseSession(pobjRequest.Session)
        Return Servlets.Success("Logged out")
    End Function

End Module
