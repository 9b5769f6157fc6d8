' Plain stand-in for the trading server: the session and tools screens. Passwords (change, forgot
' with the new one "mailed" on the console and changed at the next login), the messages users send
' one another (stream line 63), the alerts users set on prices and indices (64 when one is met),
' the exchange's market messages (59, 71), mail and SMS settings, the order and trade downloads, and
' the columns each user chooses for the list screens, which every list reply of those screens gives.
Imports System.Globalization
Imports System.Threading
Imports Constants

''' <summary>
''' Serves the login, password, user-message, price-alert, mail-setting, download and column-setup
''' requests that Register maps to handlers, and starts one background thread running Watch. All
''' shared state lives in the module's lists and dictionaries, and every handler reads or changes it
''' under Store.Lock. Watch wakes each second, collects the opening lines for newly connected stream
''' receivers and the alert lines under that lock, and sends them only after releasing it; an alert
''' detail goes out only when its condition starts to hold, tracked in Met, which SaveAlert clears.
''' EditUserScreenFields stores a user's chosen columns per screen, which PreEditUserScreenFields
''' reads back and ChosenColumns applies by rewriting the type and width records of that screen's
''' list replies; both learn a screen's columns by calling its list servlet through ScreenFields.
''' </summary>
Public Module SessionServlets

    Private Class Message
        Public Id As Long
        Public From As User
        Public [To] As User
        Public Text As String
        Public Time As Date
    End Class

    Private Class Alert
        Public Id As Long
        Public User As User
        ''' <summary>The fields the client sent, by name (UserAlertBean names).</summary>
        Public Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>One per price type: UADPriceType, UADType, UADValueType, UADValue.</summary>
        Public Details As New List(Of Dictionary(Of String, String))
        ''' <summary>The details whose condition held at the last check (an alert goes out when it starts to hold).</summary>
        Public Met As New HashSet(Of Integer)
    End Class

    Private Class MailSetting
        Public DailyMail As String = "0"
        Public Mail As String = "0"
        Public Sms As String = "0"
    End Class

    ''' <summary>Users who must change the password at their next login (after a forgotten one).</summary>
    Private ReadOnly mobjMustChange As New HashSet(Of User)
    Private ReadOnly mobjMessages As New List(Of Message)
    Private ReadOnly mobjAlerts As New List(Of Alert)
    Private ReadOnly mobjMailSettings As New Dictionary(Of User, MailSetting)
    ''' <summary>Stream connections that have had the exchanges' opening messages.</summary>
    Private ReadOnly mobjGreeted As New HashSet(Of StreamConnection)
    Private ReadOnly mobjRandom As New Random
    Private ReadOnly mstrDetailNames() As String = {UserAlertDetailBean.f_PriceType, UserAlertDetailBean.f_Type, UserAlertDetailBean.f_ValueType, UserAlertDetailBean.f_Value, UserAlertDetailBean.f_Count}

    Public Sub Register()
        Servlets.Add("/LoginServlet", AddressOf Login, False)
        Servlets.Add(UserConstants.SERVLET_ForgotPassword, AddressOf ForgotPassword, False)
        Servlets.Add(ChangePassword.SERVLET_NAME_PASSWORD, AddressOf ChangeLoginPassword)
        Servlets.Add(ChangePassword.SERVLET_NAME_TRANS_PASSWORD, AddressOf ChangeTransactionPassword)
        Servlets.Add("ValidateTransactionPassword", AddressOf ValidateTransactionPassword)
        Servlets.Add(AlertsConstants.URL_ADD_USER_ALERT_MESSAGE, AddressOf SendMessage)
        Servlets.Add(AlertsConstants.URL_LIST_USER_ALERT_MESSAGE, AddressOf ListMessages)
        Servlets.Add(UserAlertBean.SERVLET_PREADD_USERALERT, AddressOf PreAddAlert)
        Servlets.Add(UserAlertBean.SERVLET_ADD_USERALERT, AddressOf SaveAlert)
        Servlets.Add(UserAlertBean.SERVLET_EDIT_USERALERT, AddressOf SaveAlert)
        Servlets.Add(UserAlertBean.SERVLET_PREEDIT_USERALERT, AddressOf PreEditAlert)
        Servlets.Add(UserAlertBean.SERVLET_LIST_USERALERTS, AddressOf ListAlerts)
        Servlets.Add(UserAlertBean.SERVLET_DELETE_USERALERT, AddressOf DeleteAlert)
        Servlets.Add("SetMailTime", AddressOf MailSettings)
        Servlets.Add("SetUserMail", AddressOf SaveMailSettings)
        Servlets.Add(OrderConstants.URL_DOWNLOAD_TRADES, AddressOf DownloadTrades)
        Servlets.Add(OrderConstants.URL_DOWNLOAD_ORDERS, AddressOf DownloadOrders)
        Servlets.Add(ScreenConstants.URL_PRE_EDIT_USER_SCREEN_FIELD, AddressOf PreEditUserScreenFields)
        Servlets.Add(ScreenConstants.URL_EDIT_USER_SCREEN_FIELDS, AddressOf EditUserScreenFields)
        Dim lobjWatcher As New Thread(AddressOf Watch)
        lobjWatcher.IsBackground = True
        lobjWatcher.Start()
    End Sub

#Region "Passwords"

    ''' <summary>
    ''' The login of Accounts; a user who must change the password gets the password record
    ''' (record 5, code FirstTimeLogIn and its text) before the exchange records, which frmLogin
    ''' then reads from record 6.
    ''' </summary>
    Public Function Login(ByVal pobjRequest As ServletRequest) As String
        Dim lstrReply As String = Accounts.Login(pobjRequest)
        Dim lobjUser As User = Store.FindUser(pobjRequest(UserBean.f_LoginId))
        SyncLock Store.Lock
            If Not lstrReply.StartsWith(General.SUCCESS_FLAG & "|") OrElse Not mobjMustChange.Contains(lobjUser) Then Return lstrReply
        End SyncLock
        Dim lobjRecords As New List(Of String)(lstrReply.Split("~"c))
        lobjRecords.Insert(5, General.FirstTimeLogIn & "|Your password was reset. Please change it now.")
        Return String.Join("~", lobjRecords)
    End Function

    ''' <summary>
    ''' LoginId: a new password is set and "mailed" (written on this program's console); the user
    ''' must change it at the next login.
    ''' </summary>
    Public Function ForgotPassword(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Store.FindUser(pobjRequest(UserConstants.PARAMLoginID).Trim)
        If lobjUser Is Nothing Then Return Servlets.Failure("Login Id " & pobjRequest(UserConstants.PARAMLoginID).Trim & " does not exist")
        SyncLock Store.Lock
            lobjUser.Password = "pw" & mobjRandom.Next(100000, 999999)
            mobjMustChange.Add(lobjUser)
        End SyncLock
        Console.WriteLine("Mail to " & lobjUser.LoginId & ": your new password is " & lobjUser.Password)
        Return Servlets.Success("A new password has been mailed to your registered e-mail id")
    End Function

    ''' <summary>
    ''' OldPassword, PHPassword (the new one) and ConfirmPassword.
    ''' </summary>
    Public Function ChangeLoginPassword(ByVal pobjRequest As ServletRequest) As String
        Dim lstrError As String = CheckNewPassword(pobjRequest, pobjRequest.User.Password)
        If lstrError <> "" Then Return Servlets.Failure(lstrError)
        SyncLock Store.Lock
            pobjRequest.User.Password = pobjRequest(ChangePassword.NEW_PASSWORD)
            mobjMustChange.Remove(pobjRequest.User)
        End SyncLock
        Return Servlets.Success("Password changed")
    End Function

    Public Function ChangeTransactionPassword(ByVal pobjRequest As ServletRequest) As String
        Dim lstrError As String = CheckNewPassword(pobjRequest, pobjRequest.User.TransactionPassword)
        If lstrError <> "" Then Return Servlets.Failure(lstrError)
        SyncLock Store.Lock
            pobjRequest.User.TransactionPassword = pobjRequest(ChangePassword.NEW_PASSWORD)
        End SyncLock
        Return Servlets.Success("Transaction password changed")
    End Function

    Private Function CheckNewPassword(ByVal pobjRequest As ServletRequest, ByVal pstrCurrent As String) As String
        If pobjRequest(ChangePassword.OLD_PASSWORD) <> pstrCurrent Then Return "Old Password is not correct"
        If pobjRequest(ChangePassword.NEW_PASSWORD) <> pobjRequest(ChangePassword.CONFIRM_PASSWORD) Then Return "New Password and Confirm Password do not match"
        If pobjRequest(ChangePassword.NEW_PASSWORD).Trim = "" Then Return "Enter the New Password"
        Return ""
    End Function

    ''' <summary>
    ''' usertransactionpassword (frmLockTerminal asking for the transaction password).
    ''' </summary>
    Public Function ValidateTransactionPassword(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest("usertransactionpassword") <> pobjRequest.User.TransactionPassword Then Return Servlets.Failure("Invalid Transaction Password")
        Return Servlets.Success("Valid")
    End Function

#End Region

#Region "Messages"

    ''' <summary>
    ''' UAMUSERNAME: -1 (every user), a login id, or login ids joined by commas (TOGROUP Y names
    ''' groups, which this stand-in does not keep); blank sends to the administrators.
    ''' UAMMessage is the text (frmAdminMessages sends "%" as "%25"). Each recipient gets
    ''' "63|sender's type|sender|time|text"; the reply's field 1 is the time the sender shows.
    ''' </summary>
    Public Function SendMessage(ByVal pobjRequest As ServletRequest) As String
        Dim lstrTo As String = pobjRequest(UserAlertMessageBean.f_UserName).Trim
        Dim lstrText As String = pobjRequest(UserAlertMessageBean.f_Message).Replace("%25", "%")
        Dim lobjTo As New List(Of User)
        If pobjRequest("TOGROUP") = General.YESNO_Y Then Return Servlets.Failure("Group " & lstrTo & " does not exist")
        If lstrText.Trim = "" Then Return Servlets.Failure("Please enter a Message")
        SyncLock Store.Lock
            If lstrTo = "-1" Then
                lobjTo.AddRange(Store.Users)
            ElseIf lstrTo = "" Then
                lobjTo.AddRange(Store.Users.Where(Function(u) u.IsAdministrator))
            Else
                For Each lstrLoginId As String In lstrTo.Split(","c).Select(Function(l) l.Trim).Where(Function(l) l <> "")
                    Dim lobjUser As User = Store.Users.FirstOrDefault(Function(u) Named(u, lstrLoginId))
                    If lobjUser Is Nothing Then Return Servlets.Failure("User " & lstrLoginId & " does not exist")
                    lobjTo.Add(lobjUser)
                Next
            End If
        End SyncLock
        Dim ldteNow As Date = Now
        For Each lobjUser As User In lobjTo.Distinct
            SyncLock Store.Lock
                mobjMessages.Add(New Message With {.Id = Store.NextId, .From = pobjRequest.User, .To = lobjUser, .Text = lstrText, .Time = ldteNow})
            End SyncLock
            StreamServer.PushToUser(lobjUser, String.Join("|", "63", pobjRequest.User.UserType, pobjRequest.User.LoginId, ldteNow.ToString("HH:mm:ss"), Servlets.Clean(lstrText)))
        Next
        Return Servlets.Success(ldteNow.ToString("HH:mm:ss"))
    End Function

    Private Function Named(ByVal pobjUser As User, ByVal pstrName As String) As Boolean
        Return String.Equals(pobjUser.LoginId, pstrName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(pobjUser.BackOfficeId, pstrName, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' UAMUSERNAME: a login or back-office id (what 025's control holds), or -1 for all; a user
    ''' other than an administrator sees only the messages he sent or got.
    ''' </summary>
    Public Function ListMessages(ByVal pobjRequest As ServletRequest) As String
        Dim lstrUser As String = pobjRequest(UserAlertMessageBean.f_UserName).Trim
        Dim lobjList As New ListReply(UserAlertMessageBean.f_Id & ":" & ListReply.NUMBER, "From", "To", "Message", "Sent At")
        SyncLock Store.Lock
            For Each lobjMessage As Message In mobjMessages.Where(Function(m) (Store.Sees(pobjRequest.User, m.To) OrElse m.From Is pobjRequest.User) _
                    AndAlso (lstrUser = "" OrElse lstrUser = "-1" OrElse Named(m.To, lstrUser) OrElse Named(m.From, lstrUser)))
                lobjList.AddRow(New Dictionary(Of String, String) From {{UserAlertMessageBean.f_Id, CStr(lobjMessage.Id)}, {"From", lobjMessage.From.LoginId}, {"To", lobjMessage.To.LoginId}, _
                    {"Message", lobjMessage.Text}, {"Sent At", lobjMessage.Time.ToString(General.CUSTOM_DATE_FORMAT & " HH:mm:ss", CultureInfo.InvariantCulture)}})
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

#End Region

#Region "Alerts"

    ''' <summary>
    ''' "0||count~~id|name~...": the indices an alert may watch, from record 2 on.
    ''' </summary>
    Public Function PreAddAlert(ByVal pobjRequest As ServletRequest) As String
        Dim lobjNames As List(Of String)
        SyncLock Store.Lock
            lobjNames = Market.Indices.Keys.ToList
        End SyncLock
        Return General.SUCCESS_FLAG & "||" & lobjNames.Count & "~" & String.Concat(lobjNames.Select(Function(n, i) "~" & (i + 1) & "|" & Servlets.Clean(n)))
    End Function

    ''' <summary>
    ''' The alert's fields (UserAlertBean names; UAID on edit), rowcount and per price type i
    ''' UADPriceTypei, UADTypei (1 &gt;=, 2 &lt;=, 3 equal), UADValueTypei (1 amount, 2 percent),
    ''' UADValuei (x100).
    ''' </summary>
    Public Function SaveAlert(ByVal pobjRequest As ServletRequest) As String
        Dim lobjAlert As Alert
        Dim lintRows As Integer = CInt(Servlets.ToLong(pobjRequest(AlertsConstants.PARAMROWCOUNT)))
        If lintRows = 0 Then Return Servlets.Failure("Please select a price type")
        SyncLock Store.Lock
            If pobjRequest.Name.EndsWith(UserAlertBean.SERVLET_EDIT_USERALERT, StringComparison.OrdinalIgnoreCase) Then
                lobjAlert = FindAlert(pobjRequest, pobjRequest(UserAlertBean.f_Id))
                If lobjAlert Is Nothing Then Return Servlets.Failure("Alert " & pobjRequest(UserAlertBean.f_Id) & " does not exist")
            Else
                lobjAlert = New Alert With {.Id = Store.NextId, .User = pobjRequest.User}
                Dim lobjOwner As User = Store.Users.FirstOrDefault(Function(u) CStr(u.Id) = pobjRequest(UserAlertBean.f_UsId).Trim)
                If lobjOwner IsNot Nothing AndAlso Store.Sees(pobjRequest.User, lobjOwner) Then lobjAlert.User = lobjOwner
                mobjAlerts.Add(lobjAlert)
            End If
            For Each lstrName As String In pobjRequest.Fields.Keys.Where(Function(n) n.StartsWith("UA", StringComparison.OrdinalIgnoreCase) AndAlso Not n.StartsWith("UAD", StringComparison.OrdinalIgnoreCase))
                lobjAlert.Values(lstrName) = pobjRequest(lstrName)
            Next
            lobjAlert.Values(UserAlertBean.f_Id) = CStr(lobjAlert.Id)
            lobjAlert.Values(UserAlertBean.f_UsId) = CStr(lobjAlert.User.Id)
            lobjAlert.Details.Clear()
            lobjAlert.Met.Clear()
            For lintRow As Integer = 0 To lintRows - 1
                Dim lintIndex As Integer = lintRow
                lobjAlert.Details.Add(mstrDetailNames.ToDictionary(Function(n) n, Function(n) pobjRequest(n & lintIndex)))
            Next
        End SyncLock
        Return Servlets.Success("Alert " & lobjAlert.Id & " saved")
    End Function

    Private Function FindAlert(ByVal pobjRequest As ServletRequest, ByVal pstrId As String) As Alert
        Return mobjAlerts.FirstOrDefault(Function(a) CStr(a.Id) = pstrId.Trim AndAlso Store.Sees(pobjRequest.User, a.User))
    End Function

    ''' <summary>
    ''' UAID: the view form (names in record 2, values in 3), then the number of price types
    ''' (record 4), their column names (5) and one record each.
    ''' </summary>
    Public Function PreEditAlert(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjAlert As Alert = FindAlert(pobjRequest, pobjRequest(UserAlertBean.f_Id))
            If lobjAlert Is Nothing Then Return Servlets.Failure("Alert " & pobjRequest(UserAlertBean.f_Id) & " does not exist")
            Return Servlets.View(lobjAlert.Values) & "~" & lobjAlert.Details.Count & "~" & String.Join("|", mstrDetailNames) & _
                String.Concat(lobjAlert.Details.Select(Function(d) "~" & String.Join("|", mstrDetailNames.Select(Function(n) Servlets.Clean(d(n))))))
        End SyncLock
    End Function

    ''' <summary>
    ''' account (back-office id) and exchange filter the list; the first column is the id.
    ''' </summary>
    Public Function ListAlerts(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("Id:" & ListReply.NUMBER, "Account", "Exchange", "Market", "Symbol", "Series/Expiry", "Index", "Condition", "Last Alert")
        Dim lstrAccount As String = pobjRequest(SearchConstants.PARAMACCOUNT).Trim
        Dim lstrExchange As String = pobjRequest(SearchConstants.PARAMEXCHANGE).Trim
        SyncLock Store.Lock
            For Each lobjAlert As Alert In mobjAlerts.Where(Function(a) Store.Sees(pobjRequest.User, a.User) _
                    AndAlso (lstrAccount = "" OrElse String.Equals(lstrAccount, a.User.BackOfficeId, StringComparison.OrdinalIgnoreCase)) _
                    AndAlso (lstrExchange = "" OrElse lstrExchange = "0" OrElse Market.IdOf(Market.ExchangeNames, lstrExchange) = Value(a, UserAlertBean.f_ExId)))
                Dim lobjScrip As Scrip = AlertScrip(lobjAlert)
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Id", CStr(lobjAlert.Id)}, {"Account", lobjAlert.User.BackOfficeId}, _
                    {"Exchange", Market.ExchangeName(Value(lobjAlert, UserAlertBean.f_ExId))}, {"Market", Market.MarketName(Value(lobjAlert, UserAlertBean.f_SegmentId))}, _
                    {"Symbol", If(lobjScrip Is Nothing, Value(lobjAlert, UserAlertBean.f_Symbol), lobjScrip.Symbol)}, _
                    {"Series/Expiry", If(lobjScrip Is Nothing, "", If(lobjScrip.Series <> "", lobjScrip.Series, lobjScrip.DisplayExpiry))}, _
                    {"Index", Value(lobjAlert, UserAlertBean.f_IndexName)}, {"Condition", String.Join(", ", lobjAlert.Details.Select(AddressOf ConditionText))}, _
                    {"Last Alert", Value(lobjAlert, UserAlertBean.f_LastSentTime)}})
            Next
        End SyncLock
        Return lobjList.Reply
    End Function

    Public Function DeleteAlert(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjAlert As Alert = FindAlert(pobjRequest, pobjRequest("ID"))
            If lobjAlert Is Nothing Then Return Servlets.Failure("Alert " & pobjRequest("ID") & " does not exist")
            mobjAlerts.Remove(lobjAlert)
        End SyncLock
        Return Servlets.Success("Alert deleted")
    End Function

    Private Function Value(ByVal pobjAlert As Alert, ByVal pstrName As String) As String
        If pobjAlert.Values.ContainsKey(pstrName) Then Return pobjAlert.Values(pstrName).Trim
        Return ""
    End Function

    ''' <summary>
    ''' The scrip an alert watches: by token (equity), else by symbol and expiry in its exchange
    ''' and market; Nothing for an index alert.
    ''' </summary>
    Private Function AlertScrip(ByVal pobjAlert As Alert) As Scrip
        Dim lstrExchange As String = Value(pobjAlert, UserAlertBean.f_ExId)
        Dim lstrMarket As String = Value(pobjAlert, UserAlertBean.f_SegmentId)
        If Value(pobjAlert, UserAlertBean.f_IndexName) <> "" Then Return Nothing
        If Value(pobjAlert, UserAlertBean.f_Token) <> "" Then Return Market.FindScrip(Value(pobjAlert, UserAlertBean.f_Token), lstrExchange, lstrMarket)
        Return Market.Scrips.FirstOrDefault(Function(s) s.Exchange = lstrExchange AndAlso s.Market = lstrMarket AndAlso String.Equals(s.Symbol, Value(pobjAlert, UserAlertBean.f_Symbol), StringComparison.OrdinalIgnoreCase) _
            AndAlso (Value(pobjAlert, UserAlertBean.f_Series) = "" OrElse String.Equals(s.Series, Value(pobjAlert, UserAlertBean.f_Series), StringComparison.OrdinalIgnoreCase)) _
            AndAlso (Value(pobjAlert, UserAlertBean.f_ExpiryDate) = "" OrElse CStr(s.Expiry) = Value(pobjAlert, UserAlertBean.f_ExpiryDate)))
    End Function

    Private Function PriceTypeName(ByVal pstrId As String) As String
        Select Case CInt(Servlets.ToLong(pstrId))
            Case UserAlertDetailBean.PRICETYPE_LTP_VALUE : Return UserAlertDetailBean.PRICETYPE_LTP
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE, UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE : Return UserAlertDetailBean.PRICETYPE_LTPCHANGE
            Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE : Return UserAlertDetailBean.PRICETYPE_MBPBUY
            Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE : Return UserAlertDetailBean.PRICETYPE_MBPSELL
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE : Return UserAlertDetailBean.PRICETYPE_TRADEVOLUME
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE : Return UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE : Return UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE : Return UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT
            Case UserAlertDetailBean.PRICETYPE_INDEX_VALUE : Return UserAlertDetailBean.PRICETYPE_INDEX
            Case UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE, UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE : Return UserAlertDetailBean.PRICETYPE_INDEXCHANGE
        End Select
        Return UserAlertDetailBean.PRICETYPE_ARBITRAG
    End Function

    ''' <summary>
    ''' "Last Traded Price >= 1010.00" (a percentage with "%").
    ''' </summary>
    Private Function ConditionText(ByVal pobjDetail As Dictionary(Of String, String)) As String
        Dim lstrCompare As String
        Select Case CInt(Servlets.ToLong(pobjDetail(UserAlertDetailBean.f_Type)))
            Case UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE : lstrCompare = ">="
            Case UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE : lstrCompare = "<="
            Case UserAlertDetailBean.TYPE_EQUAL_VALUE : lstrCompare = "="
            Case Else : lstrCompare = ""
        End Select
        Return (PriceTypeName(pobjDetail(UserAlertDetailBean.f_PriceType)) & " " & lstrCompare & " " & Servlets.Number(Servlets.ToDouble(pobjDetail(UserAlertDetailBean.f_Value)) / 100) & _
            If(pobjDetail(UserAlertDetailBean.f_ValueType) = CStr(UserAlertDetailBean.VALUE_TYPE_PERCENTAGE), "%", "")).Replace("  ", " ")
    End Function

    ''' <summary>
    ''' What a price type reads now, or Nothing when the alert has nothing to read it from.
    ''' </summary>
    Private Function Current(ByVal pobjAlert As Alert, ByVal pobjDetail As Dictionary(Of String, String)) As Double?
        Dim lblnPercent As Boolean = pobjDetail(UserAlertDetailBean.f_ValueType) = CStr(UserAlertDetailBean.VALUE_TYPE_PERCENTAGE)
        Dim lintType As Integer = CInt(Servlets.ToLong(pobjDetail(UserAlertDetailBean.f_PriceType)))
        If lintType = UserAlertDetailBean.PRICETYPE_INDEX_VALUE OrElse lintType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_VALUE OrElse lintType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE Then
            If Not Market.Indices.ContainsKey(Value(pobjAlert, UserAlertBean.f_IndexName)) Then Return Nothing
            Dim ldblIndex() As Double = Market.Indices(Value(pobjAlert, UserAlertBean.f_IndexName))
            If lintType = UserAlertDetailBean.PRICETYPE_INDEX_VALUE Then Return ldblIndex(0)
            Return If(lblnPercent OrElse lintType = UserAlertDetailBean.PRICETYPE_INDEXCHANGE_PERCENTAGE_VALUE, (ldblIndex(0) - ldblIndex(1)) * 100 / ldblIndex(1), ldblIndex(0) - ldblIndex(1))
        End If
        Dim lobjScrip As Scrip = AlertScrip(pobjAlert)
        If lobjScrip Is Nothing Then Return Nothing
        Dim lstrQuote() As String = Market.QuoteFields(lobjScrip)
        Select Case lintType
            Case UserAlertDetailBean.PRICETYPE_LTP_VALUE : Return lobjScrip.Ltp
            Case UserAlertDetailBean.PRICETYPE_LTPCHANGE_VALUE, UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE
                Return If(lblnPercent OrElse lintType = UserAlertDetailBean.PRICETYPE_LTPCHANGE_PERCENTAGE_VALUE, (lobjScrip.Ltp - lobjScrip.Close) * 100 / lobjScrip.Close, lobjScrip.Ltp - lobjScrip.Close)
            Case UserAlertDetailBean.PRICETYPE_MBPBUY_VALUE : Return Servlets.ToDouble(lstrQuote(16))
            Case UserAlertDetailBean.PRICETYPE_MBPSELL_VALUE : Return Servlets.ToDouble(lstrQuote(19))
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE : Return lobjScrip.Volume
            Case UserAlertDetailBean.PRICETYPE_TRADEVOLUMEVALUE_VALUE : Return lobjScrip.Value
            Case UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE : Return If(lobjScrip.Ltp >= Servlets.ToDouble(lstrQuote(29)), 1, 0)
            Case UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE : Return If(lobjScrip.Ltp <= Servlets.ToDouble(lstrQuote(30)), 1, 0)
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Whether the detail's condition holds now. Values come x100 (AMOUNT_FACTOR, PERCENTAGE_FACTOR);
    ''' the volume is a plain number; "equal" holds within a tick of the price. Circuit alerts
    ''' hold while the price is at its circuit.
    ''' </summary>
    Private Function Holds(ByVal pobjAlert As Alert, ByVal pobjDetail As Dictionary(Of String, String)) As Boolean
        Dim ldblNow As Double? = Current(pobjAlert, pobjDetail)
        If Not ldblNow.HasValue Then Return False
        Dim lintType As Integer = CInt(Servlets.ToLong(pobjDetail(UserAlertDetailBean.f_PriceType)))
        If lintType = UserAlertDetailBean.PRICETYPE_UPPERCIRCUIT_VALUE OrElse lintType = UserAlertDetailBean.PRICETYPE_LOWERCIRCUIT_VALUE Then Return ldblNow.Value = 1
        Dim ldblValue As Double = Servlets.ToDouble(pobjDetail(UserAlertDetailBean.f_Value))
        If lintType <> UserAlertDetailBean.PRICETYPE_TRADEVOLUME_VALUE Then ldblValue /= 100
        Select Case CInt(Servlets.ToLong(pobjDetail(UserAlertDetailBean.f_Type)))
            Case UserAlertDetailBean.TYPE_GREATER_EQUAL_VALUE : Return ldblNow.Value >= ldblValue
            Case UserAlertDetailBean.TYPE_LESS_EQUAL_VALUE : Return ldblNow.Value <= ldblValue
            Case UserAlertDetailBean.TYPE_EQUAL_VALUE
                Dim lobjScrip As Scrip = AlertScrip(pobjAlert)
                Return Math.Abs(ldblNow.Value - ldblValue) <= If(lobjScrip Is Nothing, 0.01, lobjScrip.Tick)
        End Select
        Return False
    End Function

#End Region

#Region "Mail and SMS settings"

    ''' <summary>
    ''' USBackOfficeId: "0|daily mail 0/1|mail code||login id|e-mail|mobile|SMS code" (codes 0 none,
    ''' 1 every transaction, 2 orders, 3 trades).
    ''' </summary>
    Public Function MailSettings(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjUser As User = AccountUser(pobjRequest)
            If lobjUser Is Nothing Then Return Servlets.Failure("Account " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
            Dim lobjSetting As MailSetting = If(mobjMailSettings.ContainsKey(lobjUser), mobjMailSettings(lobjUser), New MailSetting)
            Return String.Join("|", General.SUCCESS_FLAG, lobjSetting.DailyMail, lobjSetting.Mail, "", "", lobjUser.LoginId, lobjUser.LoginId.ToLower & "@example.com", "", lobjSetting.Sms)
        End SyncLock
    End Function

    ''' <summary>
    ''' USBackOfficeId, dailyMail, everyTransaction (mail code), everyTransactionSMS (SMS code).
    ''' </summary>
    Public Function SaveMailSettings(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjUser As User = AccountUser(pobjRequest)
            If lobjUser Is Nothing Then Return Servlets.Failure("Account " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
            mobjMailSettings(lobjUser) = New MailSetting With {.DailyMail = CStr(Servlets.ToLong(pobjRequest("dailyMail"))), .Mail = CStr(Servlets.ToLong(pobjRequest("everyTransaction"))), .Sms = CStr(Servlets.ToLong(pobjRequest("everyTransactionSMS")))}
        End SyncLock
        Return Servlets.Success("Saved")
    End Function

    Private Function AccountUser(ByVal pobjRequest As ServletRequest) As User
        Return Store.Users.FirstOrDefault(Function(u) String.Equals(u.BackOfficeId, pobjRequest(UserBean.f_BackOfficeId).Trim, StringComparison.OrdinalIgnoreCase) AndAlso Store.Sees(pobjRequest.User, u))
    End Function

#End Region

#Region "Downloads"

    ''' <summary>
    ''' tradeuserid (back-office id, ALL), startDate and endDate (yyyy-MM-dd HH:mm, may be blank):
    ''' "0|count~row~...", one trade a row.
    ''' </summary>
    Public Function DownloadTrades(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            For Each lobjTrade As Trade In Store.Trades.Where(Function(t) Store.Sees(pobjRequest.User, t.Order.User) AndAlso InDownload(pobjRequest, t.Order.BackOfficeId, t.Time))
                With lobjTrade
                    lobjRows.Add(String.Join("|", .Number, .Order.Id, Market.ExchangeName(.Order.Scrip.Exchange), Market.SegmentName(.Order.Scrip.Segment), .Order.Scrip.Symbol, _
                        If(.Order.Scrip.Series <> "", .Order.Scrip.Series, .Order.Scrip.DisplayExpiry), If(.Order.BuySell = General.BUY_VALUE, General.BUY, General.SELL), _
                        .Quantity, .Order.Scrip.Text(.Price), .Order.BackOfficeId, .Time.ToString("yyyy-MM-dd HH:mm:ss")))
                End With
            Next
        End SyncLock
        Return General.SUCCESS_FLAG & "|" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & r))
    End Function

    Public Function DownloadOrders(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            For Each lobjOrder As Order In Store.PlacedOrders.Where(Function(o) Store.Sees(pobjRequest.User, o.User) AndAlso InDownload(pobjRequest, o.BackOfficeId, o.Time))
                With lobjOrder
                    lobjRows.Add(String.Join("|", .Id, .Status, Market.ExchangeName(.Scrip.Exchange), Market.SegmentName(.Scrip.Segment), .Scrip.Symbol, _
                        If(.Scrip.Series <> "", .Scrip.Series, .Scrip.DisplayExpiry), If(.BuySell = General.BUY_VALUE, General.BUY, General.SELL), _
                        .Volume, .Traded, .Scrip.Text(.Price), .Scrip.Text(.TriggerPrice), .BackOfficeId, .Time.ToString("yyyy-MM-dd HH:mm:ss")))
                End With
            Next
        End SyncLock
        Return General.SUCCESS_FLAG & "|" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & r))
    End Function

    Private Function InDownload(ByVal pobjRequest As ServletRequest, ByVal pstrBackOfficeId As String, ByVal pdteTime As Date) As Boolean
        Dim lstrAccount As String = pobjRequest(SearchConstants.PARAMTRADEUSERID).Trim
        Dim ldteFrom, ldteTo As Date
        If lstrAccount <> "" AndAlso lstrAccount.ToUpper <> "ALL" AndAlso Not String.Equals(lstrAccount, pstrBackOfficeId, StringComparison.OrdinalIgnoreCase) Then Return False
        If Date.TryParseExact(pobjRequest(SearchConstants.PARAMSTARTDATE), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteFrom) AndAlso pdteTime < ldteFrom Then Return False
        If Date.TryParseExact(pobjRequest(SearchConstants.PARAMENDDATE), "yyyy-MM-dd HH:mm", CultureInfo.InvariantCulture, DateTimeStyles.None, ldteTo) AndAlso pdteTime >= ldteTo.AddMinutes(1) Then Return False
        Return True
    End Function

#End Region

#Region "Column setup (021 frmScreenFields)"

    ''' <summary>
    ''' The list screens of ScreenId.txt that this server's lists fill, each with its list servlet
    ''' ("?name=value" after it where one servlet fills two screens and the request tells which).
    ''' A screen's fields are the shown columns of that list (SFId = place + 1). Not here: the
    ''' watches (61, 141), the net position (86: the client keeps its columns in a file), screen 7
    ''' (its reply holds two lists) and 145 (no list shows it).
    ''' </summary>
    Private ReadOnly mobjListScreens As New Dictionary(Of String, String) From {
        {ScreenConstants.SCREEN_LIST_TRADES, OrderConstants.URL_LIST_TRADE}, {ScreenConstants.SCREEN_IPADDRESS, UserConstants.URL_LIST_I_P_ADDRESS},
        {ScreenConstants.SCREEN_LIST_ACTIVITYLOG, OrderConstants.URL_LIST_ACTIVITYLOG}, {ScreenConstants.SCREEN_LIST_ORDER, OrderConstants.URL_LIST_ORDER},
        {ScreenConstants.SCREEN_USER_STOCKS, UserConstants.URL_LIST_USER_STOCKS}, {ScreenConstants.SCREEN_TURNOVER_SUMMARY, RmsConstants.URL_TURNOVER_SUMMARY},
        {ScreenConstants.SCREEN_MARGIN_SUMMARY, RmsConstants.URL_MARGIN_SUMMARY}, {ScreenConstants.SCREEN_TURNOVER_DETAILS, RmsConstants.URL_TURNOVER_DETAILS},
        {ScreenConstants.SCREEN_MARGIN_DETAILS, RmsConstants.URL_MARGIN_DETAILS}, {ScreenConstants.SCREEN_LIMIT_SUMMARY, RmsConstants.URL_VIEW_LIMITSSUMMARY},
        {ScreenConstants.SCREEN_LIST_CONTRACTMARGIN, ContractMarginBean.SERVLET_NAME_LIST_CONTRACT_MARGIN}, {ScreenConstants.SCREEN_LIST_RIGHTLIMITS, "ListRightLimit"},
        {ScreenConstants.SCREEN_LIST_USERDEPOSIT, UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT}, {ScreenConstants.SCREEN_LIST_TRADINGRIGHTS, TradingRights.SERVLET_NAME_LIST_TRADING_RIGHT},
        {ScreenConstants.SCREEN_LIST_TOPGAINERS, TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS}, {ScreenConstants.SCREEN_LIST_TOPLOSERS, TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS},
        {ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVALUE, MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE},
        {ScreenConstants.SCREEN_LIST_MOSTACTIVEBYVOLUME, MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME},
        {ScreenConstants.SCREEN_LIST_MARKETMOVEMENT, SecurityByQuarterBean.SERVELET_NAME_LIST_SECURITY_BY_QUARTER}, {"92", "CurrentlyLoggedInUser"},
        {ScreenConstants.SCREEN_LIST_INDEXMOVEMENT, MarketConstants.URL_LIST_INDICES_BY_QUARTER}, {ScreenConstants.SCREEN_LIST_USEREXCHANGEIDENTIFIER, UserConstants.URL_LIST_EXCHANGEIDENTIFIER},
        {ScreenConstants.SCREEN_LIST_AUCTIONS_BSE, OrderConstants.URL_LIST_AUCTION & "?" & SearchConstants.PARAMEXCHANGE & "=" & General.EX_BSE_VALUE},
        {ScreenConstants.SCREEN_LIST_AUCTIONS_NORVEVO, OrderConstants.URL_LIST_AUCTION & "?" & SearchConstants.PARAMEXCHANGE & "=" & General.EX_NORVEVO_VALUE},
        {ScreenConstants.SCREEN_LIST_FORMULA, UserConstants.URL_LIST_Formula}, {ScreenConstants.SCREEN_LIST_BhavCopy, OrderConstants.URL_LIST_BHAVCOPY},
        {ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY, OrderConstants.URL_ORDER_TRADE_SUMMARY}}
    ''' <summary>The rows (UserScreenFieldBean values in their order) a user saved for a screen, by "user|screen", in the order sent.</summary>
    Private ReadOnly mobjUserScreenFields As New Dictionary(Of String, List(Of String()))

    ''' <summary>
    ''' USFUSID, USFModeId, USFSCRID, SETDEFAULT: one row per field of the screen, the user's saved
    ''' ones first (IsDefault Y), the rest after (N); with SETDEFAULT=Y every field as shipped.
    ''' Fields: the 15 UserScreenFieldBean values, then display name, IsRemovable, IsDefault.
    ''' </summary>
    Public Function PreEditUserScreenFields(ByVal pobjRequest As ServletRequest) As String
        Dim lstrScreen As String = pobjRequest(UserScreenFieldBean.f_ScrId).Trim
        Dim lstrNames() As String = ScreenFields(pobjRequest, lstrScreen)
        If lstrNames Is Nothing Then Return Servlets.Failure("Screen " & lstrScreen & " has no fields to select")
        Dim lobjRows As New List(Of String)
        SyncLock Store.Lock
            Dim lstrKey As String = pobjRequest.User.Id & "|" & lstrScreen
            Dim lobjSaved As List(Of String()) = If(pobjRequest("SETDEFAULT") <> "Y" AndAlso mobjUserScreenFields.ContainsKey(lstrKey), mobjUserScreenFields(lstrKey), Nothing)
            If lobjSaved IsNot Nothing Then
                For Each lstrValues() As String In lobjSaved
                    lobjRows.Add(String.Join("|", lstrValues.Select(AddressOf Servlets.Clean)) & "|" & Servlets.Clean(lstrNames(CInt(lstrValues(4)) - 1)) & "|Y|Y")
                Next
            End If
            For lintIndex As Integer = 0 To lstrNames.Length - 1
                Dim lstrSfId As String = CStr(lintIndex + 1)
                If lobjSaved IsNot Nothing AndAlso lobjSaved.Any(Function(v) v(4) = lstrSfId) Then Continue For
                lobjRows.Add(String.Join("|", "", pobjRequest.User.Id, pobjRequest(UserScreenFieldBean.f_ModeId), lstrScreen, lstrSfId, lintIndex, "", "", "", "", "", "", "80", "", "1", _
                    Servlets.Clean(lstrNames(lintIndex)), "Y", If(lobjSaved Is Nothing, "Y", "N")))
            Next
        End SyncLock
        Return General.SUCCESS_FLAG & "||" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & r))
    End Function

    ''' <summary>
    ''' rowcount rows of UserScreenFieldBean values, names ending in the row number; the rows with
    ''' a field id are the user's columns for the screen, replacing what was saved before.
    ''' </summary>
    Public Function EditUserScreenFields(ByVal pobjRequest As ServletRequest) As String
        Dim lstrNames() As String = {UserScreenFieldBean.f_Id, UserScreenFieldBean.f_UsId, UserScreenFieldBean.f_ModeId, UserScreenFieldBean.f_ScrId, UserScreenFieldBean.f_SfId, _
            UserScreenFieldBean.f_Position, UserScreenFieldBean.f_CreatedBy, UserScreenFieldBean.f_CreatedAt, UserScreenFieldBean.f_LastUpdatedBy, UserScreenFieldBean.f_LastUpdatedAt, _
            UserScreenFieldBean.f_Field1, UserScreenFieldBean.f_Field2, UserScreenFieldBean.f_Field3, UserScreenFieldBean.f_Field4, UserScreenFieldBean.f_RowState}
        Dim lobjRows As New List(Of String())
        Dim lstrScreen As String = ""
        Dim lstrFields() As String = Nothing
        SyncLock Store.Lock
            For lintRow As Integer = 0 To CInt(Servlets.ToLong(pobjRequest(ScreenConstants.PARAMROWCOUNT))) - 1
                Dim lintRowNumber As Integer = lintRow
                Dim lstrValues() As String = lstrNames.Select(Function(n) pobjRequest(n & lintRowNumber).Trim).ToArray
                If lstrValues(4) = "" Then Continue For
                lstrScreen = lstrValues(3)
                If lstrFields Is Nothing Then lstrFields = ScreenFields(pobjRequest, lstrScreen)
                If lstrFields Is Nothing OrElse Servlets.ToLong(lstrValues(4)) < 1 OrElse Servlets.ToLong(lstrValues(4)) > lstrFields.Length Then Return Servlets.Failure("Screen " & lstrScreen & " has no field " & lstrValues(4))
                If lstrValues(0) = "" Then lstrValues(0) = CStr(Store.NextId())
                lobjRows.Add(lstrValues)
            Next
            If lstrScreen = "" Then Return Servlets.Failure("Please select at least one column")
            mobjUserScreenFields(pobjRequest.User.Id & "|" & lstrScreen) = lobjRows
        End SyncLock
        Return Servlets.Success("Column Settings Successfully Saved")
    End Function

    ''' <summary>
    ''' The shown columns of the screen's list as its servlet gives them to the user; Nothing for a
    ''' screen this server has no list of.
    ''' </summary>
    Private Function ScreenFields(ByVal pobjRequest As ServletRequest, ByVal pstrScreen As String) As String()
        If Not mobjListScreens.ContainsKey(pstrScreen) Then Return Nothing
        Dim lstrRecords() As String = Servlets.HandlerReply(mobjListScreens(pstrScreen).Split("?"c)(0), New ServletRequest With {.Session = pobjRequest.Session}).Split("~"c)
        If lstrRecords.Length < 5 Then Return Nothing
        Dim lstrTypes() As String = lstrRecords(2).Split("|"c)
        Return lstrRecords(1).Split("|"c).Where(Function(n, i) Not lstrTypes(i).StartsWith("H")).ToArray
    End Function

    ''' <summary>
    ''' Every reply passes here (Servlets.Call). A list reply of a screen the user chose columns
    ''' for comes back with the shown columns left out of the choice hidden (type H, width 0: the
    ''' list keeps them off) and the chosen ones at their saved widths.
    ''' </summary>
    Public Function ChosenColumns(ByVal pobjRequest As ServletRequest, ByVal pstrReply As String) As String
        Dim lstrScreen As String = mobjListScreens.Keys.FirstOrDefault(Function(k) IsListOf(pobjRequest, mobjListScreens(k)))
        Dim lobjSaved As List(Of String()) = Nothing
        SyncLock Store.Lock
            If lstrScreen Is Nothing OrElse Not mobjUserScreenFields.TryGetValue(pobjRequest.User.Id & "|" & lstrScreen, lobjSaved) Then Return pstrReply
        End SyncLock
        Dim lstrRecords() As String = pstrReply.Split("~"c)
        If lstrRecords.Length < 5 OrElse lstrRecords(0).Split("|"c)(0) <> General.SUCCESS_FLAG Then Return pstrReply
        Dim lstrTypes() As String = lstrRecords(2).Split("|"c)
        Dim lstrWidths() As String = lstrRecords(3).Split("|"c)
        Dim lintSfId As Integer = 0
        For lintColumn As Integer = 0 To lstrTypes.Length - 1
            If lstrTypes(lintColumn).StartsWith("H") Then Continue For
            lintSfId += 1
            Dim lstrSfId As String = CStr(lintSfId)
            Dim lstrRow() As String = lobjSaved.FirstOrDefault(Function(v) v(4) = lstrSfId)
            If lstrRow Is Nothing Then
                lstrTypes(lintColumn) = "H" & lstrTypes(lintColumn).Substring(1)
                lstrWidths(lintColumn) = "0"
            ElseIf Servlets.ToLong(lstrRow(12)) > 0 Then
                lstrWidths(lintColumn) = lstrRow(12)
            End If
        Next
        lstrRecords(2) = String.Join("|", lstrTypes)
        lstrRecords(3) = String.Join("|", lstrWidths)
        Return String.Join("~", lstrRecords)
    End Function

    ''' <summary>Whether the request is to the list given as "servlet" or "servlet?name=value".</summary>
    Private Function IsListOf(ByVal pobjRequest As ServletRequest, ByVal pstrList As String) As Boolean
        Dim lstrParts() As String = pstrList.Split("?"c, "="c)
        Return String.Equals(lstrParts(0).TrimStart("/"c), pobjRequest.Name, StringComparison.OrdinalIgnoreCase) AndAlso (lstrParts.Length = 1 OrElse pobjRequest(lstrParts(1)).Trim = lstrParts(2))
    End Function

#End Region

    ''' <summary>
    ''' Every second: a connection newly reading the stream gets the exchanges' opening messages
    ''' (59 broadcast, 71 market status) for each exchange and segment it quotes, and every alert
    ''' whose condition has started to hold goes to its user as "64|id|symbol or index|time|text".
    ''' </summary>
    Private Sub Watch()
        While True
            Thread.Sleep(1000)
            Dim lobjLines As New List(Of KeyValuePair(Of StreamConnection, String))
            Dim lobjAlertLines As New List(Of KeyValuePair(Of User, String))
            Try
                SyncLock Store.Lock
                    Dim lstrTime As String = Now.ToString("HH:mm:ss")
                    Dim lobjReceivers As List(Of StreamConnection) = Store.Sessions.Values.SelectMany(Function(s) s.Connections).Where(Function(c) c.IsReceiver).ToList
                    For Each lobjConnection As StreamConnection In lobjReceivers.Where(Function(c) Not mobjGreeted.Contains(c))
                        mobjGreeted.Add(lobjConnection)
                        For Each lobjPair In Market.Scrips.Select(Function(s) New With {Key s.Exchange, Key s.Segment}).Distinct
                            lobjLines.Add(New KeyValuePair(Of StreamConnection, String)(lobjConnection, String.Join("|", "59", lstrTime, lobjPair.Exchange, lobjPair.Segment, "Market is open for trading")))
                            lobjLines.Add(New KeyValuePair(Of StreamConnection, String)(lobjConnection, String.Join("|", "71", lstrTime, lobjPair.Exchange, lobjPair.Segment, "Normal market open")))
                        Next
                    Next
                    mobjGreeted.IntersectWith(lobjReceivers)
                    For Each lobjAlert As Alert In mobjAlerts
                        For lintIndex As Integer = 0 To lobjAlert.Details.Count - 1
                            If Not Holds(lobjAlert, lobjAlert.Details(lintIndex)) Then
                                lobjAlert.Met.Remove(lintIndex)
                            ElseIf lobjAlert.Met.Add(lintIndex) Then
                                Dim lobjScrip As Scrip = AlertScrip(lobjAlert)
                                Dim ldblNow As Double = Current(lobjAlert, lobjAlert.Details(lintIndex)).Value
                                lobjAlert.Values(UserAlertBean.f_LastSentTime) = lstrTime
                                lobjAlertLines.Add(New KeyValuePair(Of User, String)(lobjAlert.User, String.Join("|", MessageIdentifiers.MESSAGE_MARKER_ALERT, lobjAlert.Id, _
                                    If(lobjScrip Is Nothing, Value(lobjAlert, UserAlertBean.f_IndexName), lobjScrip.Description), lstrTime, _
                                    ConditionText(lobjAlert.Details(lintIndex)) & " : now " & Servlets.Number(ldblNow, If(lobjScrip IsNot Nothing AndAlso lobjScrip.IsCurrency, 4, 2)))))
                            End If
                        Next
                    Next
                End SyncLock
            Catch ex As Exception
                Console.WriteLine("Session watch: " & ex.Message)
            End Try
            For Each lobjLine As KeyValuePair(Of StreamConnection, String) In lobjLines
                lobjLine.Key.Send(lobjLine.Value)
            Next
            For Each lobjLine As KeyValuePair(Of User, String) In lobjAlertLines
                StreamServer.PushToUser(lobjLine.Key, lobjLine.Value)
            Next
        End While
    End Sub

End Module
