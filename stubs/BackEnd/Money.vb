' Plain stand-in for the trading server: the money side of an account. Deposits, their transfers
' and payouts; the margin each open position blocks (by the contract margins, else
' DEFAULT_MARGIN_PART of its value); the MTM cut-off rules and the users they block; demat holdings
' (delivery buys less delivery sells) with demat and bank accounts; option exercises; auctions of
' short deliveries. What the screens send is kept here; positions come from Trading.
Imports System.Globalization
Imports Constants

''' <summary>
''' One record the screens keep (deposit row, contract margin, MTM rule, demat or bank account,
''' exercise): its id, its user and every field the client sent, by name.
''' </summary>
Public Class MoneyRecord
    Public Id As Long
    Public User As User
    Public Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Default Public Property Item(ByVal pstrName As String) As String
        Get
            If Values.ContainsKey(pstrName) Then Return Values(pstrName)
            Return ""
        End Get
        Set(ByVal pstrValue As String)
            Values(pstrName) = If(pstrValue, "")
        End Set
    End Property

    ''' <summary>
    ''' The fields of the request (the login key and the thick-client flag left out).
    ''' </summary>
    Public Sub Take(ByVal pobjRequest As ServletRequest)
        For Each lobjField As KeyValuePair(Of String, String) In pobjRequest.Fields
            If lobjField.Key <> HttpServer.LOGIN_KEY_NAME AndAlso lobjField.Key <> Money.THICK_CLIENT_NAME Then Item(lobjField.Key) = lobjField.Value
        Next
    End Sub

    ''' <summary>
    ''' The fields of one row of a request that sends rows as name and row number (UDDeposit0,
    ''' UDDeposit1 ...), for the names of the bean's f_ fields.
    ''' </summary>
    Public Sub Take(ByVal pobjRequest As ServletRequest, ByVal pstrRow As String, ByVal pobjBean As Type)
        For Each lobjField As Reflection.FieldInfo In pobjBean.GetFields().Where(Function(f) f.IsStatic AndAlso f.Name.StartsWith("f_") AndAlso f.FieldType Is GetType(String))
            Dim lstrName As String = CStr(lobjField.GetValue(Nothing))
            If pobjRequest.Fields.ContainsKey(lstrName & pstrRow) Then Item(lstrName) = pobjRequest(lstrName & pstrRow)
        Next
    End Sub
End Class

Public Module Money
    ''' <summary>The flag every request carries beside the login key (018 UtilityConnParameters.ThickClientParameter).</summary>
    Public Const THICK_CLIENT_NAME As String = "Thick Client"
    ''' <summary>Margin blocked on a position no contract margin covers, as a part of its value.</summary>
    Private Const DEFAULT_MARGIN_PART As Double = 0.2
    Private Const DATE_FORMAT As String = "dd-MMM-yyyy HH:mm:ss"
    ''' <summary>033 ContractMargin sends the market under its combo's name (cboCMMarketId), not ContractMarginBean.f_Market.</summary>
    Private Const CONTRACT_MARGIN_MARKET As String = "CMMarketId"

    Public Deposits As New List(Of MoneyRecord)
    ''' <summary>Transfers and payouts: deposit id, type (T/P), amount, time, target.</summary>
    Public DepositTransactions As New List(Of MoneyRecord)
    Public ContractMargins As New List(Of MoneyRecord)
    Public MtmRules As New List(Of MoneyRecord)
    ''' <summary>Users an MTM rule blocked (TRGID = id); unblocking removes them.</summary>
    Public BlockedUsers As New List(Of MoneyRecord)
    ''' <summary>"user id|rule id" pairs an administrator unblocked; they are not blocked again.</summary>
    Private mobjReleased As New HashSet(Of String)
    Public DematAccounts As New List(Of MoneyRecord)
    Public BankAccounts As New List(Of MoneyRecord)
    Public Exercises As New List(Of MoneyRecord)
    ''' <summary>Depository participants (ListDP) and banks (ListBanks) the accounts are held with.</summary>
    Public ReadOnly Participants As String()() = {New String() {"1", "NSDL DP SERVICES"}, New String() {"2", "CDSL DP SERVICES"}}
    Public ReadOnly Banks As String()() = {New String() {"1", "UTI BANK"}, New String() {"2", "STATE BANK"}, New String() {"3", "HDFC BANK"}}

    Public Sub Register()
        Servlets.Add(UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, AddressOf ListDeposits)
        Servlets.Add(UserDepositBean.SERVLET_NAME_USERDEPOSIT_PREEDIT, AddressOf PreEditDeposit)
        Servlets.Add(UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD, AddressOf SaveDeposits)
        Servlets.Add(UserDepositBean.SERVLET_NAME_USERDEPOSIT_EDIT, AddressOf SaveDeposits)
        Servlets.Add(UserConstants.URL_LIST_USER_DEPOSIT_DETAILS, AddressOf DepositDetails)
        Servlets.Add(UserConstants.URL_PRE_TRANSFER_USER_DEPOSIT, AddressOf PreTransfer)
        Servlets.Add(UserConstants.URL_TRANSFER_USER_DEPOSIT, AddressOf Transfer)
        Servlets.Add("ListMarginPositionNew", AddressOf ListMargins)

        Servlets.Add(ContractMarginBean.SERVLET_NAME_LIST_CONTRACT_MARGIN, AddressOf ListContractMargins)
        Servlets.Add(ContractMarginBean.SERVLET_NAME_PREEDIT_CONTRACT_MARGIN, Function(r) PreEdit(ContractMargins, r(ContractMarginBean.f_Id)))
        Servlets.Add(ContractMarginBean.SERVLET_NAME_ADD_CONTRACT_MARGIN, AddressOf SaveContractMargin)
        Servlets.Add(ContractMarginBean.SERVLET_NAME_EDIT_CONTRACT_MARGIN, AddressOf SaveContractMargin)
        Servlets.Add(ContractMarginBean.SERVLET_NAME_DELETE_CONTRACT_MARGIN, Function(r) Delete(ContractMargins, r(ContractMarginBean.f_Id), "Contract margin"))
        Servlets.Add("ListContractMarginUser", AddressOf ContractMarginsForUser)

        Servlets.Add(MTMPercentage.SERVLET_VIEW_MTMPERCENTAGE, AddressOf ListMtmRules)
        Servlets.Add(MTMPercentage.SERVLET_PRE_EDIT_MTMPERCENTAGE, Function(r) PreEdit(MtmRules, r(MTMPercentage.f_MTMPID)))
        Servlets.Add(MTMPercentage.SERVLET_ADD_MTMPERCENTAGE, AddressOf SaveMtmRule)
        Servlets.Add(MTMPercentage.SERVLET_EDIT_MTMPERCENTAGE, AddressOf SaveMtmRule)
        Servlets.Add(MTMPercentage.SERVLET_DELETE_MTMPERCENTAGE, Function(r) Delete(MtmRules, r(MTMPercentage.f_MTMPID), "MTM percentage"))
        Servlets.Add("ListMtmBlockUsers", AddressOf ListBlockedUsers)
        Servlets.Add("DeleteMtmTradingRight", AddressOf UnblockUsers)

        Servlets.Add(UserConstants.URL_LIST_USER_STOCKS, AddressOf ListHoldings)
        Servlets.Add("DpSquareOff", AddressOf DpSquareOff)
        Servlets.Add(UserDPBean.URL_LIST_DP, Function(r) MasterList(Participants))
        Servlets.Add(UserDPBean.URL_PRE_EDIT_DP, AddressOf PreEditDP)
        Servlets.Add(UserDPBean.URL_EDIT_DP, AddressOf EditDP)
        Servlets.Add("GetDmatDetails", AddressOf DematDetails)

        Servlets.Add(UserBankBean.URL_LIST_BANK, Function(r) MasterList(Banks))
        Servlets.Add(UserBankBean.URL_PRE_EDIT_BANK, AddressOf PreEditBank)
        Servlets.Add(UserBankBean.URL_EDIT_BANK, AddressOf EditBank)
        Servlets.Add(AddUserBankTransaction.SERVLET_NAME_ADDUSERBANKDETAIL, AddressOf AddUserBank)
        Servlets.Add("ListUserBank", AddressOf ListUserBanks)
        Servlets.Add("EditUserBank", AddressOf EditUserBank)

        Servlets.Add(OrderConstants.URL_ADD_EXERCISE, AddressOf SaveExercise)
        Servlets.Add(OrderConstants.URL_EDIT_EXERCISE, AddressOf SaveExercise)
        Servlets.Add(OrderConstants.URL_LIST_EXERCISE, AddressOf ListExercises)
        Servlets.Add(Exercise.SERVLET_NAME_PRE_EDIT_EXERCISE, Function(r) PreEdit(Exercises, r(Exercise.EX_ID)))
        Servlets.Add(Exercise.SERVLET_NAME_DELETE_EXERCISE, AddressOf CancelExercises)

        Servlets.Add(OrderConstants.URL_LIST_AUCTION, AddressOf ListAuctions)
        Servlets.Add(AuctionConstants.URL_PREADD_AUCTION_ORDER, AddressOf PreAddAuctionOrder)
        Servlets.Add(OrderConstants.URL_ADD_ORDER, AddressOf AddAuctionOrder)
    End Sub

#Region "Shared helpers"

    Private Function Amount(ByVal pstrHundredths As String) As Double
        Return Servlets.ToDouble(pstrHundredths) / General.AMOUNT_FACTOR
    End Function

    ''' <summary>
    ''' The user a back-office id (or login id) names, when the caller may act for him: an
    ''' administrator for anyone, a user for himself. Blank names the caller.
    ''' </summary>
    Public Function Account(ByVal pobjRequest As ServletRequest, ByVal pstrName As String) As User
        If pstrName.Trim = "" Then Return pobjRequest.User
        Dim lobjUser As User = Store.Users.FirstOrDefault(Function(u) String.Equals(u.BackOfficeId, pstrName.Trim, StringComparison.OrdinalIgnoreCase) _
            OrElse String.Equals(u.LoginId, pstrName.Trim, StringComparison.OrdinalIgnoreCase))
        If lobjUser Is Nothing OrElse Not Store.Sees(pobjRequest.User, lobjUser) Then Return Nothing
        Return lobjUser
    End Function

    ''' <summary>A filter value matches when it is blank, "0" (All) or equal.</summary>
    Private Function Matches(ByVal pstrFilter As String, ByVal pstrValue As String) As Boolean
        Return pstrFilter.Trim = "" OrElse pstrFilter.Trim = "0" OrElse String.Equals(pstrFilter.Trim, pstrValue, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The view form of one record, with the user's back-office and login id beside its fields.
    ''' </summary>
    Private Function PreEdit(ByVal pobjRecords As List(Of MoneyRecord), ByVal pstrId As String) As String
        SyncLock Store.Lock
            Dim lobjRecord As MoneyRecord = pobjRecords.FirstOrDefault(Function(r) CStr(r.Id) = pstrId.Trim)
            If lobjRecord Is Nothing Then Return Servlets.Failure("Record " & pstrId & " does not exist")
            Dim lobjValues As New Dictionary(Of String, String)(lobjRecord.Values)
            If lobjRecord.User IsNot Nothing Then
                lobjValues(UserBean.f_BackOfficeId) = lobjRecord.User.BackOfficeId
                lobjValues(UserBean.f_LoginId) = lobjRecord.User.LoginId
            End If
            Return Servlets.View(lobjValues)
        End SyncLock
    End Function

    Private Function Delete(ByVal pobjRecords As List(Of MoneyRecord), ByVal pstrIds As String, ByVal pstrWhat As String) As String
        Dim lobjIds As List(Of String) = pstrIds.Split(","c).Select(Function(i) i.Trim).Where(Function(i) i <> "").ToList
        SyncLock Store.Lock
            If pobjRecords.RemoveAll(Function(r) lobjIds.Contains(CStr(r.Id))) = 0 Then Return Servlets.Failure(pstrWhat & " " & pstrIds & " does not exist")
        End SyncLock
        Return Servlets.Success(pstrWhat & " deleted")
    End Function

    ''' <summary>"0||count~id|name~...": the masters frmDPAccount and frmBankAccount read from record 1 on.</summary>
    Private Function MasterList(ByVal pstrRows As String()()) As String
        Return General.SUCCESS_FLAG & "||" & pstrRows.Length & String.Concat(pstrRows.Select(Function(r) "~" & String.Join("|", r)))
    End Function

    Private Function ScripName(ByVal pobjScrip As Scrip) As String
        Return If(pobjScrip.Series <> "", pobjScrip.Series, pobjScrip.DisplayExpiry)
    End Function

#End Region

#Region "Deposits and margins"

    ''' <summary>exchange^market^segment of a deposit row; blank parts cover every value.</summary>
    Private Function DepositKey(ByVal pobjDeposit As MoneyRecord) As String
        Return pobjDeposit(UserDepositBean.f_Exchange) & "^" & pobjDeposit(UserDepositBean.f_Market) & "^" & pobjDeposit(UserDepositBean.f_Segment)
    End Function

    Private Function Covers(ByVal pobjDeposit As MoneyRecord, ByVal pobjPosition As Trading.Position) As Boolean
        Return pobjDeposit.User Is pobjPosition.User AndAlso Matches(pobjDeposit(UserDepositBean.f_Exchange), pobjPosition.Scrip.Exchange) _
            AndAlso Matches(pobjDeposit(UserDepositBean.f_Market), pobjPosition.Scrip.Market) AndAlso Matches(pobjDeposit(UserDepositBean.f_Segment), pobjPosition.Scrip.Segment)
    End Function

    ''' <summary>
    ''' The contract margin for the position: a rule of its exchange, market, segment (blank =
    ''' any), symbol (blank = any) and user (blank = everyone), the one naming the symbol first.
    ''' </summary>
    Private Function MarginRule(ByVal pobjUser As User, ByVal pobjScrip As Scrip) As MoneyRecord
        Return ContractMargins.Where(Function(r) Matches(r(ContractMarginBean.f_ExId), pobjScrip.Exchange) AndAlso Matches(r(CONTRACT_MARGIN_MARKET), pobjScrip.Market) _
            AndAlso Matches(r(ContractMarginBean.f_SegmentId), pobjScrip.Segment) AndAlso Matches(r(ContractMarginBean.f_Symbol), pobjScrip.Symbol) _
            AndAlso Matches(r(UserBean.f_BackOfficeId), pobjUser.BackOfficeId)).OrderByDescending(Function(r) r(ContractMarginBean.f_Symbol).Trim <> "").FirstOrDefault
    End Function

    ''' <summary>
    ''' The part of a position's value blocked as margin: the rule's percentage (CMValue, or for
    ''' delivery its Delivery Value CMFIELD1 when set), else the default.
    ''' </summary>
    Private Function MarginPart(ByVal pobjUser As User, ByVal pobjScrip As Scrip, ByVal pstrDelivery As String) As Double
        Dim lobjRule As MoneyRecord = MarginRule(pobjUser, pobjScrip)
        If lobjRule Is Nothing Then Return DEFAULT_MARGIN_PART
        If pstrDelivery = General.YESNO_Y AndAlso Amount(lobjRule(ContractMarginBean.f_Field1)) > 0 Then Return Amount(lobjRule(ContractMarginBean.f_Field1)) / 100
        If Amount(lobjRule(ContractMarginBean.f_Value)) > 0 Then Return Amount(lobjRule(ContractMarginBean.f_Value)) / 100
        Return DEFAULT_MARGIN_PART
    End Function

    Private Function Margin(ByVal pobjPosition As Trading.Position) As Double
        Return Math.Abs(pobjPosition.NetQuantity * pobjPosition.Scrip.Ltp) * MarginPart(pobjPosition.User, pobjPosition.Scrip, pobjPosition.Delivery)
    End Function

    ''' <summary>The margin of the positions the deposit pays for: those it covers and no deposit naming more of their key covers.</summary>
    Private Function MarginUsed(ByVal pobjDeposit As MoneyRecord) As Double
        Return Trading.Positions(pobjDeposit.User).Where(Function(p) PaidFrom(p) Is pobjDeposit).Sum(Function(p) Margin(p))
    End Function

    Private Function PaidFrom(ByVal pobjPosition As Trading.Position) As MoneyRecord
        Return Deposits.Where(Function(d) Covers(d, pobjPosition)).OrderByDescending(Function(d) DepositKey(d).Replace("^", "").Length).FirstOrDefault
    End Function

    Private Function FreeBalance(ByVal pobjDeposit As MoneyRecord) As Double
        Return Math.Round(Amount(pobjDeposit(UserDepositBean.f_Deposit)) - MarginUsed(pobjDeposit), 2)
    End Function

    Private Function DepositName(ByVal pobjDeposit As MoneyRecord) As String
        Dim lstrParts As New List(Of String)
        If pobjDeposit(UserDepositBean.f_Exchange) <> "" Then lstrParts.Add(Market.ExchangeName(pobjDeposit(UserDepositBean.f_Exchange)))
        If pobjDeposit(UserDepositBean.f_Market) <> "" Then lstrParts.Add(Market.MarketName(pobjDeposit(UserDepositBean.f_Market)))
        If pobjDeposit(UserDepositBean.f_Segment) <> "" Then lstrParts.Add(Market.SegmentName(pobjDeposit(UserDepositBean.f_Segment)))
        Return If(lstrParts.Count = 0, "All", String.Join(" ", lstrParts))
    End Function

    ''' <summary>
    ''' The deposits of the accounts asked for (USBackOfficeId, exchange, market, segment), one row
    ''' each; frmListUserDeposit opens the first column's id.
    ''' </summary>
    Public Function ListDeposits(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Account", "Login Id", "Category", "Exchange", "Market", "Segment", "Deposit:" & ListReply.NUMBER, _
            "Actual Amount:" & ListReply.NUMBER, "Factor:" & ListReply.NUMBER, "Free Balance:" & ListReply.NUMBER)
        SyncLock Store.Lock
            For Each lobjDeposit As MoneyRecord In Deposits.Where(Function(d) Store.Sees(pobjRequest.User, d.User) AndAlso Matches(pobjRequest(UserBean.f_BackOfficeId), d.User.BackOfficeId) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMEXCHANGE), d(UserDepositBean.f_Exchange)) AndAlso Matches(pobjRequest(SearchConstants.PARAMMARKET), d(UserDepositBean.f_Market)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMSEGMENT), d(UserDepositBean.f_Segment)))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjDeposit.Id)}, {"Account", lobjDeposit.User.BackOfficeId}, {"Login Id", lobjDeposit.User.LoginId}, _
                    {"Category", If(lobjDeposit(UserDepositBean.f_Category) = General.CTGRY_COMMODITIES_VALUE, General.CTGRY_COMMODITIES, If(lobjDeposit(UserDepositBean.f_Category) = "", "", General.CTGRY_SECURITIES))}, _
                    {"Exchange", Market.ExchangeName(lobjDeposit(UserDepositBean.f_Exchange))}, {"Market", Market.MarketName(lobjDeposit(UserDepositBean.f_Market))}, _
                    {"Segment", Market.SegmentName(lobjDeposit(UserDepositBean.f_Segment))}, {"Deposit", Servlets.Number(Amount(lobjDeposit(UserDepositBean.f_Deposit)))}, _
                    {"Actual Amount", Servlets.Number(Amount(lobjDeposit(UserDepositBean.f_Amount1)))}, {"Factor", Servlets.Number(Amount(lobjDeposit(UserDepositBean.f_Amount2)))}, _
                    {"Free Balance", Servlets.Number(FreeBalance(lobjDeposit))}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

    ''' <summary>
    ''' Every deposit row of the user whose row UDID names: names in record 2, one value record
    ''' per row from record 3, and an empty record last (frmUserDeposit.btnSave counts the old rows as the
    ''' records less ROW_DATA_START less one); record 0 field 3 is his back-office id (PopulateForm).
    ''' </summary>
    Public Function PreEditDeposit(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjDeposit As MoneyRecord = Deposits.FirstOrDefault(Function(d) CStr(d.Id) = pobjRequest(UserDepositBean.f_Id).Trim AndAlso Store.Sees(pobjRequest.User, d.User))
            If lobjDeposit Is Nothing Then Return Servlets.Failure("User deposit " & pobjRequest(UserDepositBean.f_Id) & " does not exist")
            Dim lobjRows As List(Of MoneyRecord) = Deposits.Where(Function(d) d.User Is lobjDeposit.User).ToList
            Dim lobjNames As List(Of String) = lobjRows.SelectMany(Function(d) d.Values.Keys).Distinct(StringComparer.OrdinalIgnoreCase).ToList
            Return General.SUCCESS_FLAG & "||" & lobjRows.Count & "|" & Servlets.Clean(lobjDeposit.User.BackOfficeId) & "~" & lobjRows.Count & "|~" & _
                String.Join("|", lobjNames.Select(AddressOf Servlets.Clean)) & String.Concat(lobjRows.Select(Function(d) "~" & String.Join("|", lobjNames.Select(Function(n) Servlets.Clean(d(n)))))) & "~"
        End SyncLock
    End Function

    ''' <summary>
    ''' AddUserDeposit and EditUserDeposit (frmUserDeposit.btnSave): rowcount rows of UDID, UDUSID,
    ''' UDDepositLevel, UDOrderType, UDCategory, UDExchange, UDMARKET, UDSEGMENT, UDDeposit (x100),
    ''' UDAmount1, UDAmount2 ... each with its row number, and USBackOfficeId of the user. A row
    ''' with a UDID replaces that row; the others are added.
    ''' </summary>
    Public Function SaveDeposits(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("Please enter a valid user")
        Dim lintRows As Integer = CInt(Servlets.ToLong(pobjRequest(UserConstants.PARAMROWCOUNT)))
        SyncLock Store.Lock
            For lintRow As Integer = 0 To lintRows - 1
                Dim lobjRow As New MoneyRecord
                lobjRow.Take(pobjRequest, CStr(lintRow), GetType(UserDepositBean))
                Dim lobjDeposit As MoneyRecord = Deposits.FirstOrDefault(Function(d) d.User Is lobjUser AndAlso CStr(d.Id) = lobjRow(UserDepositBean.f_Id).Trim)
                If lobjDeposit Is Nothing Then
                    If Amount(lobjRow(UserDepositBean.f_Deposit)) = 0 Then Continue For
                    lobjDeposit = New MoneyRecord With {.Id = Store.NextId, .User = lobjUser}
                    Deposits.Add(lobjDeposit)
                End If
                lobjDeposit.Values = lobjRow.Values
                lobjDeposit(UserDepositBean.f_Id) = CStr(lobjDeposit.Id)
                lobjDeposit(UserDepositBean.f_UsId) = CStr(lobjUser.Id)
            Next
        End SyncLock
        Return Servlets.Success("User deposit saved")
    End Function

    Private Function FindDeposit(ByVal pobjRequest As ServletRequest) As MoneyRecord
        Return Deposits.FirstOrDefault(Function(d) CStr(d.Id) = pobjRequest(UserDepositBean.f_Id).Trim AndAlso Store.Sees(pobjRequest.User, d.User))
    End Function

    ''' <summary>
    ''' frmDepositDetails (UDID, depositdetailtype): FREE lists the deposit, the transfers in and
    ''' out, the margin blocked and the free balance last (column 1 of the last row); REMAINING
    ''' lists the margin each open position it covers blocks.
    ''' </summary>
    Public Function DepositDetails(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjDeposit As MoneyRecord = FindDeposit(pobjRequest)
            If lobjDeposit Is Nothing Then Return Servlets.Failure("User deposit " & pobjRequest(UserDepositBean.f_Id) & " does not exist")
            If pobjRequest(UserConstants.PARAMDEPOSITDETAILTYPE) = UserConstants.PARAMVALUEDEPOSITDETAILTYPEFREE Then
                Dim lobjList As New ListReply("Particulars", "Amount:" & ListReply.NUMBER)
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Particulars", "Deposit " & DepositName(lobjDeposit)}, {"Amount", Servlets.Number(Amount(lobjDeposit(UserDepositBean.f_Deposit)))}})
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Particulars", "Margin Blocked"}, {"Amount", Servlets.Number(MarginUsed(lobjDeposit))}})
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Particulars", "Free Balance"}, {"Amount", Servlets.Number(FreeBalance(lobjDeposit))}})
                Return lobjList.Reply()
            End If
            Dim lobjMargins As New ListReply("Symbol", "Series/Expiry", "Net Qty:" & ListReply.NUMBER, "LTP:" & ListReply.NUMBER, "Exposure:" & ListReply.NUMBER, _
                "Margin %:" & ListReply.NUMBER, "Margin:" & ListReply.NUMBER)
            For Each lobjPosition As Trading.Position In Trading.Positions(lobjDeposit.User).Where(Function(p) p.NetQuantity <> 0 AndAlso PaidFrom(p) Is lobjDeposit)
                With lobjPosition
                    lobjMargins.AddRow(New Dictionary(Of String, String) From {{"Symbol", .Scrip.Symbol}, {"Series/Expiry", ScripName(.Scrip)}, {"Net Qty", CStr(.NetQuantity)}, _
                        {"LTP", .Scrip.Text(.Scrip.Ltp)}, {"Exposure", Servlets.Number(Math.Abs(.NetQuantity * .Scrip.Ltp))}, {"Margin %", Servlets.Number(MarginPart(.User, .Scrip, .Delivery) * 100)}, _
                        {"Margin", Servlets.Number(Margin(lobjPosition))}})
                End With
            Next
            Return lobjMargins.Reply()
        End SyncLock
    End Function

    ''' <summary>
    ''' frmTransferDeposit's start: record 1 the free balance, then one record per place the
    ''' amount can go (category, exchange, market, segment, name): every exchange, market and
    ''' segment traded here but the deposit's own.
    ''' </summary>
    Public Function PreTransfer(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjDeposit As MoneyRecord = FindDeposit(pobjRequest)
            If lobjDeposit Is Nothing Then Return Servlets.Failure("User deposit " & pobjRequest(UserDepositBean.f_Id) & " does not exist")
            Dim lobjRecords As New List(Of String) From {General.SUCCESS_FLAG & "|", Servlets.Number(FreeBalance(lobjDeposit))}
            For Each lstrKey As String In Market.Scrips.Select(Function(s) s.Exchange & "^" & s.Market & "^" & s.Segment).Distinct.Where(Function(k) k <> DepositKey(lobjDeposit))
                Dim lstrParts() As String = lstrKey.Split("^"c)
                Dim lstrCategory As String = If(lstrParts(1) = General.MKT_COMMODITIES_VALUE, General.CTGRY_COMMODITIES_VALUE, General.CTGRY_SECURITIES_VALUE)
                lobjRecords.Add(String.Join("|", lstrCategory, lstrParts(0), lstrParts(1), lstrParts(2), Market.ExchangeName(lstrParts(0)) & " " & Market.MarketName(lstrParts(1)) & " " & Market.SegmentName(lstrParts(2))))
            Next
            Return String.Join("~", lobjRecords)
        End SyncLock
    End Function

    ''' <summary>
    ''' TransferUserDeposit: UDID, transactiontype (T transfer, P payout), the amount, and for a
    ''' transfer the category, exchange, market and segment it goes to (added to the user's row
    ''' there, or a new row). No more than the free balance leaves the deposit.
    ''' </summary>
    Public Function Transfer(ByVal pobjRequest As ServletRequest) As String
        Dim ldblAmount As Double = Servlets.ToDouble(pobjRequest(UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT))
        Dim lblnPayout As Boolean = pobjRequest(UserConstants.PARAMTRANSACTIONTYPE) = UserConstants.TRANSACTION_TYPE_PAYOUT
        SyncLock Store.Lock
            Dim lobjDeposit As MoneyRecord = FindDeposit(pobjRequest)
            If lobjDeposit Is Nothing Then Return Servlets.Failure("User deposit " & pobjRequest(UserDepositBean.f_Id) & " does not exist")
            If ldblAmount <= 0 Then Return Servlets.Failure("Amount cannot be less than zero")
            If ldblAmount > FreeBalance(lobjDeposit) + 0.001 Then Return Servlets.Failure("Amount cannot be greater than the free balance " & Servlets.Number(FreeBalance(lobjDeposit)))
            Dim lobjTarget As MoneyRecord = Nothing
            If Not lblnPayout Then
                Dim lstrExchange As String = pobjRequest(UserConstants.PARAMUSERDEPOSITTOEXCHANGE)
                Dim lstrMarket As String = pobjRequest(UserConstants.PARAMUSERDEPOSITTOMARKET)
                Dim lstrSegment As String = pobjRequest(UserConstants.PARAMUSERDEPOSITTOSEGMENT)
                If lstrExchange = "" Then Return Servlets.Failure("Transfer to missing")
                lobjTarget = Deposits.FirstOrDefault(Function(d) d.User Is lobjDeposit.User AndAlso DepositKey(d) = lstrExchange & "^" & lstrMarket & "^" & lstrSegment)
                If lobjTarget Is Nothing Then
                    lobjTarget = New MoneyRecord With {.Id = Store.NextId, .User = lobjDeposit.User}
                    For Each lstrName As String In {UserDepositBean.f_UsId, UserDepositBean.f_DepositLevel, UserDepositBean.f_OrderType}
                        lobjTarget(lstrName) = lobjDeposit(lstrName)
                    Next
                    lobjTarget(UserDepositBean.f_Id) = CStr(lobjTarget.Id)
                    lobjTarget(UserDepositBean.f_Category) = pobjRequest(UserConstants.PARAMUSERDEPOSITTOCATEGORY)
                    lobjTarget(UserDepositBean.f_Exchange) = lstrExchange
                    lobjTarget(UserDepositBean.f_Market) = lstrMarket
                    lobjTarget(UserDepositBean.f_Segment) = lstrSegment
                    lobjTarget(UserDepositBean.f_Amount2) = CStr(General.AMOUNT_FACTOR)
                    Deposits.Add(lobjTarget)
                End If
                AddToDeposit(lobjTarget, ldblAmount)
            End If
            AddToDeposit(lobjDeposit, -ldblAmount)
            Dim lobjTransaction As New MoneyRecord With {.Id = Store.NextId, .User = lobjDeposit.User}
            lobjTransaction(UserDepositBean.f_Id) = CStr(lobjDeposit.Id)
            lobjTransaction(UserConstants.PARAMTRANSACTIONTYPE) = pobjRequest(UserConstants.PARAMTRANSACTIONTYPE)
            lobjTransaction(UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT) = Servlets.Number(ldblAmount)
            lobjTransaction("At") = Now.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
            If lobjTarget IsNot Nothing Then lobjTransaction("To") = CStr(lobjTarget.Id)
            DepositTransactions.Add(lobjTransaction)
            If lblnPayout Then Return Servlets.Success("Payout of " & Servlets.Number(ldblAmount) & " requested from " & DepositName(lobjDeposit))
            Return Servlets.Success(Servlets.Number(ldblAmount) & " transferred from " & DepositName(lobjDeposit) & " to " & DepositName(lobjTarget))
        End SyncLock
    End Function

    ''' <summary>Deposit and actual amount move together (the factor stays).</summary>
    Private Sub AddToDeposit(ByVal pobjDeposit As MoneyRecord, ByVal pdblAmount As Double)
        pobjDeposit(UserDepositBean.f_Deposit) = Servlets.Number((Amount(pobjDeposit(UserDepositBean.f_Deposit)) + pdblAmount) * General.AMOUNT_FACTOR, 0)
        pobjDeposit(UserDepositBean.f_Amount1) = Servlets.Number((Amount(pobjDeposit(UserDepositBean.f_Amount1)) + pdblAmount) * General.AMOUNT_FACTOR, 0)
    End Sub

    ''' <summary>
    ''' frmUserMarginDetail (USBackOfficeId, USLOGINID): two lists in one reply. The deposits (ID,
    ''' the key mask and key that pick their margin rows, free balance) and then the margin each
    ''' open position blocks, its first column exchange^market^segment^ (the screen drops the
    ''' last character before matching a deposit's key, so every margin row carries one: no
    ''' totals row).
    ''' </summary>
    Public Function ListMargins(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("Client " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
        Dim lobjDeposits As New ListReply("ID:" & ListReply.NUMBER, "Key Mask:" & ListReply.HIDDEN, "Key:" & ListReply.HIDDEN, "Deposit For", "Deposit:" & ListReply.NUMBER, _
            "Margin Blocked:" & ListReply.NUMBER, "Free Balance:" & ListReply.NUMBER)
        Dim lobjMargins As New ListReply("Key:" & ListReply.HIDDEN, "Account", "Exchange", "Segment", "Symbol", "Series/Expiry", "Net Qty:" & ListReply.NUMBER, "LTP:" & ListReply.NUMBER, _
            "Exposure:" & ListReply.NUMBER, "Margin %:" & ListReply.NUMBER, "Margin:" & ListReply.NUMBER)
        SyncLock Store.Lock
            For Each lobjDeposit As MoneyRecord In Deposits.Where(Function(d) d.User Is lobjUser)
                Dim lstrMask As String = String.Concat(DepositKey(lobjDeposit).Split("^"c).Select(Function(p) If(p = "", General.YESNO_N, General.YESNO_Y)))
                lobjDeposits.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjDeposit.Id)}, {"Key Mask", lstrMask}, {"Key", DepositKey(lobjDeposit)}, _
                    {"Deposit For", DepositName(lobjDeposit)}, {"Deposit", Servlets.Number(Amount(lobjDeposit(UserDepositBean.f_Deposit)))}, _
                    {"Margin Blocked", Servlets.Number(MarginUsed(lobjDeposit))}, {"Free Balance", Servlets.Number(FreeBalance(lobjDeposit))}})
            Next
            For Each lobjPosition As Trading.Position In Trading.Positions(lobjUser).Where(Function(p) p.User Is lobjUser AndAlso p.NetQuantity <> 0)
                With lobjPosition
                    Dim ldblValue As Double = Math.Abs(.NetQuantity * .Scrip.Ltp)
                    lobjMargins.AddRow(New Dictionary(Of String, String) From {{"Key", .Scrip.Exchange & "^" & .Scrip.Market & "^" & .Scrip.Segment & "^"}, {"Account", .User.BackOfficeId}, _
                        {"Exchange", Market.ExchangeName(.Scrip.Exchange)}, {"Segment", Market.SegmentName(.Scrip.Segment)}, {"Symbol", .Scrip.Symbol}, {"Series/Expiry", ScripName(.Scrip)}, _
                        {"Net Qty", CStr(.NetQuantity)}, {"LTP", .Scrip.Text(.Scrip.Ltp)}, {"Exposure", Servlets.Number(ldblValue)}, _
                        {"Margin %", Servlets.Number(MarginPart(.User, .Scrip, .Delivery) * 100)}, {"Margin", Servlets.Number(Margin(lobjPosition))}})
                End With
            Next
        End SyncLock
        Return lobjDeposits.Reply() & "~" & lobjMargins.Reply()
    End Function

#End Region

#Region "Contract margins"

    ''' <summary>
    ''' 033 ListContractMargin's search: exchange, segment, market, symbol, series,
    ''' instrumenttype, account, CMID; the first column is the id its Edit and Delete send.
    ''' </summary>
    Public Function ListContractMargins(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Account", "Symbol", "Series", "Margin %:" & ListReply.NUMBER, "Delivery Margin %:" & ListReply.NUMBER, "Exchange", _
            "Market", "Segment", "Instrument", "Margin Type")
        SyncLock Store.Lock
            For Each lobjRule As MoneyRecord In ContractMargins.Where(Function(r) Matches(pobjRequest(SearchConstants.PARAMEXCHANGE), r(ContractMarginBean.f_ExId)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMMARKET), r(CONTRACT_MARGIN_MARKET)) AndAlso Matches(pobjRequest(SearchConstants.PARAMSEGMENT), r(ContractMarginBean.f_SegmentId)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMSYMBOL), r(ContractMarginBean.f_Symbol)) AndAlso Matches(pobjRequest(SearchConstants.PARAMACCOUNT), r(UserBean.f_BackOfficeId)) _
                    AndAlso Matches(pobjRequest(ContractMarginBean.f_Id), CStr(r.Id)))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjRule.Id)}, {"Account", lobjRule(UserBean.f_BackOfficeId)}, _
                    {"Exchange", Market.ExchangeName(lobjRule(ContractMarginBean.f_ExId))}, {"Market", Market.MarketName(lobjRule(CONTRACT_MARGIN_MARKET))}, _
                    {"Segment", Market.SegmentName(lobjRule(ContractMarginBean.f_SegmentId))}, {"Instrument", lobjRule(ContractMarginBean.f_InstrumentName)}, _
                    {"Symbol", lobjRule(ContractMarginBean.f_Symbol)}, {"Series", lobjRule(ContractMarginBean.f_Series)}, {"Margin Type", General.MARGIN_TYPE_PERCENTAGE}, _
                    {"Margin %", Servlets.Number(Amount(lobjRule(ContractMarginBean.f_Value)))}, {"Delivery Margin %", Servlets.Number(Amount(lobjRule(ContractMarginBean.f_Field1)))}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

    ''' <summary>
    ''' AddContractMargin and EditContractMargin: the names and values of 033 ContractMargin's
    ''' record (CMEXID, CMMarketId, CMSegmentId, CMSymbol, CMValue x100 ...); CMID names the one
    ''' an edit replaces.
    ''' </summary>
    Public Function SaveContractMargin(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest(ContractMarginBean.f_ExId).Trim = "" Then Return Servlets.Failure("Please select an Exchange")
        If Amount(pobjRequest(ContractMarginBean.f_Value)) <= 0 OrElse Amount(pobjRequest(ContractMarginBean.f_Value)) > 100 OrElse Amount(pobjRequest(ContractMarginBean.f_Field1)) > 100 Then Return Servlets.Failure("Margin value must be a percentage above 0 and up to 100")
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
        Return Save(ContractMargins, pobjRequest, ContractMarginBean.f_Id, If(pobjRequest(UserBean.f_BackOfficeId).Trim = "", Nothing, lobjUser), "Contract margin", Nothing)
    End Function

    Private Function Save(ByVal pobjRecords As List(Of MoneyRecord), ByVal pobjRequest As ServletRequest, ByVal pstrIdName As String, ByVal pobjUser As User, ByVal pstrWhat As String, ByRef pobjSaved As MoneyRecord) As String
        SyncLock Store.Lock
            Dim lobjRecord As MoneyRecord = pobjRecords.FirstOrDefault(Function(r) CStr(r.Id) = pobjRequest(pstrIdName).Trim)
            If lobjRecord Is Nothing Then
                If pobjRequest(pstrIdName).Trim <> "" AndAlso pobjRequest(pstrIdName).Trim <> "0" Then Return Servlets.Failure(pstrWhat & " " & pobjRequest(pstrIdName) & " does not exist")
                lobjRecord = New MoneyRecord With {.Id = Store.NextId}
                pobjRecords.Add(lobjRecord)
            End If
            lobjRecord.Take(pobjRequest)
            lobjRecord.User = pobjUser
            lobjRecord(pstrIdName) = CStr(lobjRecord.Id)
            If pobjUser IsNot Nothing Then lobjRecord(UserBean.f_BackOfficeId) = pobjUser.BackOfficeId
            pobjSaved = lobjRecord
            Return Servlets.Success(pstrWhat & " " & lobjRecord.Id & " saved")
        End SyncLock
    End Function

    ''' <summary>
    ''' frmExchangeSpanMargin (Exchange, Market ids): each scrip of that exchange and market with
    ''' the margin the caller pays on one lot of it.
    ''' </summary>
    Public Function ContractMarginsForUser(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("Symbol", "Series/Expiry", "Instrument", "Market Lot:" & ListReply.NUMBER, "LTP:" & ListReply.NUMBER, "Lot Value:" & ListReply.NUMBER, _
            "Intraday Margin %:" & ListReply.NUMBER, "Intraday Per Lot:" & ListReply.NUMBER, "Delivery Margin %:" & ListReply.NUMBER, "Delivery Per Lot:" & ListReply.NUMBER)
        SyncLock Store.Lock
            For Each lobjScrip As Scrip In Market.Scrips.Where(Function(s) Matches(pobjRequest("Exchange"), s.Exchange) AndAlso Matches(pobjRequest("Market"), s.Market))
                Dim ldblLotValue As Double = lobjScrip.Lot * lobjScrip.Ltp
                Dim ldblIntraday As Double = MarginPart(pobjRequest.User, lobjScrip, General.YESNO_N)
                Dim ldblDelivery As Double = MarginPart(pobjRequest.User, lobjScrip, General.YESNO_Y)
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Symbol", lobjScrip.Symbol}, {"Series/Expiry", ScripName(lobjScrip)}, {"Instrument", lobjScrip.InstrumentType}, _
                    {"Market Lot", CStr(lobjScrip.Lot)}, {"LTP", lobjScrip.Text(lobjScrip.Ltp)}, {"Lot Value", Servlets.Number(ldblLotValue)}, _
                    {"Intraday Margin %", Servlets.Number(ldblIntraday * 100)}, {"Intraday Per Lot", Servlets.Number(ldblLotValue * ldblIntraday)}, _
                    {"Delivery Margin %", Servlets.Number(ldblDelivery * 100)}, {"Delivery Per Lot", Servlets.Number(ldblLotValue * ldblDelivery)}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

#End Region

#Region "MTM rules and blocked users"

    ''' <summary>
    ''' 033 ListMarkToMarket (exchange, market, segment, account, MTMPID): column 8 holds the
    ''' warning percents (x10000, comma separated) that the screen turns into percents.
    ''' </summary>
    Public Function ListMtmRules(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Account", "Login Id", "Exchange", "Market", "Segment", "Level", "Cut Off %:" & ListReply.NUMBER, "Warning %", "Category")
        SyncLock Store.Lock
            For Each lobjRule As MoneyRecord In MtmRules.Where(Function(r) Matches(pobjRequest(SearchConstants.PARAMEXCHANGE), r(MTMPercentage.f_MTMPExchangeId)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMMARKET), r(MTMPercentage.f_MTMPMarketId)) AndAlso Matches(pobjRequest(SearchConstants.PARAMSEGMENT), r(MTMPercentage.f_MTMPSegmentId)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMACCOUNT), If(r.User Is Nothing, "", r.User.BackOfficeId)) AndAlso Matches(pobjRequest(MTMPercentage.f_MTMPID), CStr(r.Id)))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjRule.Id)}, {"Account", If(lobjRule.User Is Nothing, "", lobjRule.User.BackOfficeId)}, _
                    {"Login Id", If(lobjRule.User Is Nothing, "", lobjRule.User.LoginId)}, {"Exchange", Market.ExchangeName(lobjRule(MTMPercentage.f_MTMPExchangeId))}, _
                    {"Market", Market.MarketName(lobjRule(MTMPercentage.f_MTMPMarketId))}, {"Segment", Market.SegmentName(lobjRule(MTMPercentage.f_MTMPSegmentId))}, _
                    {"Level", If(lobjRule(MTMPercentage.f_MTMPLevel) = "1", "Individual", "Group")}, {"Cut Off %", Servlets.Number(CutOff(lobjRule))}, _
                    {"Warning %", lobjRule(MTMPercentage.f_MTMPWarningPercents)}, {"Category", lobjRule(MTMPercentage.f_MTMPCategory)}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

    Private Function CutOff(ByVal pobjRule As MoneyRecord) As Double
        Return Servlets.ToDouble(pobjRule(MTMPercentage.f_MTMPCutOffPercent)) / 10000
    End Function

    ''' <summary>
    ''' AddMtmPercentage and EditMtmPercentage (033 MarkToMarket): MTMPLevel, the user by MTMPUSID,
    ''' USBackOfficeId or USLOGINID, MTMPCutoffPercent (x10000), MTMPWarningPercents ...; MTMPID
    ''' names the one an edit replaces.
    ''' </summary>
    Public Function SaveMtmRule(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Nothing
        If pobjRequest(MTMPercentage.f_MTMPUSId).Trim <> "" Then
            lobjUser = Store.Users.FirstOrDefault(Function(u) CStr(u.Id) = pobjRequest(MTMPercentage.f_MTMPUSId).Trim)
        ElseIf pobjRequest(UserBean.f_BackOfficeId).Trim <> "" OrElse pobjRequest(UserBean.f_LoginId).Trim <> "" Then
            lobjUser = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId) & pobjRequest(UserBean.f_LoginId))
        End If
        If lobjUser Is Nothing AndAlso pobjRequest(MTMPercentage.f_MTMPPFID).Trim = "" AndAlso pobjRequest(SearchConstants.PARAMPROFILENAME).Trim = "" Then Return Servlets.Failure("Please select a valid User")
        If Servlets.ToDouble(pobjRequest(MTMPercentage.f_MTMPCutOffPercent)) <= 0 Then Return Servlets.Failure("Please enter the Cut Off Percentage")
        Dim lobjRule As MoneyRecord = Nothing
        Dim lstrReply As String = Save(MtmRules, pobjRequest, MTMPercentage.f_MTMPID, lobjUser, "Mark to market percentage", lobjRule)
        If lobjRule IsNot Nothing AndAlso lobjUser IsNot Nothing Then lobjRule(MTMPercentage.f_MTMPUSId) = CStr(lobjUser.Id)
        Return lstrReply
    End Function

    ''' <summary>
    ''' Blocks each user whose loss (M2M+PL below 0) has reached an MTM rule's cut-off percent of
    ''' his deposits, then lists the blocked users; column 1 is the id DeleteMtmTradingRight takes.
    ''' </summary>
    Public Function ListBlockedUsers(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("Account", "ID:" & ListReply.NUMBER, "Login Id", "Name", "Deposit:" & ListReply.NUMBER, "M2M+PL:" & ListReply.NUMBER, _
            "Loss %:" & ListReply.NUMBER, "Cut Off %:" & ListReply.NUMBER, "Blocked At")
        SyncLock Store.Lock
            For Each lobjRule As MoneyRecord In MtmRules
                For Each lobjUser As User In Store.Users.Where(Function(u) lobjRule.User Is Nothing OrElse lobjRule.User Is u)
                    Dim ldblDeposit As Double = Deposits.Where(Function(d) d.User Is lobjUser).Sum(Function(d) Amount(d(UserDepositBean.f_Deposit)))
                    Dim ldblResult As Double = Trading.Positions(lobjUser).Where(Function(p) p.User Is lobjUser).Sum(Function(p) p.MarkToMarket + p.Realised)
                    If ldblDeposit <= 0 OrElse -ldblResult * 100 / ldblDeposit < CutOff(lobjRule) Then Continue For
                    If mobjReleased.Contains(lobjUser.Id & "|" & lobjRule.Id) OrElse BlockedUsers.Any(Function(b) b.User Is lobjUser) Then Continue For
                    Dim lobjBlock As New MoneyRecord With {.Id = Store.NextId, .User = lobjUser}
                    lobjBlock("Rule") = CStr(lobjRule.Id)
                    lobjBlock("Deposit") = Servlets.Number(ldblDeposit)
                    lobjBlock("Result") = Servlets.Number(ldblResult)
                    lobjBlock("At") = Now.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
                    BlockedUsers.Add(lobjBlock)
                Next
            Next
            For Each lobjBlock As MoneyRecord In BlockedUsers.Where(Function(b) Store.Sees(pobjRequest.User, b.User))
                Dim lobjRule As MoneyRecord = MtmRules.FirstOrDefault(Function(r) CStr(r.Id) = lobjBlock("Rule"))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"Account", lobjBlock.User.BackOfficeId}, {"ID", CStr(lobjBlock.Id)}, {"Login Id", lobjBlock.User.LoginId}, _
                    {"Name", lobjBlock.User.FirstName & " " & lobjBlock.User.LastName}, {"Deposit", lobjBlock("Deposit")}, {"M2M+PL", lobjBlock("Result")}, _
                    {"Loss %", Servlets.Number(-Servlets.ToDouble(lobjBlock("Result")) * 100 / Servlets.ToDouble(lobjBlock("Deposit")))}, _
                    {"Cut Off %", If(lobjRule Is Nothing, "", Servlets.Number(CutOff(lobjRule)))}, {"Blocked At", lobjBlock("At")}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

    ''' <summary>TRGID: the ids (comma separated) of the blocks to lift; the rule does not block them again.</summary>
    Public Function UnblockUsers(ByVal pobjRequest As ServletRequest) As String
        Dim lobjIds As List(Of String) = pobjRequest(TradingRights.f_Id).Split(","c).Select(Function(i) i.Trim).ToList
        SyncLock Store.Lock
            Dim lobjBlocks As List(Of MoneyRecord) = BlockedUsers.Where(Function(b) lobjIds.Contains(CStr(b.Id)) AndAlso Store.Sees(pobjRequest.User, b.User)).ToList
            If lobjBlocks.Count = 0 Then Return Servlets.Failure("No blocked user " & pobjRequest(TradingRights.f_Id))
            For Each lobjBlock As MoneyRecord In lobjBlocks
                mobjReleased.Add(lobjBlock.User.Id & "|" & lobjBlock("Rule"))
                BlockedUsers.Remove(lobjBlock)
            Next
        End SyncLock
        Return Servlets.Success("Users unblocked")
    End Function

#End Region

#Region "Demat"

    ''' <summary>
    ''' frmUserStocks (USBackOfficeId, USLOGINID): the equity the account holds in demat, the
    ''' delivery buys less the delivery sells of each scrip; the last record is the date the
    ''' holdings are as on ("0|" when the account does not exist).
    ''' </summary>
    Public Function ListHoldings(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return General.SUCCESS_FLAG & "||0|0~0|"
        Dim lobjList As New ListReply("Symbol", "Series", "Token:" & ListReply.NUMBER, "UserId:" & ListReply.HIDDEN, "Account", "Bought:" & ListReply.NUMBER, _
            "Sold:" & ListReply.NUMBER, "Net Available:" & ListReply.NUMBER, "LTP:" & ListReply.NUMBER, "Value:" & ListReply.NUMBER)
        SyncLock Store.Lock
            For Each lobjPosition As Trading.Position In Trading.Positions(lobjUser).Where(Function(p) p.User Is lobjUser AndAlso p.Delivery = General.YESNO_Y _
                    AndAlso p.Scrip.Market = General.MKT_EQUITY_VALUE AndAlso p.NetQuantity > 0)
                With lobjPosition
                    lobjList.AddRow(New Dictionary(Of String, String) From {{"Symbol", .Scrip.Symbol}, {"Series", .Scrip.Series}, {"Token", .Scrip.Token}, {"UserId", CStr(.User.Id)}, _
                        {"Account", .User.BackOfficeId}, {"Bought", CStr(.BuyQuantity)}, {"Sold", CStr(.SellQuantity)}, {"Net Available", CStr(.NetQuantity)}, _
                        {"LTP", .Scrip.Text(.Scrip.Ltp)}, {"Value", Servlets.Number(.NetQuantity * .Scrip.Ltp)}})
                End With
            Next
        End SyncLock
        Return lobjList.Reply() & "~" & Now.ToString("dd-MMM-yyyy", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' DpSquareOff (frmUserStocks): per row i OEDestinationi, OEMarketi, OETokeni, Accounti, Qtyi;
    ''' each row is sold at market for delivery through the order servlet.
    ''' </summary>
    Public Function DpSquareOff(ByVal pobjRequest As ServletRequest) As String
        Dim lobjPlaced As New List(Of String)
        For lintRow As Integer = 0 To CInt(Servlets.ToLong(pobjRequest("NUMBEROFRECORDS"))) - 1
            Dim lstrRow As String = CStr(lintRow)
            Dim lobjOrder As New ServletRequest With {.Name = OrderConstants.URL_ADD_ORDER, .Session = pobjRequest.Session}
            lobjOrder.Fields(OrderBean.f_Token) = pobjRequest("OEToken" & lstrRow)
            lobjOrder.Fields(OrderBean.f_Destination) = pobjRequest("OEDestination" & lstrRow)
            lobjOrder.Fields(OrderBean.f_Market) = pobjRequest("OEMarket" & lstrRow)
            lobjOrder.Fields(OrderBean.f_Volume) = pobjRequest("Qty" & lstrRow)
            lobjOrder.Fields(OrderBean.f_Price) = "0"
            lobjOrder.Fields(OrderBean.f_BuySellIndicator) = General.SELL_VALUE
            lobjOrder.Fields(OrderBean.f_Field3) = General.YESNO_Y
            lobjOrder.Fields(UserBean.f_BackOfficeId) = pobjRequest("Account" & lstrRow)
            Dim lstrReply As String = Trading.AddOrder(lobjOrder)
            If Not lstrReply.StartsWith(General.SUCCESS_FLAG & "|") Then Return lstrReply
            lobjPlaced.Add(lstrReply.Split("|"c)(1))
        Next
        If lobjPlaced.Count = 0 Then Return Servlets.Failure("There is no Stock to Squareoff")
        Return Servlets.Success(String.Join(", ", lobjPlaced))
    End Function

    Private Function DematAccountsOf(ByVal pobjUser As User) As IEnumerable(Of MoneyRecord)
        Return DematAccounts.Where(Function(a) a.User Is pobjUser)
    End Function

    ''' <summary>PreEditDP (DPId, USBackOfficeId): "0||account|system", or the error form when there is none.</summary>
    Public Function PreEditDP(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("Please enter a valid Back Office Id")
        SyncLock Store.Lock
            Dim lobjAccount As MoneyRecord = DematAccountsOf(lobjUser).FirstOrDefault(Function(a) a(UserDPBean.f_DpId) = pobjRequest(UserDPBean.f_DpId))
            If lobjAccount Is Nothing Then Return Servlets.Failure("No DP account of " & lobjUser.BackOfficeId & " with this DP")
            Return General.SUCCESS_FLAG & "||" & Servlets.Clean(lobjAccount(UserDPBean.DPAccountNumber)) & "|" & lobjAccount(UserDPBean.DPSystem)
        End SyncLock
    End Function

    ''' <summary>EditDP (DPId, USBackOfficeId, DPAccountNumber, DPSystem): the account with that DP, added or replaced.</summary>
    Public Function EditDP(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("Please enter a valid Back Office Id")
        If pobjRequest(UserDPBean.DPAccountNumber).Trim = "" Then Return Servlets.Failure("Enter the account number")
        SyncLock Store.Lock
            Dim lobjAccount As MoneyRecord = DematAccountsOf(lobjUser).FirstOrDefault(Function(a) a(UserDPBean.f_DpId) = pobjRequest(UserDPBean.f_DpId))
            If lobjAccount Is Nothing Then
                lobjAccount = New MoneyRecord With {.Id = Store.NextId, .User = lobjUser}
                DematAccounts.Add(lobjAccount)
            End If
            lobjAccount(UserDPBean.f_DpId) = pobjRequest(UserDPBean.f_DpId)
            lobjAccount(UserDPBean.DPAccountNumber) = pobjRequest(UserDPBean.DPAccountNumber).Trim
            lobjAccount(UserDPBean.DPSystem) = pobjRequest(UserDPBean.DPSystem)
        End SyncLock
        Return Servlets.Success("DP account of " & lobjUser.BackOfficeId & " saved")
    End Function

    ''' <summary>
    ''' frmAddDMatAccountNumber: USBackOfficeId and RType 1 list (id, account number, DP,
    ''' system), 2 add newDmatAccNo, 3 change the account lIDs names to newDmatAccNo, 4 delete the
    ''' accounts lDelIDs names (comma separated).
    ''' </summary>
    Public Function DematDetails(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("Please enter a valid Back Office Id")
        Dim lstrNumber As String = pobjRequest("newDmatAccNo").Trim
        SyncLock Store.Lock
            Select Case pobjRequest("RType")
                Case "2"
                    If lstrNumber = "" Then Return Servlets.Failure("Please enter the Account Number")
                    If DematAccountsOf(lobjUser).Any(Function(a) a(UserDPBean.DPAccountNumber) = lstrNumber) Then Return Servlets.Failure("Account Number " & lstrNumber & " already exists")
                    Dim lobjAccount As New MoneyRecord With {.Id = Store.NextId, .User = lobjUser}
                    lobjAccount(UserDPBean.DPAccountNumber) = lstrNumber
                    DematAccounts.Add(lobjAccount)
                    Return Servlets.Success("Account Number added")
                Case "3"
                    Dim lobjAccount As MoneyRecord = DematAccountsOf(lobjUser).FirstOrDefault(Function(a) CStr(a.Id) = pobjRequest("lIDs").Trim)
                    If lobjAccount Is Nothing OrElse lstrNumber = "" Then Return Servlets.Failure("Account Number " & pobjRequest("lIDs") & " cannot be changed")
                    lobjAccount(UserDPBean.DPAccountNumber) = lstrNumber
                    Return Servlets.Success("Account Number changed")
                Case "4"
                    Dim lobjIds As String() = pobjRequest("lDelIDs").Split(","c).Select(Function(i) i.Trim).ToArray
                    If DematAccounts.RemoveAll(Function(a) a.User Is lobjUser AndAlso lobjIds.Contains(CStr(a.Id))) = 0 Then Return Servlets.Failure("No such Account Number")
                    Return Servlets.Success("Account Numbers deleted")
            End Select
            Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Account Number", "DP", "DP System")
            For Each lobjAccount As MoneyRecord In DematAccountsOf(lobjUser)
                Dim lobjParticipant As String() = Participants.FirstOrDefault(Function(p) p(0) = lobjAccount(UserDPBean.f_DpId))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjAccount.Id)}, {"Account Number", lobjAccount(UserDPBean.DPAccountNumber)}, _
                    {"DP", If(lobjParticipant Is Nothing, "", lobjParticipant(1))}, {"DP System", If(lobjAccount(UserDPBean.DPSystem) = "2", "NSDL", If(lobjAccount(UserDPBean.DPSystem) = "1", "CDSL", ""))}})
            Next
            Return lobjList.Reply()
        End SyncLock
    End Function

#End Region

#Region "Bank accounts"

    Private Function BankName(ByVal pstrId As String) As String
        Dim lobjBank As String() = Banks.FirstOrDefault(Function(b) b(0) = pstrId)
        Return If(lobjBank Is Nothing, "", lobjBank(1))
    End Function

    Private Function BankAccountsOf(ByVal pobjUser As User, ByVal pstrBankId As String) As IEnumerable(Of MoneyRecord)
        Return BankAccounts.Where(Function(a) a.User Is pobjUser AndAlso a(UserBankBean.f_BnkId) = pstrBankId)
    End Function

    ''' <summary>PreEditBank (UBBnkId, USBackOfficeId): "0||account", or the error form when there is none.</summary>
    Public Function PreEditBank(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("Please enter a valid Back Office Id")
        SyncLock Store.Lock
            Dim lobjAccount As MoneyRecord = BankAccountsOf(lobjUser, pobjRequest(UserBankBean.f_BnkId)).FirstOrDefault
            If lobjAccount Is Nothing Then Return Servlets.Failure("No account of " & lobjUser.BackOfficeId & " with " & BankName(pobjRequest(UserBankBean.f_BnkId)))
            Return General.SUCCESS_FLAG & "||" & Servlets.Clean(lobjAccount(UserBankBean.BankAccountNumber))
        End SyncLock
    End Function

    ''' <summary>EditBank (UBBnkId, USBackOfficeId, UBFIELD4 the account number): added or replaced.</summary>
    Public Function EditBank(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRecord As New MoneyRecord
        lobjRecord.Take(pobjRequest)
        lobjRecord("UBStatus") = "1"
        Return SaveBankAccount(pobjRequest, lobjRecord, BankAccountsOf(Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId)), pobjRequest(UserBankBean.f_BnkId)).FirstOrDefault)
    End Function

    ''' <summary>
    ''' AddUserBankDetail (frmAddUserBankDetails): userbackofficeid, UBDBankName, UBDField1 the
    ''' account number; an active account with that bank.
    ''' </summary>
    Public Function AddUserBank(ByVal pobjRequest As ServletRequest) As String
        Dim lobjBank As String() = Banks.FirstOrDefault(Function(b) String.Equals(b(1), pobjRequest(AddUserBankTransaction.f_BankName).Trim, StringComparison.OrdinalIgnoreCase))
        If lobjBank Is Nothing Then Return Servlets.Failure("Bank " & pobjRequest(AddUserBankTransaction.f_BankName) & " does not exist")
        Dim lobjRecord As New MoneyRecord
        lobjRecord(UserBean.f_BackOfficeId) = pobjRequest(UserConstants.PARAMUSERBACKOFFICEID)
        lobjRecord(UserBankBean.f_BnkId) = lobjBank(0)
        lobjRecord(UserBankBean.BankAccountNumber) = pobjRequest(AddUserBankTransaction.f_Field1)
        lobjRecord("UBStatus") = "1"
        Dim lobjRequest As New ServletRequest With {.Session = pobjRequest.Session}
        lobjRequest.Fields(UserBean.f_BackOfficeId) = pobjRequest(UserConstants.PARAMUSERBACKOFFICEID)
        Return SaveBankAccount(lobjRequest, lobjRecord, Nothing)
    End Function

    ''' <summary>
    ''' EditUserBank (frmAddEditUserBankDetails): UBId (blank adds), USBackOfficeId, UBStatus
    ''' (1 active, 2 inactive, 3 suspended), UBFIELD4 account number, UBBnkId, UBFIELD3 branch.
    ''' </summary>
    Public Function EditUserBank(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRecord As New MoneyRecord
        lobjRecord.Take(pobjRequest)
        SyncLock Store.Lock
            Dim lobjAccount As MoneyRecord = BankAccounts.FirstOrDefault(Function(a) CStr(a.Id) = pobjRequest("UBId").Trim AndAlso Store.Sees(pobjRequest.User, a.User))
            If lobjAccount Is Nothing AndAlso pobjRequest("UBId").Trim <> "" Then Return Servlets.Failure("User bank detail " & pobjRequest("UBId") & " does not exist")
            Return SaveBankAccount(pobjRequest, lobjRecord, lobjAccount)
        End SyncLock
    End Function

    Private Function SaveBankAccount(ByVal pobjRequest As ServletRequest, ByVal pobjValues As MoneyRecord, ByVal pobjAccount As MoneyRecord) As String
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " does not exist")
        If pobjValues(UserBankBean.BankAccountNumber).Trim = "" Then Return Servlets.Failure("Enter the account number")
        If BankName(pobjValues(UserBankBean.f_BnkId)) = "" Then Return Servlets.Failure("Please select a Bank")
        SyncLock Store.Lock
            If pobjAccount Is Nothing Then
                pobjAccount = New MoneyRecord With {.Id = Store.NextId}
                pobjAccount("CreatedAt") = Now.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
                pobjAccount("CreatedBy") = pobjRequest.User.LoginId
                BankAccounts.Add(pobjAccount)
            End If
            For Each lobjValue As KeyValuePair(Of String, String) In pobjValues.Values
                pobjAccount(lobjValue.Key) = lobjValue.Value.Trim
            Next
            pobjAccount.User = lobjUser
            pobjAccount(UserBean.f_BackOfficeId) = lobjUser.BackOfficeId
            pobjAccount("UBROWSTATE") = CStr(Servlets.ToLong(pobjAccount("UBROWSTATE")) + 1)
            pobjAccount("UpdatedAt") = Now.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
            pobjAccount("UpdatedBy") = pobjRequest.User.LoginId
            Return Servlets.Success("Account " & pobjAccount(UserBankBean.BankAccountNumber) & " with " & BankName(pobjAccount(UserBankBean.f_BnkId)) & " saved for " & lobjUser.BackOfficeId)
        End SyncLock
    End Function

    ''' <summary>
    ''' frmUserBankDetails (USBackOfficeId, UBStatus 1 active / 0 the others, UBFIELD4, UBBnkId).
    ''' Its Edit hands column 16 (account), 15 (branch), 1 (back-office id), 6 (status), 2 (bank),
    ''' 18 (row state) and 0 (id) to frmAddEditUserBankDetails, so the columns stand there.
    ''' </summary>
    Public Function ListUserBanks(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Back Office Id", "Bank", "Login Id", "Name", "Bank Id:" & ListReply.HIDDEN, "Status", "Created By", "Created At", _
            "Updated By", "Updated At", "Field1:" & ListReply.HIDDEN, "Field2:" & ListReply.HIDDEN, "Field3:" & ListReply.HIDDEN, "Field4:" & ListReply.HIDDEN, _
            "Branch", "Account No", "Status Id:" & ListReply.HIDDEN, "Row State:" & ListReply.HIDDEN)
        Dim lstrStatus As String = pobjRequest("UBStatus").Trim
        SyncLock Store.Lock
            For Each lobjAccount As MoneyRecord In BankAccounts.Where(Function(a) Store.Sees(pobjRequest.User, a.User) AndAlso Matches(pobjRequest(UserBean.f_BackOfficeId), a.User.BackOfficeId) _
                    AndAlso (lstrStatus = "" OrElse (lstrStatus = "1") = (a("UBStatus") = "1")) AndAlso (pobjRequest(UserBankBean.BankAccountNumber).Trim = "" _
                    OrElse a(UserBankBean.BankAccountNumber).IndexOf(pobjRequest(UserBankBean.BankAccountNumber).Trim, StringComparison.OrdinalIgnoreCase) >= 0) _
                    AndAlso Matches(pobjRequest(UserBankBean.f_BnkId), a(UserBankBean.f_BnkId)))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjAccount.Id)}, {"Back Office Id", lobjAccount.User.BackOfficeId}, _
                    {"Bank", BankName(lobjAccount(UserBankBean.f_BnkId))}, {"Login Id", lobjAccount.User.LoginId}, {"Name", lobjAccount.User.FirstName & " " & lobjAccount.User.LastName}, _
                    {"Bank Id", lobjAccount(UserBankBean.f_BnkId)}, {"Status", {General.USER_BANKDETAILS_STATUS_Active, General.USER_BANKDETAILS_STATUS_InActive, _
                        General.USER_BANKDETAILS_STATUS_Suspended}(CInt(Math.Max(1, Math.Min(3, Servlets.ToLong(lobjAccount("UBStatus"))))) - 1)}, _
                    {"Created By", lobjAccount("CreatedBy")}, {"Created At", lobjAccount("CreatedAt")}, {"Updated By", lobjAccount("UpdatedBy")}, {"Updated At", lobjAccount("UpdatedAt")}, _
                    {"Branch", lobjAccount("UBFIELD3")}, {"Account No", lobjAccount(UserBankBean.BankAccountNumber)}, {"Status Id", lobjAccount("UBStatus")}, _
                    {"Row State", lobjAccount("UBROWSTATE")}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

#End Region

#Region "Exercise"

    ''' <summary>
    ''' AddExercise and EditExercise (frmExercise, frmExerciseNCDEX): the ExerciseBean fields of an
    ''' option (or NCDEX delivery) the account holds; EXID, or the EXExplNumber an edit echoes from
    ''' PreEditExercise, names the one an edit replaces. The quantity must be whole lots of the
    ''' contract and no more than the long position.
    ''' </summary>
    Public Function SaveExercise(ByVal pobjRequest As ServletRequest) As String
        Dim lstrId As String = If(pobjRequest(ExerciseBean.f_Id).Trim <> "", pobjRequest(ExerciseBean.f_Id).Trim, pobjRequest(ExerciseBean.f_ExpInumber).Trim)
        Dim lobjUser As User = Account(pobjRequest, pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing OrElse pobjRequest(UserBean.f_BackOfficeId).Trim = "" Then Return Servlets.Failure("Please select a valid account for the order")
        Dim lobjScrip As Scrip = Market.FindScrip(pobjRequest(ExerciseBean.f_Token).Trim, pobjRequest(ExerciseBean.f_Destination).Trim, pobjRequest(ExerciseBean.f_Market).Trim)
        If lobjScrip Is Nothing Then Return Servlets.Failure("Contract " & pobjRequest(ExerciseBean.f_Token) & " is not traded")
        Dim llngQuantity As Long = Servlets.ToLong(pobjRequest(ExerciseBean.f_Quantity))
        If llngQuantity <= 0 OrElse llngQuantity Mod lobjScrip.Lot <> 0 Then Return Servlets.Failure("Please enter a volume which is multiple of " & lobjScrip.Lot)
        SyncLock Store.Lock
            Dim lobjExercise As MoneyRecord = Exercises.FirstOrDefault(Function(e) CStr(e.Id) = lstrId AndAlso Store.Sees(pobjRequest.User, e.User))
            Dim llngOpen As Long = Trading.Positions(lobjUser).Where(Function(p) p.User Is lobjUser AndAlso p.Scrip Is lobjScrip).Sum(Function(p) p.NetQuantity)
            Dim llngExercised As Long = Exercises.Where(Function(e) e.User Is lobjUser AndAlso e IsNot lobjExercise AndAlso e(ExerciseBean.f_Token) = lobjScrip.Token _
                AndAlso e(ExerciseBean.f_Status) <> STATUS_CANCELLED).Sum(Function(e) Servlets.ToLong(e(ExerciseBean.f_Quantity)))
            If llngQuantity > llngOpen - llngExercised Then Return Servlets.Failure("Quantity " & llngQuantity & " is more than the open position of " & Math.Max(0, llngOpen - llngExercised))
            If lobjExercise Is Nothing Then
                If lstrId <> "" Then Return Servlets.Failure("Exercise " & lstrId & " does not exist")
                lobjExercise = New MoneyRecord With {.Id = Store.NextId}
                lobjExercise(ExerciseBean.f_EntryDatetime) = Now.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
                Exercises.Add(lobjExercise)
            End If
            lobjExercise.Take(pobjRequest)
            lobjExercise.User = lobjUser
            lobjExercise(ExerciseBean.f_Id) = CStr(lobjExercise.Id)
            lobjExercise(ExerciseBean.f_ExpInumber) = CStr(lobjExercise.Id)
            lobjExercise(ExerciseBean.f_Status) = STATUS_PENDING
            lobjExercise(ExerciseBean.f_LogTime) = Now.ToString(DATE_FORMAT, CultureInfo.InvariantCulture)
            Return Servlets.Success("Exercise " & lobjExercise.Id & " saved")
        End SyncLock
    End Function

    Private Const STATUS_PENDING As String = "Pending"
    Private Const STATUS_CANCELLED As String = "Cancelled"

    ''' <summary>
    ''' frmListExercise (exchange, market, segment, symbol, instrumenttype, optiontype, account,
    ''' EXFlag 1 exercise / 3 delivery); the first column is the id its Modify and Cancel send.
    ''' </summary>
    Public Function ListExercises(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("ID:" & ListReply.NUMBER, "Account", "Exchange", "Instrument", "Symbol", "Expiry", "Strike Price:" & ListReply.NUMBER, "Option Type", _
            "Quantity:" & ListReply.NUMBER, "Type", "Status", "Entered At")
        SyncLock Store.Lock
            For Each lobjExercise As MoneyRecord In Exercises.Where(Function(e) Store.Sees(pobjRequest.User, e.User) AndAlso Matches(pobjRequest(SearchConstants.PARAMACCOUNT), e.User.BackOfficeId) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMEXCHANGE), e(ExerciseBean.f_Destination)) AndAlso Matches(pobjRequest(SearchConstants.PARAMMARKET), e(ExerciseBean.f_Market)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMSYMBOL), e(ExerciseBean.f_Symbol)) AndAlso Matches(pobjRequest(SearchConstants.PARAMINSTRUMENTTYPE), e(ExerciseBean.f_InstrumentName)) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMOPTIONTYPE), e(ExerciseBean.f_OptionType)) AndAlso Matches(pobjRequest(ExerciseBean.f_Flag), e(ExerciseBean.f_Flag)))
                Dim lobjScrip As Scrip = Market.FindScrip(lobjExercise(ExerciseBean.f_Token), lobjExercise(ExerciseBean.f_Destination), lobjExercise(ExerciseBean.f_Market))
                lobjList.AddRow(New Dictionary(Of String, String) From {{"ID", CStr(lobjExercise.Id)}, {"Account", lobjExercise.User.BackOfficeId}, _
                    {"Exchange", Market.ExchangeName(lobjExercise(ExerciseBean.f_Destination))}, {"Instrument", lobjExercise(ExerciseBean.f_InstrumentName)}, _
                    {"Symbol", lobjExercise(ExerciseBean.f_Symbol)}, {"Expiry", If(lobjScrip Is Nothing, "", lobjScrip.DisplayExpiry)}, _
                    {"Strike Price", If(lobjScrip Is Nothing, "", lobjScrip.Text(lobjScrip.Strike))}, {"Option Type", lobjExercise(ExerciseBean.f_OptionType)}, _
                    {"Quantity", lobjExercise(ExerciseBean.f_Quantity)}, {"Type", If(lobjExercise(ExerciseBean.f_Flag) = "3", "Delivery", "Exercise")}, _
                    {"Status", lobjExercise(ExerciseBean.f_Status)}, {"Entered At", lobjExercise(ExerciseBean.f_EntryDatetime)}})
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

    ''' <summary>DeleteExercise: EXID holds the ids (comma separated) of the pending exercises to cancel.</summary>
    Public Function CancelExercises(ByVal pobjRequest As ServletRequest) As String
        Dim lobjIds As List(Of String) = pobjRequest(Exercise.EX_ID).Split(","c).Select(Function(i) i.Trim).Where(Function(i) i <> "").ToList
        SyncLock Store.Lock
            Dim lobjExercises As List(Of MoneyRecord) = Exercises.Where(Function(e) lobjIds.Contains(CStr(e.Id)) AndAlso Store.Sees(pobjRequest.User, e.User) AndAlso e(ExerciseBean.f_Status) = STATUS_PENDING).ToList
            If lobjExercises.Count = 0 Then Return Servlets.Failure("Exercise " & pobjRequest(Exercise.EX_ID) & " is not pending")
            For Each lobjExercise As MoneyRecord In lobjExercises
                lobjExercise(ExerciseBean.f_Status) = STATUS_CANCELLED
            Next
        End SyncLock
        Return Servlets.Success("Exercise cancelled")
    End Function

#End Region

#Region "Auctions"

    ''' <summary>
    ''' The exchange auctions the equity a delivery sell left short (sold in delivery beyond what
    ''' was bought): one auction per account and scrip, its number the scrip's token.
    ''' </summary>
    Private Function Auctions(ByVal pobjViewer As User) As List(Of Trading.Position)
        Return Trading.Positions(pobjViewer).Where(Function(p) p.Delivery = General.YESNO_Y AndAlso p.Scrip.Market = General.MKT_EQUITY_VALUE AndAlso p.NetQuantity < 0).ToList
    End Function

    Private Function AuctionId(ByVal pobjPosition As Trading.Position) As String
        Return pobjPosition.User.Id & pobjPosition.Scrip.Token
    End Function

    ''' <summary>
    ''' frmListAuction (exchange, symbol, series): the first column is the auction id its Modify
    ''' sends to PreAddAuctionOrder.
    ''' </summary>
    Public Function ListAuctions(ByVal pobjRequest As ServletRequest) As String
        Dim lobjList As New ListReply("Auction Id:" & ListReply.NUMBER, "Auction No", "Exchange", "Symbol", "Series", "Short Qty:" & ListReply.NUMBER, "Close Price:" & ListReply.NUMBER, _
            "LTP:" & ListReply.NUMBER, "Account")
        SyncLock Store.Lock
            For Each lobjPosition As Trading.Position In Auctions(pobjRequest.User).Where(Function(p) Matches(pobjRequest(SearchConstants.PARAMEXCHANGE), p.Scrip.Exchange) _
                    AndAlso Matches(pobjRequest(SearchConstants.PARAMSYMBOL), p.Scrip.Symbol) AndAlso Matches(pobjRequest(SearchConstants.PARAMSERIES), p.Scrip.Series))
                With lobjPosition
                    lobjList.AddRow(New Dictionary(Of String, String) From {{"Auction Id", AuctionId(lobjPosition)}, {"Auction No", .Scrip.Token}, {"Exchange", Market.ExchangeName(.Scrip.Exchange)}, _
                        {"Symbol", .Scrip.Symbol}, {"Series", .Scrip.Series}, {"Short Qty", CStr(-.NetQuantity)}, {"Close Price", .Scrip.Text(.Scrip.Close)}, _
                        {"LTP", .Scrip.Text(.Scrip.Ltp)}, {"Account", .User.BackOfficeId}})
                End With
            Next
        End SyncLock
        Return lobjList.Reply()
    End Function

    ''' <summary>PreAddAuctionOrder (AUID): record 1 the auction id, exchange, symbol, series and number (frmModifyAuction.EditAuction).</summary>
    Public Function PreAddAuctionOrder(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjPosition As Trading.Position = Auctions(pobjRequest.User).FirstOrDefault(Function(p) AuctionId(p) = pobjRequest(AuctionBean.f_Id).Trim)
            If lobjPosition Is Nothing Then Return Servlets.Failure("Auction " & pobjRequest(AuctionBean.f_Id) & " is not open")
            Return General.SUCCESS_FLAG & "|~" & String.Join("|", AuctionId(lobjPosition), lobjPosition.Scrip.Exchange, lobjPosition.Scrip.Symbol, lobjPosition.Scrip.Series, lobjPosition.Scrip.Token)
        End SyncLock
    End Function

    ''' <summary>
    ''' AddOrder: an order that names an auction (AUID, frmModifyAuction's Sell sends the symbol,
    ''' series, quantity and price only) is a delivery sell in that auction's scrip; every other
    ''' order goes to Trading.AddOrder as sent.
    ''' </summary>
    Public Function AddAuctionOrder(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest(AuctionBean.f_Id).Trim = "" Then Return Trading.AddOrder(pobjRequest)
        SyncLock Store.Lock
            Dim lobjPosition As Trading.Position = Auctions(pobjRequest.User).FirstOrDefault(Function(p) AuctionId(p) = pobjRequest(AuctionBean.f_Id).Trim)
            If lobjPosition Is Nothing Then Return Servlets.Failure("Auction " & pobjRequest(AuctionBean.f_Id) & " is not open")
            pobjRequest.Fields(OrderBean.f_Token) = lobjPosition.Scrip.Token
            pobjRequest.Fields(OrderBean.f_Destination) = lobjPosition.Scrip.Exchange
            pobjRequest.Fields(OrderBean.f_Market) = lobjPosition.Scrip.Market
        End SyncLock
        pobjRequest.Fields(OrderBean.f_BuySellIndicator) = General.SELL_VALUE
        pobjRequest.Fields(OrderBean.f_Field3) = General.YESNO_Y
        Return Trading.AddOrder(pobjRequest)
    End Function

#End Region

End Module
