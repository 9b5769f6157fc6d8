' Plain stand-in for the trading server: the administration servlets (users and their addresses,
' groups, employees, exchange identifiers, logins, IP ranges, exchange status, brokers, licences,
' roles and actions, profiles, user configuration, trading rights, limits, summaries, activity log,
' back-office files and warehouses). What the admin screens send is kept here and their lists
' are answered from it; users live in Store.Users beside the ones the stand-in starts with.
Imports System.Globalization
Imports Constants

''' <summary>
''' Records of one kind, each the fields the client sent by name, found by the id field.
''' </summary>
Public Class RecordTable
    Public ReadOnly IdName As String
    Public ReadOnly Rows As New List(Of Dictionary(Of String, String))
    ''' <summary>Ids count from 1 per kind (some screens read them as Int16).</summary>
    Private mlngLastId As Long

    Public Sub New(ByVal pstrIdName As String)
        IdName = pstrIdName
    End Sub

    ''' <summary>
    ''' A new record of every field sent (the login key and the thick-client flag left out) with a
    ''' new id.
    ''' </summary>
    Public Function Add(ByVal pobjRequest As ServletRequest) As Dictionary(Of String, String)
        Dim lobjRow As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Copy(pobjRequest, lobjRow)
        SyncLock Store.Lock
            mlngLastId += 1
            lobjRow(IdName) = CStr(mlngLastId)
            Rows.Add(lobjRow)
        End SyncLock
        Return lobjRow
    End Function

    Public Function Find(ByVal pstrId As String) As Dictionary(Of String, String)
        SyncLock Store.Lock
            Return Rows.FirstOrDefault(Function(r) r(IdName) = pstrId.Trim)
        End SyncLock
    End Function

    ''' <summary>
    ''' The record the request's id names, its fields replaced by those sent; Nothing when none.
    ''' </summary>
    Public Function Update(ByVal pobjRequest As ServletRequest) As Dictionary(Of String, String)
        Dim lobjRow As Dictionary(Of String, String) = Find(pobjRequest(IdName))
        If lobjRow IsNot Nothing Then
            Dim lstrId As String = lobjRow(IdName)
            Copy(pobjRequest, lobjRow)
            lobjRow(IdName) = lstrId
        End If
        Return lobjRow
    End Function

    ''' <summary>
    ''' Removes the records of the ids (a comma list); the number removed.
    ''' </summary>
    Public Function Remove(ByVal pstrIds As String) As Integer
        Dim lobjIds As String() = pstrIds.Split(","c).Select(Function(i) i.Trim).ToArray
        SyncLock Store.Lock
            Return Rows.RemoveAll(Function(r) lobjIds.Contains(r(IdName)))
        End SyncLock
    End Function

    Public Shared Sub Copy(ByVal pobjRequest As ServletRequest, ByVal pobjRow As Dictionary(Of String, String))
        For Each lobjField As KeyValuePair(Of String, String) In pobjRequest.Fields
            If lobjField.Key <> HttpServer.LOGIN_KEY_NAME AndAlso lobjField.Key <> Admin.THICK_CLIENT_NAME Then pobjRow(lobjField.Key) = lobjField.Value
        Next
    End Sub
End Class

Public Module Admin
    ''' <summary>The flag every request carries beside the login key (018 UtilityConnParameters.ThickClientParameter).</summary>
    Public Const THICK_CLIENT_NAME As String = "Thick Client"
    Private Const USER_STATUS_ACTIVE As String = "1"
    Private ReadOnly mobjUserFields As String() = {UserBean.f_Id, UserBean.f_OwnerId, "USOWNERLOGINID", UserBean.f_LoginId, UserBean.f_Status, UserBean.f_Type, _
        UserBean.f_Password, UserBean.f_MobilePassword, UserBean.f_TransactionPassword, UserBean.f_Flags, UserBean.f_Salutation, UserBean.f_FirstName, _
        UserBean.f_MiddleName, UserBean.f_LastName, "USMobileNumber", UserBean.f_Email, UserBean.f_BackOfficeId, UserBean.f_BrokerId, UserBean.f_CreatedAt}

    ''' <summary>Every field each user was given through AddUser and EditUser.</summary>
    Private mobjUserValues As New Dictionary(Of User, Dictionary(Of String, String))
    Private Addresses As New RecordTable(AddressBean.f_Id)
    Private Groups As New RecordTable("GRID")
    ''' <summary>Group id to the ids of its users.</summary>
    Private mobjGroupUsers As New Dictionary(Of String, HashSet(Of Long))
    ''' <summary>Employee user id to the ids of the users he looks after.</summary>
    Private mobjEmployeeUsers As New Dictionary(Of Long, HashSet(Of Long))
    Private ExchangeIdentifiers As New RecordTable(UserExchangeIdentifier.f_Id)
    Private IPAddresses As New RecordTable(IPAddressBean.f_Id)
    Private Brokers As New RecordTable(BrokerBean.f_Id)
    ''' <summary>"exchange|market" to the market status (General.STATUS_*_VALUE).</summary>
    Private mobjStatus As New Dictionary(Of String, Integer)
    ''' <summary>User id to the licence bit mask.</summary>
    Private mobjLicences As New Dictionary(Of Long, Long)

    Public Sub Register()
        Servlets.Add(UserConstants.SERVLET_USER_SEARCH, AddressOf UserSearch)
        Servlets.Add(UserConstants.SERVLET_GET_USER_DETAILS, AddressOf UserDetails)
        Servlets.Add(UserConstants.SERVLET_ADD_USER, AddressOf SaveUser)
        Servlets.Add(UserConstants.SERVLET_EDIT_USER, AddressOf SaveUser)
        Servlets.Add(UserConstants.SERVLET_GET_ADDRESS, AddressOf GetAddress)
        Servlets.Add(UserConstants.SERVLET_ADD_ADDRESS, AddressOf SaveAddress)
        Servlets.Add(UserConstants.SERVLET_EDIT_ADDRESS, AddressOf SaveAddress)
        Servlets.Add("ListGroups", AddressOf ListGroups)
        Servlets.Add("AddGroup", AddressOf AddGroup)
        Servlets.Add("SaveGroupUsers", AddressOf SaveGroupUsers)
        Servlets.Add("ListGroupUsers", AddressOf ListGroupUsers)
        Servlets.Add(UserConstants.URL_LIST_EMPLOYEES, AddressOf ListEmployees)
        Servlets.Add(UserConstants.URL_LIST_EMPLOYEE_USER, AddressOf ListEmployeeUsers)
        Servlets.Add(UserConstants.URL_EDIT_EMPLOYEE_USERS, AddressOf EditEmployeeUsers)
        Servlets.Add(UserConstants.URL_LIST_EXCHANGEIDENTIFIER, AddressOf ListExchangeIdentifiers)
        Servlets.Add(UserConstants.URL_ADD_EXCHANGEIDENTIFIER, AddressOf SaveExchangeIdentifier)
        Servlets.Add(UserConstants.URL_EDIT_EXCHANGEIDENTIFIER, AddressOf SaveExchangeIdentifier)
        Servlets.Add(UserConstants.URL_PRE_EDIT_EXCHANGEIDENTIFIER, Function(r) PreEdit(ExchangeIdentifiers, r(UserExchangeIdentifier.f_Id)))
        Servlets.Add(UserExchangeIdentifier.SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER, Function(r) Delete(ExchangeIdentifiers, r(UserExchangeIdentifier.f_Id)))
        Servlets.Add("CurrentlyLoggedInUser", AddressOf LoggedInUsers)
        Servlets.Add("DeleteLoginLog", AddressOf ForceLogOff)
        Servlets.Add(UserConstants.URL_LIST_I_P_ADDRESS, AddressOf ListIPAddresses)
        Servlets.Add(UserConstants.URL_ADD_I_P_ADDRESS, AddressOf SaveIPAddress)
        Servlets.Add(UserConstants.URL_EDIT_I_P_ADDRESS, AddressOf SaveIPAddress)
        Servlets.Add(UserConstants.URL_PRE_EDIT_I_P_ADDRESS, AddressOf PreEditIPAddress)
        Servlets.Add(UserConstants.URL_DELETE_I_P_ADDRESS, Function(r) Delete(IPAddresses, r(UserConstants.PARAMIPADDRESSID)))
        Servlets.Add(StatusBean.SERVLET_LIST_STATUS, AddressOf ListStatus)
        Servlets.Add(StatusBean.SERVLET_EDIT_STATUS, AddressOf EditStatus)
        Servlets.Add(Constants.Brokers.SERVLET_NAME_LIST_BROKERS, AddressOf ListBrokers)
        Servlets.Add(Constants.Brokers.SERVLET_NAME_ADD_BROKERS, AddressOf SaveBroker)
        Servlets.Add(Constants.Brokers.SERVLET_NAME_EDIT_BROKERS, AddressOf SaveBroker)
        Servlets.Add(Constants.Brokers.SERVLET_NAME_PREEDIT_BROKERS, Function(r) PreEdit(Brokers, r(BrokerBean.f_Id)))
        Servlets.Add(Constants.Brokers.SERVLET_NAME_DELETE_BROKERS, Function(r) Delete(Brokers, r(BrokerBean.f_Id)))
        Servlets.Add("ListUserLicences", AddressOf ListLicences)
        Servlets.Add("AddUserLicence", AddressOf SaveLicence)
        Servlets.Add(ActionBean.SERVLET_GET_ACTIONS, AddressOf GetActions)
        Servlets.Add(RoleBean.SERVLET_LIST_ROLES, AddressOf ListRoles)
        Servlets.Add(RoleActionBean.SERVLET_GET_ROLE_DETAILS, AddressOf ViewRole)
        Servlets.Add(RoleActionBean.SERVLET_ADD_ROLE, AddressOf SaveRole)
        Servlets.Add(RoleActionBean.SERVLET_EDIT_ROLE, AddressOf SaveRole)
        Servlets.Add(RoleActionBean.SERVLET_DELETE_ROLE, AddressOf DeleteRole)
        Servlets.Add(UserRoleBean.SERVLET_VIEW_USERROLES, AddressOf ViewUserRoles)
        Servlets.Add(UserRoleBean.SERVLET_EDIT_USERROLES, AddressOf EditUserRoles)
        Servlets.Add(UserRoleBean.SERVLET_GET_SEARCH_USERS, AddressOf SearchUsers)
        Servlets.Add(UserRoleBean.SERVLET_GET_SEARCH_ROLES, AddressOf SearchRoles)
        Servlets.Add(UserRoleBean.SERVLET_SAVE_ROLE_USERS, AddressOf SaveRoleUsers)
        Servlets.Add(UserActionBean.SERVLET_VIEW_USERACTIONS, AddressOf ViewUserActions)
        Servlets.Add(UserActionBean.SERVLET_EDIT_USERACTIONS, AddressOf EditUserActions)
        Servlets.Add(ProfileBean.SERVLET_SEARCH_PROFILE, AddressOf SearchProfiles)
        Servlets.Add(ProfileBean.SERVLET_GET_PROFILEDETAILS, Function(r) PreEdit(Profiles, r(ProfileBean.f_Id)))
        Servlets.Add(ProfileBean.SERVLET_ADD_PROFILE, AddressOf SaveProfile)
        Servlets.Add(ProfileBean.SERVLET_EDIT_PROFILE, AddressOf SaveProfile)
        Servlets.Add(ProfileBean.SERVLET_DELETE_PROFILE, Function(r) Delete(Profiles, r(ProfileBean.f_Id)))
        Servlets.Add(UserConfigurationBean.SERVLET_NAME_LIST_USERCONFIGURATION, AddressOf ListUserConfigurations)
        Servlets.Add(UserConfigurationBean.SERVLET_NAME_PREEDIT_USERCONFIGURATION, AddressOf PreEditUserConfiguration)
        Servlets.Add(UserConfigurationBean.SERVLET_NAME_EDIT_USERCONFIGURATION, AddressOf EditUserConfiguration)
        Servlets.Add(UserConfigurationBean.SERVLET_NAME_DELETE_USERCONFIGURATION, Function(r) Delete(UserConfigurations, r(UserConfigurationBean.f_Id)))
        Servlets.Add(Constants.TradingRights.SERVLET_NAME_LIST_TRADING_RIGHT, AddressOf ListTradingRights)
        Servlets.Add(Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT, AddressOf SaveTradingRight)
        Servlets.Add(Constants.TradingRights.SERVLET_NAME_EDIT_TRADING_RIGHT, AddressOf SaveTradingRight)
        Servlets.Add(Constants.TradingRights.SERVLET_NAME_PRE_EDIT_TRADING_RIGHT, Function(r) PreEdit(TradingRights, r(Constants.TradingRights.f_Id)))
        Servlets.Add(Constants.TradingRights.SERVLET_NAME_DELETE_TRADING_RIGHT, Function(r) Delete(TradingRights, r(Constants.TradingRights.f_Id)))
        Servlets.Add("ListRightLimit", AddressOf ListRightLimits)
        Servlets.Add(RightsLimits.SERVLET_NAME_ADD_RIGHTSLIMITS, AddressOf SaveRightLimit)
        Servlets.Add(RightsLimits.SERVLET_NAME_EDIT_RIGHTSLIMITS, AddressOf SaveRightLimit)
        Servlets.Add(RightsLimits.SERVLET_NAME_PREEDIT_RIGHTSLIMITS, Function(r) PreEdit(RightLimits, r(RightLimitBean.f_Id)))
        Servlets.Add(RightsLimits.SERVLET_NAME_DELETE_RIGHTSLIMITS, Function(r) Delete(RightLimits, r(RightLimitBean.f_Id)))
        Servlets.Add("/RptColateralFetch", AddressOf ExchangeMemberLimits)
        Servlets.Add("/RptColateral", AddressOf GroupLimits)
        Servlets.Add("/RptColateralDetails", AddressOf CollateralDetails)
        Servlets.Add("/AddExchangeLimits", AddressOf AddExchangeLimit)
        Servlets.Add("/GetCollaterals", AddressOf QueryCollaterals)
        Servlets.Add(RmsConstants.URL_VIEW_LIMITSSUMMARY, AddressOf LimitsSummary)
        Servlets.Add(RmsConstants.URL_MARGIN_SUMMARY, AddressOf MarginSummary)
        Servlets.Add(RmsConstants.URL_MARGIN_DETAILS, AddressOf OrderDetails)
        Servlets.Add(RmsConstants.URL_TURNOVER_SUMMARY, AddressOf TurnoverSummary)
        Servlets.Add(RmsConstants.URL_TURNOVER_DETAILS, AddressOf OrderDetails)
        Servlets.Add(Orders.SERVLET_NAME_ADMINDELETE_ORDER, AddressOf AdminDeleteOrders)
        Servlets.Add(Orders.SERVLET_NAME_ADMINSQUAREOFF_ORDER, AddressOf AdminSquareOff)
        Servlets.Add(OrderConstants.URL_LIST_ACTIVITYLOG, AddressOf ActivityLog)
        Servlets.Add("DownloadNetPayFile", AddressOf NetPayFile)
        Servlets.Add("DownloadUserDepositTransactions", AddressOf DepositTransactions)
        Servlets.Add("DownloadDpRelease", AddressOf DpRelease)
        Servlets.Add("PaymentReleaseFile", AddressOf PaymentRelease)
        Servlets.Add(WarehouseBean.SERVLET_LIST_WAREHOUSE_DETAILS, AddressOf ListWarehouses)
    End Sub

#Region "Reply forms"
    ''' <summary>
    ''' Records that share one set of names, read with getFieldByName from ROW_DATA_START on:
    ''' "0|msg~count|~names~row~row...".
    ''' </summary>
    Private Function Rows(ByVal pstrMessage As String, ByVal pstrNames As String(), ByVal pobjRows As IEnumerable(Of Dictionary(Of String, String))) As String
        Dim lobjRows As List(Of Dictionary(Of String, String)) = pobjRows.ToList
        Return General.SUCCESS_FLAG & "|" & Servlets.Clean(pstrMessage) & "~" & lobjRows.Count & "|~" & String.Join("|", pstrNames) & _
            String.Concat(lobjRows.Select(Function(r) "~" & Line(r, pstrNames)))
    End Function

    ''' <summary>
    ''' Rows by position after a header "0||count": "0||count~row~row...".
    ''' </summary>
    Private Function Positional(ByVal pobjRows As IEnumerable(Of String())) As String
        Dim lobjRows As List(Of String()) = pobjRows.ToList
        Return General.SUCCESS_FLAG & "||" & lobjRows.Count & String.Concat(lobjRows.Select(Function(r) "~" & String.Join("|", r.Select(AddressOf Servlets.Clean))))
    End Function

    ''' <summary>
    ''' Ids in record 1 and names in record 2, one field per item: "0||count~id|id~name|name".
    ''' </summary>
    Private Function Columns(ByVal pobjItems As IEnumerable(Of KeyValuePair(Of String, String))) As String
        Dim lobjItems As List(Of KeyValuePair(Of String, String)) = pobjItems.ToList
        Return General.SUCCESS_FLAG & "||" & lobjItems.Count & "~" & String.Join("|", lobjItems.Select(Function(i) i.Key)) & "~" & _
            String.Join("|", lobjItems.Select(Function(i) Servlets.Clean(i.Value)))
    End Function

    ''' <summary>
    ''' A list reply (ListReply) of the rows; a column is "Header=Field" or "Header=Field:TYPE".
    ''' </summary>
    Private Function List(ByVal pobjRows As IEnumerable(Of Dictionary(Of String, String)), ByVal ParamArray pstrColumns() As String) As String
        Dim lobjFields As String() = pstrColumns.Select(Function(c) c.Split("="c)(1).Split(":"c)(0)).ToArray
        Dim lobjHeaders As String() = pstrColumns.Select(Function(c) c.Split("="c)(0)).ToArray
        Dim lobjReply As New ListReply(pstrColumns.Select(Function(c) c.Split("="c)(0) & If(c.Contains(":"), ":" & c.Split(":"c)(1), "")).ToArray)
        SyncLock Store.Lock
            For Each lobjRow As Dictionary(Of String, String) In pobjRows.ToList
                Dim lobjValues As New Dictionary(Of String, String)
                For lintColumn As Integer = 0 To lobjFields.Length - 1
                    lobjValues(lobjHeaders(lintColumn)) = Value(lobjRow, lobjFields(lintColumn))
                Next
                lobjReply.AddRow(lobjValues)
            Next
        End SyncLock
        Return lobjReply.Reply
    End Function

    Private Function Line(ByVal pobjRow As Dictionary(Of String, String), ByVal pstrNames As String()) As String
        Return String.Join("|", pstrNames.Select(Function(n) Servlets.Clean(Value(pobjRow, n))))
    End Function

    Private Function Value(ByVal pobjRow As Dictionary(Of String, String), ByVal pstrName As String) As String
        If pobjRow Is Nothing OrElse Not pobjRow.ContainsKey(pstrName) OrElse pobjRow(pstrName) Is Nothing Then Return ""
        Return pobjRow(pstrName)
    End Function

    Private Function PreEdit(ByVal pobjTable As RecordTable, ByVal pstrId As String) As String
        Dim lobjRow As Dictionary(Of String, String) = pobjTable.Find(pstrId)
        If lobjRow Is Nothing Then Return Servlets.Failure("Record " & pstrId & " not found")
        SyncLock Store.Lock
            Return Servlets.View(New Dictionary(Of String, String)(lobjRow))
        End SyncLock
    End Function

    Private Function Delete(ByVal pobjTable As RecordTable, ByVal pstrIds As String) As String
        If pobjTable.Remove(pstrIds) = 0 Then Return Servlets.Failure("Record " & pstrIds & " not found")
        Return Servlets.Success("Record Deleted Successfully")
    End Function

    ''' <summary>
    ''' True when the text is empty or the value starts with it (letter case aside).
    ''' </summary>
    Private Function Matches(ByVal pstrValue As String, ByVal pstrText As String) As Boolean
        Return String.IsNullOrEmpty(pstrText) OrElse If(pstrValue, "").StartsWith(pstrText.Trim, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' An id filter: empty, "0" (All) or the same id.
    ''' </summary>
    Private Function SameId(ByVal pstrValue As String, ByVal pstrFilter As String) As Boolean
        Return String.IsNullOrEmpty(pstrFilter) OrElse pstrFilter = "0" OrElse pstrFilter = "-1" OrElse pstrValue = pstrFilter
    End Function

    Private Function ExchangeName(ByVal pstrId As String) As String
        Return NameAt(Market.ExchangeNames, pstrId)
    End Function

    Private Function MarketName(ByVal pstrId As String) As String
        Return NameAt(Market.MarketNames, pstrId)
    End Function

    Private Function SegmentName(ByVal pstrId As String) As String
        Return NameAt(Market.SegmentNames, pstrId)
    End Function

    Private Function NameAt(ByVal pstrNames As String(), ByVal pstrId As String) As String
        Dim lintId As Integer
        If Integer.TryParse(pstrId, lintId) AndAlso lintId >= 1 AndAlso lintId <= pstrNames.Length Then Return pstrNames(lintId - 1)
        Return If(pstrId, "")
    End Function
#End Region

#Region "Users"
    ''' <summary>USFlags bit of frmUser's Institutional box: the login reply's InstitutionalOrders.</summary>
    Public Const INSTITUTIONAL_FLAG_BIT As Integer = 7

    ''' <summary>Whether the USFlags that AddUser/EditUser kept for the user hold the bit (frmUser: box n is bit n).</summary>
    Public Function HasFlag(ByVal pobjUser As User, ByVal pintBit As Integer) As Boolean
        Dim lstrFlags As String = ""
        UserValues(pobjUser).TryGetValue(UserBean.f_Flags, lstrFlags)
        Return (Servlets.ToLong(lstrFlags) And (1L << pintBit)) <> 0
    End Function

    ''' <summary>
    ''' A user's fields: what AddUser/EditUser kept, over the ones every user has.
    ''' </summary>
    Private Function UserValues(ByVal pobjUser As User) As Dictionary(Of String, String)
        Dim lobjValues As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        lobjValues(UserBean.f_Id) = CStr(pobjUser.Id)
        lobjValues(UserBean.f_LoginId) = pobjUser.LoginId
        lobjValues(UserBean.f_BackOfficeId) = pobjUser.BackOfficeId
        lobjValues(UserBean.f_FirstName) = pobjUser.FirstName
        lobjValues(UserBean.f_LastName) = pobjUser.LastName
        lobjValues(UserBean.f_Type) = CStr(pobjUser.UserType)
        lobjValues(UserBean.f_Status) = USER_STATUS_ACTIVE
        lobjValues(UserBean.f_Password) = pobjUser.Password
        lobjValues(UserBean.f_TransactionPassword) = pobjUser.TransactionPassword
        ' The seeded users belong to the administrator, as the users he adds do (frmUser sends its id).
        lobjValues(UserBean.f_OwnerId) = CStr(Store.FindUser("ADMIN").Id)
        SyncLock Store.Lock
            If mobjUserValues.ContainsKey(pobjUser) Then
                For Each lobjField As KeyValuePair(Of String, String) In mobjUserValues(pobjUser)
                    If Not lobjValues.ContainsKey(lobjField.Key) OrElse lobjField.Value <> "" Then lobjValues(lobjField.Key) = lobjField.Value
                Next
            End If
        End SyncLock
        Return lobjValues
    End Function

    Private Function FindUserById(ByVal pstrId As String) As User
        SyncLock Store.Lock
            Return Store.Users.FirstOrDefault(Function(u) CStr(u.Id) = If(pstrId, "").Trim)
        End SyncLock
    End Function

    ''' <summary>
    ''' The user a back-office id or login id names (letter case aside).
    ''' </summary>
    Private Function FindUserByAccount(ByVal pstrAccount As String) As User
        SyncLock Store.Lock
            Return If(Store.Users.FirstOrDefault(Function(u) String.Equals(u.BackOfficeId, If(pstrAccount, "").Trim, StringComparison.OrdinalIgnoreCase)), _
                Store.FindUser(If(pstrAccount, "").Trim))
        End SyncLock
    End Function

    ''' <summary>
    ''' The users the caller may see: every user for an administrator, else the users he owns.
    ''' </summary>
    Private Function VisibleUsers(ByVal pobjCaller As User) As List(Of User)
        SyncLock Store.Lock
            Return Store.Users.Where(Function(u) pobjCaller.IsAdministrator OrElse Value(UserValues(u), UserBean.f_OwnerId) = CStr(pobjCaller.Id)).ToList
        End SyncLock
    End Function

    Private Function UserRow(ByVal pobjUser As User) As String()
        Return {CStr(pobjUser.Id), pobjUser.FirstName, pobjUser.LastName, pobjUser.LoginId, pobjUser.BackOfficeId}
    End Function

    ''' <summary>
    ''' "0||count~id|first name|last name|login id|back-office id~...": the users whose id, login
    ''' id, first name, back-office id and owner's login id start with what was sent, with the
    ''' status sent (1 Active, 2 InActive, 3 Suspended) and an id above MAXUSID (the client
    ''' master's partial download).
    ''' </summary>
    Private Function UserSearch(ByVal pobjRequest As ServletRequest) As String
        Dim llngMaxId As Long = Servlets.ToLong(pobjRequest("MAXUSID"))
        Return Positional(VisibleUsers(pobjRequest.User).Where(Function(u)
                                                                    Dim lobjValues As Dictionary(Of String, String) = UserValues(u)
                                                                    Dim lobjOwner As User = FindUserById(Value(lobjValues, UserBean.f_OwnerId))
                                                                    Return u.Id > llngMaxId AndAlso SameId(CStr(u.Id), pobjRequest(UserConstants.PARAMUSERID)) AndAlso _
                                                                        Matches(u.LoginId, pobjRequest(UserConstants.PARAMUSERLOGINID)) AndAlso Matches(u.FirstName, pobjRequest(UserConstants.PARAMUSERFIRSTNAME)) AndAlso _
                                                                        Matches(u.BackOfficeId, pobjRequest(UserConstants.PARAMUSERBACKOFFICEID)) AndAlso SameId(Value(lobjValues, UserBean.f_Status), pobjRequest(UserConstants.PARAMUSERSTATUS)) AndAlso _
                                                                        (pobjRequest(UserConstants.PARAMUSEROWNERLOGINID) = "" OrElse (lobjOwner IsNot Nothing AndAlso Matches(lobjOwner.LoginId, pobjRequest(UserConstants.PARAMUSEROWNERLOGINID))))
                                                                End Function).Select(AddressOf UserRow))
    End Function

    Private Function UserDetails(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserById(pobjRequest(UserBean.f_Id))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_Id) & " not found")
        Return Servlets.View(UserValues(lobjUser))
    End Function

    ''' <summary>
    ''' AddUser (no USID) or EditUser: a login id is given once and names one user only. The user
    ''' logs in with the login id and password given here.
    ''' </summary>
    Private Function SaveUser(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User
        Dim lstrLoginId As String = pobjRequest(UserBean.f_LoginId).Trim.ToUpper
        SyncLock Store.Lock
            If pobjRequest.Name.Equals(UserConstants.SERVLET_ADD_USER, StringComparison.OrdinalIgnoreCase) Then
                If lstrLoginId = "" Then Return Servlets.Failure("Login Id is required")
                If Store.FindUser(lstrLoginId) IsNot Nothing Then Return Servlets.Failure("Login Id " & lstrLoginId & " already exists")
                lobjUser = New User With {.Id = Store.NextId, .LoginId = lstrLoginId}
                Store.Users.Add(lobjUser)
                mobjUserValues(lobjUser) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                mobjUserValues(lobjUser)(UserBean.f_CreatedAt) = Now.ToString(General.CUSTOM_DATE_FORMAT, CultureInfo.InvariantCulture)
            Else
                lobjUser = FindUserById(pobjRequest(UserBean.f_Id))
                If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_Id) & " not found")
                If Not mobjUserValues.ContainsKey(lobjUser) Then mobjUserValues(lobjUser) = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            End If
            RecordTable.Copy(pobjRequest, mobjUserValues(lobjUser))
            mobjUserValues(lobjUser)(UserBean.f_Id) = CStr(lobjUser.Id)
            mobjUserValues(lobjUser)(UserBean.f_LoginId) = lobjUser.LoginId
            If pobjRequest(UserBean.f_Password) <> "" Then lobjUser.Password = pobjRequest(UserBean.f_Password)
            If pobjRequest(UserBean.f_TransactionPassword) <> "" Then lobjUser.TransactionPassword = pobjRequest(UserBean.f_TransactionPassword)
            lobjUser.BackOfficeId = If(pobjRequest(UserBean.f_BackOfficeId).Trim <> "", pobjRequest(UserBean.f_BackOfficeId).Trim.ToUpper, lobjUser.LoginId)
            lobjUser.FirstName = pobjRequest(UserBean.f_FirstName).Trim
            lobjUser.LastName = pobjRequest(UserBean.f_LastName).Trim
            If Servlets.ToLong(pobjRequest(UserBean.f_Type)) > 0 Then lobjUser.UserType = CInt(Servlets.ToLong(pobjRequest(UserBean.f_Type)))
        End SyncLock
        If lobjUser.DefaultMarketWatchId = 0 Then
            lobjUser.DefaultMarketWatchId = MarketWatchServlets.CreateMarketWatch(lobjUser, "Default", 1, "^" & General.EX_NORVEVO_VALUE & "^" & General.MKT_EQUITY_VALUE, Nothing).Id
        End If
        Return Servlets.Success("User " & lobjUser.LoginId & " saved")
    End Function

    ''' <summary>
    ''' The address of the entity (ADEntityId, ADEntityType) and type ADType as a view; no value
    ''' record when there is none.
    ''' </summary>
    Private Function GetAddress(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjAddress As Dictionary(Of String, String) = Addresses.Rows.FirstOrDefault(Function(a) Value(a, AddressBean.f_EntityId) = pobjRequest(AddressBean.f_EntityId) AndAlso _
                Value(a, AddressBean.f_EntityType) = pobjRequest(AddressBean.f_EntityType) AndAlso Value(a, AddressBean.f_Type) = pobjRequest(AddressBean.f_Type))
            If lobjAddress Is Nothing Then Return General.SUCCESS_FLAG & "|No address"
            Return Servlets.View(New Dictionary(Of String, String)(lobjAddress))
        End SyncLock
    End Function

    Private Function SaveAddress(ByVal pobjRequest As ServletRequest) As String
        If FindUserById(pobjRequest(AddressBean.f_EntityId)) Is Nothing Then Return Servlets.Failure("User " & pobjRequest(AddressBean.f_EntityId) & " not found")
        If pobjRequest.Name.Equals(UserConstants.SERVLET_ADD_ADDRESS, StringComparison.OrdinalIgnoreCase) Then
            Addresses.Add(pobjRequest)
        ElseIf Addresses.Update(pobjRequest) Is Nothing Then
            Return Servlets.Failure("Address " & pobjRequest(AddressBean.f_Id) & " not found")
        End If
        Return Servlets.Success("Address saved")
    End Function
#End Region

#Region "Groups and employees"
    Private ReadOnly mobjUserListNames As String() = {UserBean.f_Id, UserBean.f_FirstName, UserBean.f_LastName, UserBean.f_LoginId, UserBean.f_BackOfficeId}

    Private Function UserListValues(ByVal pobjUser As User) As Dictionary(Of String, String)
        Return mobjUserListNames.Zip(UserRow(pobjUser), Function(n, v) New KeyValuePair(Of String, String)(n, v)).ToDictionary(Function(p) p.Key, Function(p) p.Value)
    End Function

    ''' <summary>
    ''' The search the group and employee screens send: one of first name, login id, back-office
    ''' id or owner id, by the field's own name.
    ''' </summary>
    Private Function MatchesUserSearch(ByVal pobjUser As User, ByVal pobjRequest As ServletRequest) As Boolean
        Return Matches(pobjUser.FirstName, pobjRequest(UserBean.f_FirstName)) AndAlso Matches(pobjUser.LoginId, pobjRequest(UserBean.f_LoginId)) AndAlso _
            Matches(pobjUser.BackOfficeId, pobjRequest(UserBean.f_BackOfficeId)) AndAlso SameId(Value(UserValues(pobjUser), UserBean.f_OwnerId), pobjRequest(UserBean.f_OwnerId))
    End Function

    Private Function IdSet(ByVal pstrIds As String) As IEnumerable(Of Long)
        Return If(pstrIds, "").Split(","c).Where(Function(i) i.Trim <> "").Select(Function(i) Servlets.ToLong(i))
    End Function

    ''' <summary>
    ''' Groups whose name starts with GRNAME: "0|~count|~GRID|GRNAME~id|name~...".
    ''' </summary>
    Private Function ListGroups(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Dim lobjGroups = Groups.Rows.Where(Function(g) Matches(g("GRNAME"), pobjRequest("GRNAME"))).ToList
            If lobjGroups.Count = 0 Then Return Servlets.Failure("Record not found")
            Return Rows("", {"GRID", "GRNAME"}, lobjGroups)
        End SyncLock
    End Function

    Private Function AddGroup(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            If Groups.Rows.Any(Function(g) g("GRNAME").Equals(pobjRequest("GRNAME").Trim, StringComparison.OrdinalIgnoreCase)) Then Return Servlets.Failure("Group " & pobjRequest("GRNAME") & " already exists")
        End SyncLock
        Dim lobjGroup As Dictionary(Of String, String) = Groups.Add(pobjRequest)
        lobjGroup("GRNAME") = lobjGroup("GRNAME").Trim
        Return Servlets.Success("Group Successfully Added")
    End Function

    ''' <summary>
    ''' GRID with AddGroupUSIds and RemoveGroupUSIds (comma lists of user ids).
    ''' </summary>
    Private Function SaveGroupUsers(ByVal pobjRequest As ServletRequest) As String
        If Groups.Find(pobjRequest("GRID")) Is Nothing Then Return Servlets.Failure("Group " & pobjRequest("GRID") & " not found")
        SyncLock Store.Lock
            If Not mobjGroupUsers.ContainsKey(pobjRequest("GRID")) Then mobjGroupUsers(pobjRequest("GRID")) = New HashSet(Of Long)
            mobjGroupUsers(pobjRequest("GRID")).UnionWith(IdSet(pobjRequest("AddGroupUSIds")))
            mobjGroupUsers(pobjRequest("GRID")).ExceptWith(IdSet(pobjRequest("RemoveGroupUSIds")))
        End SyncLock
        Return Servlets.Success("Successfully Saved")
    End Function

    ''' <summary>
    ''' The members of group GRID (SearchUnassignedUsers N) or the users outside it (Y) that the
    ''' search names, read by name from record 3 on.
    ''' </summary>
    Private Function ListGroupUsers(ByVal pobjRequest As ServletRequest) As String
        Dim lobjMembers As HashSet(Of Long)
        SyncLock Store.Lock
            lobjMembers = If(mobjGroupUsers.ContainsKey(pobjRequest("GRID")), New HashSet(Of Long)(mobjGroupUsers(pobjRequest("GRID"))), New HashSet(Of Long))
        End SyncLock
        Dim lblnOutside As Boolean = pobjRequest("SearchUnassignedUsers") = General.YESNO_Y
        Dim lobjUsers = VisibleUsers(pobjRequest.User).Where(Function(u) lobjMembers.Contains(u.Id) <> lblnOutside AndAlso MatchesUserSearch(u, pobjRequest)).ToList
        If lobjUsers.Count = 0 AndAlso lblnOutside Then Return Servlets.Failure("Record not found")
        Return Rows("", mobjUserListNames, lobjUsers.Select(AddressOf UserListValues))
    End Function

    ''' <summary>
    ''' "0||count~row~row" of users of type USType that the search names; for normal users with
    ''' an employee id, those not yet under that employee.
    ''' </summary>
    Private Function ListEmployees(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUnder As HashSet(Of Long) = EmployeeUsers(Servlets.ToLong(pobjRequest(UserConstants.PARAMEMPLOYEEUSERID)))
        Return Positional(VisibleUsers(pobjRequest.User).Where(Function(u) CStr(u.UserType) = pobjRequest(UserBean.f_Type) AndAlso MatchesUserSearch(u, pobjRequest) AndAlso _
            Not lobjUnder.Contains(u.Id)).Select(AddressOf UserRow))
    End Function

    Private Function ListEmployeeUsers(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUnder As HashSet(Of Long) = EmployeeUsers(Servlets.ToLong(pobjRequest(UserConstants.PARAMEMPLOYEEUSERID)))
        Return Positional(VisibleUsers(pobjRequest.User).Where(Function(u) lobjUnder.Contains(u.Id) AndAlso MatchesUserSearch(u, pobjRequest)).Select(AddressOf UserRow))
    End Function

    Private Function EmployeeUsers(ByVal plngEmployeeId As Long) As HashSet(Of Long)
        SyncLock Store.Lock
            Return If(mobjEmployeeUsers.ContainsKey(plngEmployeeId), New HashSet(Of Long)(mobjEmployeeUsers(plngEmployeeId)), New HashSet(Of Long))
        End SyncLock
    End Function

    ''' <summary>
    ''' employeeuserid with employeeaddusers or employeedeleteusers (comma lists of user ids).
    ''' </summary>
    Private Function EditEmployeeUsers(ByVal pobjRequest As ServletRequest) As String
        Dim lobjEmployee As User = FindUserById(pobjRequest(UserConstants.PARAMEMPLOYEEUSERID))
        If lobjEmployee Is Nothing OrElse lobjEmployee.UserType <> UserBean.USER_TYPE_EMPLOYEE Then Return Servlets.Failure("Employee " & pobjRequest(UserConstants.PARAMEMPLOYEEUSERID) & " not found")
        SyncLock Store.Lock
            If Not mobjEmployeeUsers.ContainsKey(lobjEmployee.Id) Then mobjEmployeeUsers(lobjEmployee.Id) = New HashSet(Of Long)
            mobjEmployeeUsers(lobjEmployee.Id).UnionWith(IdSet(pobjRequest(UserConstants.PARAMEMPLOYEEADDUSERS)))
            mobjEmployeeUsers(lobjEmployee.Id).ExceptWith(IdSet(pobjRequest(UserConstants.PARAMEMPLOYEEDELETEUSERS)))
        End SyncLock
        Return Servlets.Success("Record Updated successfully")
    End Function
#End Region

#Region "Exchange identifiers, logins, IP addresses"
    ''' <summary>
    ''' Identifiers filtered by login id, broker id, trader id, exchange, market, segment and
    ''' identifier; the first column is the record id the edit and delete read.
    ''' </summary>
    Private Function ListExchangeIdentifiers(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(ExchangeIdentifiers.Rows.Where(Function(r) Matches(r("USLOGINID"), pobjRequest(UserConstants.PARAMUSERLOGINID)) AndAlso _
                Matches(r(UserExchangeIdentifier.f_BrokerId), pobjRequest(UserConstants.PARAMUSEREXCHANGEBRID)) AndAlso Matches(r(UserExchangeIdentifier.f_TraderId), pobjRequest(UserConstants.PARAMUSEREXCHANGETRADERID)) AndAlso _
                SameId(r(UserExchangeIdentifier.f_Exchange), pobjRequest(UserConstants.PARAMUSEREXCHANGE)) AndAlso SameId(r(UserExchangeIdentifier.f_Market), pobjRequest(UserConstants.PARAMUSERMARKET)) AndAlso _
                SameId(r(UserExchangeIdentifier.f_Segment), pobjRequest(UserConstants.PARAMUSERSEGMENT)) AndAlso Matches(r(UserExchangeIdentifier.f_NnfExchangeId), pobjRequest(UserConstants.PARAMUSEREXCHANGEIDENTIFIERID))).ToList.Select(AddressOf Named), _
                "Id=" & UserExchangeIdentifier.f_Id & ":" & ListReply.HIDDEN, "Login Id=USLOGINID", "Exchange=ExchangeName", "Market=MarketName", "Segment=SegmentName", _
                "Broker Id=" & UserExchangeIdentifier.f_BrokerId, "Trader Id=" & UserExchangeIdentifier.f_TraderId, "Exchange Identifier=" & UserExchangeIdentifier.f_NnfExchangeId)
        End SyncLock
    End Function

    ''' <summary>
    ''' A copy of the record with the exchange, market and segment names beside their ids.
    ''' </summary>
    Private Function Named(ByVal pobjRow As Dictionary(Of String, String)) As Dictionary(Of String, String)
        Dim lobjRow As New Dictionary(Of String, String)(pobjRow, StringComparer.OrdinalIgnoreCase)
        lobjRow("ExchangeName") = ExchangeName(Value(pobjRow, UserExchangeIdentifier.f_Exchange))
        lobjRow("MarketName") = MarketName(Value(pobjRow, UserExchangeIdentifier.f_Market))
        lobjRow("SegmentName") = SegmentName(Value(pobjRow, UserExchangeIdentifier.f_Segment))
        Return lobjRow
    End Function

    ''' <summary>
    ''' Add: UEIUSID is the login id typed; Edit sends back the pre-edit record (USLOGINID, and the
    ''' user id in UEIUSID). One identifier
    ''' per user, exchange, market and segment.
    ''' </summary>
    Private Function SaveExchangeIdentifier(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = If(Store.FindUser(If(pobjRequest("USLOGINID") <> "", pobjRequest("USLOGINID"), pobjRequest(UserExchangeIdentifier.f_UserId))), FindUserById(pobjRequest(UserExchangeIdentifier.f_UserId)))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserExchangeIdentifier.f_UserId) & " not found")
        SyncLock Store.Lock
            If ExchangeIdentifiers.Rows.Any(Function(r) r("USLOGINID") = lobjUser.LoginId AndAlso r(UserExchangeIdentifier.f_Exchange) = pobjRequest(UserExchangeIdentifier.f_Exchange) AndAlso _
                r(UserExchangeIdentifier.f_Market) = pobjRequest(UserExchangeIdentifier.f_Market) AndAlso r(UserExchangeIdentifier.f_Segment) = pobjRequest(UserExchangeIdentifier.f_Segment) AndAlso _
                r(UserExchangeIdentifier.f_Id) <> pobjRequest(UserExchangeIdentifier.f_Id)) Then Return Servlets.Failure("The user already has an identifier for this exchange, market and segment")
        End SyncLock
        Dim lobjRow As Dictionary(Of String, String)
        If pobjRequest(UserExchangeIdentifier.f_Id) = "" Then
            lobjRow = ExchangeIdentifiers.Add(pobjRequest)
        Else
            lobjRow = ExchangeIdentifiers.Update(pobjRequest)
            If lobjRow Is Nothing Then Return Servlets.Failure("Record " & pobjRequest(UserExchangeIdentifier.f_Id) & " not found")
        End If
        lobjRow(UserExchangeIdentifier.f_UserId) = CStr(lobjUser.Id)
        lobjRow("USLOGINID") = lobjUser.LoginId
        Return Servlets.Success("Exchange Identifier saved")
    End Function

    ''' <summary>
    ''' The live sessions: login log id (the session's key, which the force log-off sends back),
    ''' login id, name, user type and last login.
    ''' </summary>
    Private Function LoggedInUsers(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(Store.Sessions.Values.Select(Function(s) New Dictionary(Of String, String) From {{"ID", s.Key}, {"LOGIN", s.User.LoginId}, {"BO", s.User.BackOfficeId}, _
                {"NAME", (s.User.FirstName & " " & s.User.LastName).Trim}, {"AT", s.User.LastLogin}}).ToList, _
                "Id=ID:" & ListReply.HIDDEN, "Login Id=LOGIN", "Backoffice Id=BO", "Name=NAME", "Logged In At=AT")
        End SyncLock
    End Function

    ''' <summary>
    ''' loginlogid: a comma list of session keys; each session ends as at logout.
    ''' </summary>
    Private Function ForceLogOff(ByVal pobjRequest As ServletRequest) As String
        Dim lobjSessions As New List(Of Session)
        SyncLock Store.Lock
            For Each lstrKey As String In pobjRequest("loginlogid").Split(","c)
                If Store.Sessions.ContainsKey(lstrKey.Trim) Then
                    lobjSessions.Add(Store.Sessions(lstrKey.Trim))
                    Store.Sessions.Remove(lstrKey.Trim)
                End If
            Next
        End SyncLock
        If lobjSessions.Count = 0 Then Return Servlets.Failure("No such login")
        lobjSessions.ForEach(AddressOf StreamServer.CloseSession)
        Return Servlets.Success(lobjSessions.Count & " user(s) logged off")
    End Function

    Private Function ListIPAddresses(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(IPAddresses.Rows.Where(Function(r) Matches(r("USLOGINID"), pobjRequest(UserConstants.PARAMUSERLOGINID))).Select(Function(r)
                                                                                                                                          Dim lobjRow As New Dictionary(Of String, String)(r)
                                                                                                                                          lobjRow("AllowText") = If(r(IPAddressBean.f_Allow) = "1", "Allow", "Disallow")
                                                                                                                                          Return lobjRow
                                                                                                                                      End Function).ToList, _
                "Id=" & IPAddressBean.f_Id & ":" & ListReply.HIDDEN, "Login Id=USLOGINID", "From IP=" & IPAddressBean.f_AddressFrom, "To IP=" & IPAddressBean.f_AddressTo, "Allow/Disallow=AllowText")
        End SyncLock
    End Function

    ''' <summary>
    ''' The IPAddressBean fields in their order (frmMaintainIPAddress); the user's login id is
    ''' kept beside them.
    ''' </summary>
    Private Function SaveIPAddress(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserById(pobjRequest(IPAddressBean.f_UsId))
        If lobjUser Is Nothing Then Return Servlets.Failure("Please Select a valid User")
        Dim lobjRow As Dictionary(Of String, String)
        If pobjRequest.Name.TrimStart("/"c).Equals(UserConstants.URL_ADD_I_P_ADDRESS.TrimStart("/"c), StringComparison.OrdinalIgnoreCase) Then
            lobjRow = IPAddresses.Add(pobjRequest)
            lobjRow(IPAddressBean.f_CreatedAt) = Now.ToString("yyyy-MM-dd HH:mm:ss")
        Else
            lobjRow = IPAddresses.Update(pobjRequest)
            If lobjRow Is Nothing Then Return Servlets.Failure("IP Address " & pobjRequest(IPAddressBean.f_Id) & " not found")
        End If
        lobjRow("USLOGINID") = lobjUser.LoginId
        Return Servlets.Success("Saved successfully")
    End Function

    ''' <summary>
    ''' Record 1 holds the fifteen IPAddressBean fields by position, then two spare fields and the
    ''' user's login id (field 17).
    ''' </summary>
    Private Function PreEditIPAddress(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRow As Dictionary(Of String, String) = IPAddresses.Find(pobjRequest(UserConstants.PARAMIPADDRESSID))
        If lobjRow Is Nothing Then Return Servlets.Failure("IP Address " & pobjRequest(UserConstants.PARAMIPADDRESSID) & " not found")
        Dim lstrNames As String() = {IPAddressBean.f_Id, IPAddressBean.f_BrId, IPAddressBean.f_UsId, IPAddressBean.f_AddressFrom, IPAddressBean.f_AddressTo, IPAddressBean.f_Allow, _
            IPAddressBean.f_CreatedBy, IPAddressBean.f_CreatedAt, IPAddressBean.f_LastUpdatedBy, IPAddressBean.f_LastUpdatedAt, IPAddressBean.f_Field1, IPAddressBean.f_Field2, _
            IPAddressBean.f_Field3, IPAddressBean.f_Field4, IPAddressBean.f_RowState, "", "", "USLOGINID"}
        SyncLock Store.Lock
            Return General.SUCCESS_FLAG & "|~" & Line(lobjRow, lstrNames)
        End SyncLock
    End Function
#End Region

#Region "Exchange status, brokers, licences"
    ''' <summary>
    ''' One row per exchange and market the scrips are traded in: id, exchange, market and status
    ''' names (frmStatus reads them by position).
    ''' </summary>
    Private Function ListStatus(ByVal pobjRequest As ServletRequest) As String
        Dim lobjPairs = Market.Scrips.Select(Function(s) s.Exchange & "|" & s.Market).Distinct.ToList
        SyncLock Store.Lock
            Return List(lobjPairs.Select(Function(p, i) New Dictionary(Of String, String) From {{"ID", CStr(i + 1)}, {"EX", ExchangeName(p.Split("|"c)(0))}, _
                {"MK", MarketName(p.Split("|"c)(1))}, {"ST", StatusName(If(mobjStatus.ContainsKey(p), mobjStatus(p), General.STATUS_OPEN_VALUE))}}).ToList, _
                "Id=ID", "Exchange=EX", "Market=MK", "Status=ST")
        End SyncLock
    End Function

    Private Function StatusName(ByVal pintStatus As Integer) As String
        Select Case pintStatus
            Case General.STATUS_PREOPEN_VALUE : Return General.STATUS_PREOPEN
            Case General.STATUS_CLOSE_VALUE : Return General.STATUS_CLOSE
            Case General.STATUS_OPENING_VALUE : Return General.STATUS_OPENING
            Case General.STATUS_POSTCLOSE_VALUE : Return General.STATUS_POSTCLOSE
            Case General.STATUS_DAYEND_VALUE : Return General.STATUS_DAYEND
            Case Else : Return General.STATUS_OPEN
        End Select
    End Function

    ''' <summary>
    ''' STEXID, STExSegmentId (the market id) and STStatus (a status value).
    ''' </summary>
    Private Function EditStatus(ByVal pobjRequest As ServletRequest) As String
        Dim lstrKey As String = pobjRequest(StatusBean.f_ExId) & "|" & pobjRequest(StatusBean.f_ExSegmentId)
        If Not Market.Scrips.Any(Function(s) s.Exchange & "|" & s.Market = lstrKey) Then Return Servlets.Failure("No such exchange and market")
        SyncLock Store.Lock
            mobjStatus(lstrKey) = CInt(Servlets.ToLong(pobjRequest(StatusBean.f_Status)))
        End SyncLock
        Return Servlets.Success(ExchangeName(pobjRequest(StatusBean.f_ExId)) & " " & MarketName(pobjRequest(StatusBean.f_ExSegmentId)) & " status set to " & StatusName(mobjStatus(lstrKey)))
    End Function

    Private Function ListBrokers(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(Brokers.Rows.Where(Function(r) Matches(Value(r, BrokerBean.f_Name), pobjRequest(BrokerBean.f_Name)) AndAlso Matches(Value(r, BrokerBean.f_BrokerId), pobjRequest(BrokerBean.f_BrokerId))).ToList, _
                "Id=" & BrokerBean.f_Id, "Name=" & BrokerBean.f_Name, "Broker Id=" & BrokerBean.f_BrokerId, "Branch Id=" & BrokerBean.f_BranchId, "Trader Id=" & BrokerBean.f_TraderId)
        End SyncLock
    End Function

    Private Function SaveBroker(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest(BrokerBean.f_Name).Trim = "" Then Return Servlets.Failure("Please enter Broker name")
        If pobjRequest.Name.Equals(Constants.Brokers.SERVLET_NAME_ADD_BROKERS, StringComparison.OrdinalIgnoreCase) Then
            Brokers.Add(pobjRequest)
        ElseIf Brokers.Update(pobjRequest) Is Nothing Then
            Return Servlets.Failure("Broker " & pobjRequest(BrokerBean.f_Id) & " not found")
        End If
        Return Servlets.Success("Broker saved")
    End Function

    ''' <summary>
    ''' By licence mask (UlLicensestatus): "0| |n|~id|back-office id|mask~..." (record 0 six
    ''' characters: the screen cuts six and puts its own header there), the users holding every bit of it;
    ''' by user (userbackofficeId): record 1 field 2 is his mask.
    ''' </summary>
    Private Function ListLicences(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest("userbackofficeId") <> "" Then
            Dim lobjUser As User = FindUserByAccount(pobjRequest("userbackofficeId"))
            If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest("userbackofficeId") & " not found")
            Return General.SUCCESS_FLAG & "|~" & lobjUser.Id & "|" & lobjUser.BackOfficeId & "|" & Licence(lobjUser)
        End If
        Dim llngMask As Long = Servlets.ToLong(pobjRequest("UlLicensestatus"))
        Dim lobjUsers As List(Of User)
        SyncLock Store.Lock
            lobjUsers = Store.Users.Where(Function(u) mobjLicences.ContainsKey(u.Id) AndAlso (mobjLicences(u.Id) And llngMask) = llngMask).ToList
        End SyncLock
        Return General.SUCCESS_FLAG & If(lobjUsers.Count < 10, "| |", "||") & lobjUsers.Count & "|" & _
            String.Concat(lobjUsers.Select(Function(u) "~" & u.Id & "|" & u.BackOfficeId & "|" & Licence(u)))
    End Function

    Private Function Licence(ByVal pobjUser As User) As Long
        SyncLock Store.Lock
            Return If(mobjLicences.ContainsKey(pobjUser.Id), mobjLicences(pobjUser.Id), 0)
        End SyncLock
    End Function

    Private Function SaveLicence(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserByAccount(pobjRequest("userbackofficeId"))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest("userbackofficeId") & " not found")
        SyncLock Store.Lock
            mobjLicences(lobjUser.Id) = Servlets.ToLong(pobjRequest("UlLicensestatus"))
        End SyncLock
        Return Servlets.Success("Licence of " & lobjUser.BackOfficeId & " saved")
    End Function
#End Region


#Region "Roles, actions and profiles"
    ''' <summary>
    ''' The actions the menus can deny or grant, by the id of the menu item that runs them (005
    ''' KeyMap.db MYMenuItem).
    ''' </summary>
    Private ReadOnly mobjActions As New Dictionary(Of String, String) From {{"11", "Buy"}, {"12", "Sell"}, {"44", "My Order Book"}, {"58", "Market Depth"}, _
        {"46", "My Net Position"}, {"45", "My Trade Book"}, {"43", "My Margins"}}
    Private Roles As New RecordTable(RoleBean.f_Id)
    ''' <summary>Role id to its actions: action id to grant (0 allowed, 1 denied).</summary>
    Private mobjRoleActions As New Dictionary(Of String, Dictionary(Of String, String))
    ''' <summary>User id to the ids of his roles.</summary>
    Private mobjUserRoles As New Dictionary(Of Long, HashSet(Of String))
    Private Profiles As New RecordTable(ProfileBean.f_Id)

    Private Function GetActions(ByVal pobjRequest As ServletRequest) As String
        Return Columns(mobjActions)
    End Function

    Private Function RolesNamed(ByVal pstrName As String) As List(Of Dictionary(Of String, String))
        SyncLock Store.Lock
            Return Roles.Rows.Where(Function(r) Matches(r(RoleBean.f_Name), pstrName)).ToList
        End SyncLock
    End Function

    ''' <summary>
    ''' Roles whose name starts with rolename: ids in record 1, names in record 2.
    ''' </summary>
    Private Function ListRoles(ByVal pobjRequest As ServletRequest) As String
        Return Columns(RolesNamed(pobjRequest(AccesscontrolConstants.PARAMROLENAME)).Select(Function(r) New KeyValuePair(Of String, String)(r(RoleBean.f_Id), r(RoleBean.f_Name))))
    End Function

    ''' <summary>
    ''' A role's actions: "0||count~role action id|action id|grant|row state~...".
    ''' </summary>
    Private Function ViewRole(ByVal pobjRequest As ServletRequest) As String
        If Roles.Find(pobjRequest(RoleBean.f_Id)) Is Nothing Then Return Servlets.Failure("Role " & pobjRequest(RoleBean.f_Id) & " not found")
        SyncLock Store.Lock
            Return Positional(mobjRoleActions(pobjRequest(RoleBean.f_Id)).Select(Function(a) New String() {pobjRequest(RoleBean.f_Id) & "_" & a.Key, a.Key, a.Value, "1"}).ToList)
        End SyncLock
    End Function

    ''' <summary>
    ''' ROName, rowcount and per action RAACIDi and RAGranti; EditRole adds ROID. A role name is
    ''' given once.
    ''' </summary>
    Private Function SaveRole(ByVal pobjRequest As ServletRequest) As String
        Dim lstrName As String = pobjRequest(RoleBean.f_Name).Trim
        If lstrName = "" Then Return Servlets.Failure("Please enter the Role Name")
        SyncLock Store.Lock
            If Roles.Rows.Any(Function(r) r(RoleBean.f_Name).Equals(lstrName, StringComparison.OrdinalIgnoreCase) AndAlso r(RoleBean.f_Id) <> pobjRequest(RoleBean.f_Id)) Then Return Servlets.Failure("Role " & lstrName & " already exists")
        End SyncLock
        Dim lobjRole As Dictionary(Of String, String)
        If pobjRequest.Name.Equals(RoleActionBean.SERVLET_ADD_ROLE, StringComparison.OrdinalIgnoreCase) Then
            lobjRole = Roles.Add(pobjRequest)
        Else
            lobjRole = Roles.Update(pobjRequest)
            If lobjRole Is Nothing Then Return Servlets.Failure("Role " & pobjRequest(RoleBean.f_Id) & " not found")
        End If
        Dim lobjActions As New Dictionary(Of String, String)
        For lintRow As Integer = 0 To CInt(Servlets.ToLong(pobjRequest(AccesscontrolConstants.PARAMROWCOUNT))) - 1
            If pobjRequest(RoleActionBean.f_AcId & lintRow) <> "" Then lobjActions(pobjRequest(RoleActionBean.f_AcId & lintRow)) = pobjRequest(RoleActionBean.f_Grant & lintRow)
        Next
        SyncLock Store.Lock
            lobjRole(RoleBean.f_Name) = lstrName
            mobjRoleActions(lobjRole(RoleBean.f_Id)) = lobjActions
        End SyncLock
        ApplyRights()
        Return Servlets.Success("Role " & lstrName & " saved")
    End Function

    Private Function DeleteRole(ByVal pobjRequest As ServletRequest) As String
        Dim lstrReply As String = Delete(Roles, pobjRequest(RoleBean.f_Id))
        SyncLock Store.Lock
            mobjRoleActions.Remove(pobjRequest(RoleBean.f_Id))
            For Each lobjRoles As HashSet(Of String) In mobjUserRoles.Values
                lobjRoles.Remove(pobjRequest(RoleBean.f_Id))
            Next
        End SyncLock
        ApplyRights()
        Return If(lstrReply.StartsWith(General.SUCCESS_FLAG & "|"), Servlets.Success("Role Deleted Successfully"), lstrReply)
    End Function

    Private Function UserRoles(ByVal pobjUser As User) As HashSet(Of String)
        SyncLock Store.Lock
            If Not mobjUserRoles.ContainsKey(pobjUser.Id) Then mobjUserRoles(pobjUser.Id) = New HashSet(Of String)
            Return mobjUserRoles(pobjUser.Id)
        End SyncLock
    End Function

    ''' <summary>
    ''' By user (USBackOfficeId): "0||count~role id|role name~..."; by role (ROID, the screen's
    ''' user search field): "0||count~id|user id|name|row state~...".
    ''' </summary>
    Private Function ViewUserRoles(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest("ROID") <> "" Then
            Return Positional(Store.Users.ToList.Where(Function(u) UserRoles(u).Contains(pobjRequest("ROID")) AndAlso Matches(u.BackOfficeId, pobjRequest("userbackofficeId")) AndAlso _
                Matches(u.LoginId, pobjRequest(UserConstants.PARAMUSERLOGINID)) AndAlso Matches(u.FirstName, pobjRequest(UserConstants.PARAMUSERFIRSTNAME))).Select(Function(u) _
                New String() {pobjRequest("ROID") & "_" & u.Id, CStr(u.Id), (u.FirstName & " " & u.LastName).Trim, "1"}))
        End If
        Dim lobjUser As User = FindUserByAccount(pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " not found")
        SyncLock Store.Lock
            Return Positional(Roles.Rows.Where(Function(r) UserRoles(lobjUser).Contains(r(RoleBean.f_Id))).Select(Function(r) New String() {r(RoleBean.f_Id), r(RoleBean.f_Name)}).ToList)
        End SyncLock
    End Function

    ''' <summary>
    ''' useraddroles: every role the user has now; userdeleteroles: those taken from him.
    ''' </summary>
    Private Function EditUserRoles(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserByAccount(pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " not found")
        SyncLock Store.Lock
            UserRoles(lobjUser).UnionWith(pobjRequest(AccesscontrolConstants.PARAMUSERADDROLES).Split(","c).Where(Function(r) Roles.Find(r) IsNot Nothing))
            UserRoles(lobjUser).ExceptWith(pobjRequest(AccesscontrolConstants.PARAMUSERDELETEROLES).Split(","c))
        End SyncLock
        ApplyRights()
        Return Servlets.Success("Roles of " & lobjUser.BackOfficeId & " saved")
    End Function

    ''' <summary>
    ''' ROID with roleaddusers and roledeleteusers (comma lists of user ids).
    ''' </summary>
    Private Function SaveRoleUsers(ByVal pobjRequest As ServletRequest) As String
        If Roles.Find(pobjRequest("ROID")) Is Nothing Then Return Servlets.Failure("Role " & pobjRequest("ROID") & " not found")
        For Each llngId As Long In IdSet(pobjRequest("roleaddusers"))
            Dim lobjUser As User = FindUserById(CStr(llngId))
            If lobjUser IsNot Nothing Then UserRoles(lobjUser).Add(pobjRequest("ROID"))
        Next
        For Each llngId As Long In IdSet(pobjRequest("roledeleteusers"))
            Dim lobjUser As User = FindUserById(CStr(llngId))
            If lobjUser IsNot Nothing Then UserRoles(lobjUser).Remove(pobjRequest("ROID"))
        Next
        ApplyRights()
        Return Servlets.Success("Changes has been Saved SuccessFully")
    End Function

    ''' <summary>
    ''' Users (userbackofficeId, userloginid or userfirstname) or roles (rolename) whose value
    ''' starts with the text: ids in record 1, names in record 2.
    ''' </summary>
    Private Function SearchUsers(ByVal pobjRequest As ServletRequest) As String
        Return Columns(VisibleUsers(pobjRequest.User).Where(Function(u) Matches(u.BackOfficeId, pobjRequest("userbackofficeId")) AndAlso Matches(u.LoginId, pobjRequest(UserConstants.PARAMUSERLOGINID)) AndAlso _
            Matches(u.FirstName, pobjRequest(UserConstants.PARAMUSERFIRSTNAME))).Select(Function(u) New KeyValuePair(Of String, String)(CStr(u.Id), (u.FirstName & " " & u.LastName).Trim)))
    End Function

    Private Function SearchRoles(ByVal pobjRequest As ServletRequest) As String
        Return Columns(RolesNamed(pobjRequest("rolename")).Select(Function(r) New KeyValuePair(Of String, String)(r(RoleBean.f_Id), r(RoleBean.f_Name))))
    End Function

    ''' <summary>
    ''' A user's own action rights: "0||count~id|action id|grant|row state~...".
    ''' </summary>
    Private Function ViewUserActions(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserByAccount(pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " not found")
        Return Positional(OwnActions(lobjUser).Select(Function(a) New String() {lobjUser.Id & "_" & a.Key, a.Key, a.Value, "1"}))
    End Function

    Private mobjUserActions As New Dictionary(Of Long, Dictionary(Of String, String))

    Private Function OwnActions(ByVal pobjUser As User) As Dictionary(Of String, String)
        SyncLock Store.Lock
            If Not mobjUserActions.ContainsKey(pobjUser.Id) Then mobjUserActions(pobjUser.Id) = New Dictionary(Of String, String)
            Return mobjUserActions(pobjUser.Id)
        End SyncLock
    End Function

    ''' <summary>
    ''' rowcount and per action UACACIDi and UACGranti; the reply carries the saved rows as
    ''' "0|msg|count~id|action id|row state~...".
    ''' </summary>
    Private Function EditUserActions(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserByAccount(pobjRequest(UserBean.f_BackOfficeId))
        If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " not found")
        Dim lobjActions As Dictionary(Of String, String) = OwnActions(lobjUser)
        SyncLock Store.Lock
            lobjActions.Clear()
            For lintRow As Integer = 0 To CInt(Servlets.ToLong(pobjRequest(AccesscontrolConstants.PARAMROWCOUNT))) - 1
                If pobjRequest(UserActionBean.f_CAcId & lintRow) <> "" Then lobjActions(pobjRequest(UserActionBean.f_CAcId & lintRow)) = pobjRequest(UserActionBean.f_CGrant & lintRow)
            Next
        End SyncLock
        ApplyRights()
        Return General.SUCCESS_FLAG & "|Actions of " & lobjUser.BackOfficeId & " saved|" & lobjActions.Count & String.Concat(lobjActions.Select(Function(a) "~" & lobjUser.Id & "_" & a.Key & "|" & a.Key & "|1"))
    End Function

    ''' <summary>
    ''' The denied and granted action ids GetActionsForUser sends at login: the user's own rights
    ''' over those of his roles (grant 1 denies).
    ''' </summary>
    Private Sub ApplyRights()
        SyncLock Store.Lock
            For Each lobjUser As User In Store.Users
                Dim lobjRights As New Dictionary(Of String, String)
                For Each lstrRole As String In UserRoles(lobjUser)
                    If mobjRoleActions.ContainsKey(lstrRole) Then
                        For Each lobjAction As KeyValuePair(Of String, String) In mobjRoleActions(lstrRole)
                            lobjRights(lobjAction.Key) = lobjAction.Value
                        Next
                    End If
                Next
                For Each lobjAction As KeyValuePair(Of String, String) In OwnActions(lobjUser)
                    lobjRights(lobjAction.Key) = lobjAction.Value
                Next
                lobjUser.DeniedActions = lobjRights.Where(Function(r) r.Value = "1").Select(Function(r) r.Key).ToList
                lobjUser.GrantedActions = lobjRights.Where(Function(r) r.Value <> "1").Select(Function(r) r.Key).ToList
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' Profiles whose name starts with profilename: "0||count~id|name|description~...".
    ''' </summary>
    Private Function SearchProfiles(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return Positional(Profiles.Rows.Where(Function(p) Matches(p(ProfileBean.f_Name), pobjRequest(AccesscontrolConstants.PARAMPROFILENAME))).Select(Function(p) _
                New String() {p(ProfileBean.f_Id), p(ProfileBean.f_Name), Value(p, ProfileBean.f_Description)}).ToList)
        End SyncLock
    End Function

    ''' <summary>
    ''' AddProfile: "0|msg~~id|row state"; EditProfile (PFID, PFROWSTATE): "0|msg~~row state".
    ''' </summary>
    Private Function SaveProfile(ByVal pobjRequest As ServletRequest) As String
        Dim lstrName As String = pobjRequest(ProfileBean.f_Name).Trim
        If lstrName = "" Then Return Servlets.Failure("Please enter the Profile Name")
        SyncLock Store.Lock
            If Profiles.Rows.Any(Function(p) p(ProfileBean.f_Name).Equals(lstrName, StringComparison.OrdinalIgnoreCase) AndAlso p(ProfileBean.f_Id) <> pobjRequest(ProfileBean.f_Id)) Then Return Servlets.Failure("Profile " & lstrName & " already exists")
        End SyncLock
        Dim lobjProfile As Dictionary(Of String, String)
        If pobjRequest.Name.Equals(ProfileBean.SERVLET_ADD_PROFILE, StringComparison.OrdinalIgnoreCase) Then
            lobjProfile = Profiles.Add(pobjRequest)
            lobjProfile(ProfileBean.f_RowState) = "1"
            Return Servlets.Success("Profile " & lstrName & " Successfully Added") & "~~" & lobjProfile(ProfileBean.f_Id) & "|" & lobjProfile(ProfileBean.f_RowState)
        End If
        lobjProfile = Profiles.Update(pobjRequest)
        If lobjProfile Is Nothing Then Return Servlets.Failure("Profile " & pobjRequest(ProfileBean.f_Id) & " not found")
        lobjProfile(ProfileBean.f_RowState) = CStr(Servlets.ToLong(pobjRequest(ProfileBean.f_RowState)) + 1)
        Return Servlets.Success("Profile " & lstrName & " Successfully Updated") & "|~~" & lobjProfile(ProfileBean.f_RowState)
    End Function

    Private Function ProfileName(ByVal pstrId As String) As String
        Return Value(Profiles.Find(If(pstrId, "")), ProfileBean.f_Name)
    End Function
#End Region

#Region "User configuration, trading rights, limits"
    Private UserConfigurations As New RecordTable(UserConfigurationBean.f_Id)
    Private TradingRights As New RecordTable(Constants.TradingRights.f_Id)
    Private RightLimits As New RecordTable(RightLimitBean.f_Id)

    ''' <summary>
    ''' The SearchControl's filters against a record: each filter "request name=record field"
    ''' (the same id, "0" or empty for all) or "request name~record field" (the start of the
    ''' text). An account is the back-office id (or login id) the record was saved for.
    ''' </summary>
    Private Function Wanted(ByVal pobjRow As Dictionary(Of String, String), ByVal pobjRequest As ServletRequest, ByVal ParamArray pstrFilters() As String) As Boolean
        For Each lstrFilter As String In pstrFilters
            Dim lblnText As Boolean = lstrFilter.Contains("~")
            Dim lstrParts() As String = lstrFilter.Split("="c, "~"c)
            Dim lstrValue As String = Value(pobjRow, lstrParts(1))
            If lblnText Then
                If Not Matches(lstrValue, pobjRequest(lstrParts(0))) Then Return False
            ElseIf Not SameId(lstrValue, pobjRequest(lstrParts(0))) Then
                Return False
            End If
        Next
        If pobjRequest(SearchConstants.PARAMACCOUNT) <> "" AndAlso Not Matches(Value(pobjRow, UserBean.f_BackOfficeId), pobjRequest(SearchConstants.PARAMACCOUNT)) Then Return False
        Return pobjRequest("profile") = "" OrElse Matches(Value(pobjRow, "USProfileId"), pobjRequest("profile"))
    End Function

    ''' <summary>
    ''' A copy of the record with the names its list shows: exchange, market and segment names,
    ''' the account or profile it is for, amounts divided back by AMOUNT_FACTOR.
    ''' </summary>
    Private Function Shown(ByVal pobjRow As Dictionary(Of String, String), ByVal pstrExchange As String, ByVal pstrMarket As String, ByVal pstrSegment As String, _
                           ByVal ParamArray pstrAmounts() As String) As Dictionary(Of String, String)
        Dim lobjRow As New Dictionary(Of String, String)(pobjRow, StringComparer.OrdinalIgnoreCase)
        lobjRow("ExchangeName") = ExchangeName(Value(pobjRow, pstrExchange))
        lobjRow("MarketName") = MarketName(Value(pobjRow, pstrMarket))
        lobjRow("SegmentName") = SegmentName(Value(pobjRow, pstrSegment))
        lobjRow("For") = If(Value(pobjRow, UserBean.f_BackOfficeId) <> "", Value(pobjRow, UserBean.f_BackOfficeId), If(Value(pobjRow, "profile") <> "", Value(pobjRow, "profile"), Value(pobjRow, "USProfileId")))
        For Each lstrAmount As String In pstrAmounts
            If Value(pobjRow, lstrAmount) <> "" Then lobjRow(lstrAmount) = Servlets.Number(Servlets.ToDouble(Value(pobjRow, lstrAmount)) / General.AMOUNT_FACTOR)
        Next
        Return lobjRow
    End Function

    ''' <summary>
    ''' Add or Edit of a kind whose add sends no id: the record of the id sent is replaced, else a
    ''' new one is kept.
    ''' </summary>
    Private Function Save(ByVal pobjTable As RecordTable, ByVal pobjRequest As ServletRequest, ByVal pstrWhat As String) As String
        If pobjRequest(pobjTable.IdName).Trim = "" OrElse pobjRequest(pobjTable.IdName).Trim = "0" OrElse pobjRequest(pobjTable.IdName).Trim = "-1" Then
            pobjTable.Add(pobjRequest)
            Return Servlets.Success(pstrWhat & " Successfully Added")
        End If
        If pobjTable.Update(pobjRequest) Is Nothing Then Return Servlets.Failure(pstrWhat & " " & pobjRequest(pobjTable.IdName) & " not found")
        Return Servlets.Success(pstrWhat & " Successfully Updated")
    End Function

    ''' <summary>
    ''' A user or a profile must be named.
    ''' </summary>
    Private Function ForWhom(ByVal pobjRequest As ServletRequest, ByVal pstrProfileField As String) As String
        If pobjRequest(UserBean.f_BackOfficeId).Trim <> "" AndAlso FindUserByAccount(pobjRequest(UserBean.f_BackOfficeId)) Is Nothing Then Return "User " & pobjRequest(UserBean.f_BackOfficeId) & " not found"
        If pobjRequest(UserBean.f_BackOfficeId).Trim = "" AndAlso pobjRequest(pstrProfileField).Trim = "" AndAlso pobjRequest("USProfileId").Trim = "" Then Return "Please select a User or a Profile"
        Return ""
    End Function

    Private Function ListUserConfigurations(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(UserConfigurations.Rows.Where(Function(r) Matches(Value(r, UserBean.f_BackOfficeId), pobjRequest(UserBean.f_BackOfficeId)) AndAlso _
                (pobjRequest("profile") = "" OrElse Matches(Value(r, "profile"), pobjRequest("profile")))).Select(Function(r) Shown(r, "", "", "")).ToList, _
                "Id=" & UserConfigurationBean.f_Id, "User/Profile=For", "Server URL=" & UserConfigurationBean.f_ServerURL, "Broadcast IP=" & UserConfigurationBean.f_BroadcastIP, _
                "Interactive IP=" & UserConfigurationBean.f_InteractiveIP, "Max Market Watch=" & UserConfigurationBean.f_MaximumMarketWatch, "Tokens Per Watch=" & UserConfigurationBean.f_TokensPerMarketWatch)
        End SyncLock
    End Function

    ''' <summary>
    ''' By UCId, else the configuration of the user (UCUsId) or profile (UCPFId).
    ''' </summary>
    Private Function PreEditUserConfiguration(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRow As Dictionary(Of String, String)
        SyncLock Store.Lock
            lobjRow = UserConfigurations.Rows.FirstOrDefault(Function(r) (pobjRequest(UserConfigurationBean.f_Id) <> "" AndAlso r(UserConfigurationBean.f_Id) = pobjRequest(UserConfigurationBean.f_Id)) OrElse _
                (pobjRequest(UserConfigurationBean.f_Id) = "" AndAlso pobjRequest(UserConfigurationBean.f_UsId) <> "" AndAlso Value(r, UserConfigurationBean.f_UsId) = pobjRequest(UserConfigurationBean.f_UsId)) OrElse _
                (pobjRequest(UserConfigurationBean.f_Id) = "" AndAlso pobjRequest(UserConfigurationBean.f_PFId) <> "" AndAlso Value(r, UserConfigurationBean.f_PFId) = pobjRequest(UserConfigurationBean.f_PFId)))
            If lobjRow Is Nothing Then Return Servlets.Failure("No configuration saved")
            Return Servlets.View(New Dictionary(Of String, String)(lobjRow))
        End SyncLock
    End Function

    ''' <summary>
    ''' The configuration of a user (USBackOfficeId) or profile; a new one when UCId is empty.
    ''' </summary>
    Private Function EditUserConfiguration(ByVal pobjRequest As ServletRequest) As String
        Dim lstrError As String = ForWhom(pobjRequest, "profile")
        If lstrError <> "" Then Return Servlets.Failure(lstrError)
        Dim lstrReply As String = Save(UserConfigurations, pobjRequest, "User Configuration")
        SyncLock Store.Lock
            For Each lobjRow As Dictionary(Of String, String) In UserConfigurations.Rows.Where(Function(r) Value(r, UserBean.f_BackOfficeId) <> "")
                lobjRow(UserConfigurationBean.f_UsId) = CStr(FindUserByAccount(lobjRow(UserBean.f_BackOfficeId)).Id)
            Next
        End SyncLock
        Return lstrReply
    End Function

    Private Function ListTradingRights(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(TradingRights.Rows.Where(Function(r) Wanted(r, pobjRequest, "exchange=TRGExchange", "segment=TRGSegment", "market=TRGMarket", "USBackOfficeId~USBackOfficeId", _
                "TRGSymbol~TRGSymbol", "instrumenttype~TRGInstrumentName", "series~TRGSeries", "optiontype~TRGOptionType", "TRGPFID=TRGPFID", "TRGID=TRGID", _
                AccesscontrolConstants.PARAMTRADINGRIGHTPERMISSIONS & "=TRGPermissions", "TRGUserLevel=TRGUserLevel")).Select(Function(r) Shown(r, "TRGExchange", "TRGMarket", "TRGSegment")).ToList, _
                "Id=TRGID", "User/Profile=For", "Exchange=ExchangeName", "Market=MarketName", "Segment=SegmentName", "Symbol=TRGSymbol", "Series=TRGSeries", "Permissions=TRGPermissions", "Level=TRGUserLevel")
        End SyncLock
    End Function

    ''' <summary>
    ''' One right per user (or profile), exchange, market, segment, symbol and series: a second
    ''' one is refused with the id of the first ("1|msg|id").
    ''' </summary>
    Private Function SaveTradingRight(ByVal pobjRequest As ServletRequest) As String
        Dim lstrError As String = ForWhom(pobjRequest, "TRGPFID")
        If lstrError <> "" Then Return Servlets.Failure(lstrError)
        Dim lstrKeys As String() = {UserBean.f_BackOfficeId, "USProfileId", "TRGExchange", "TRGMarket", "TRGSegment", "TRGSymbol", "TRGSeries", "TRGInstrumentName", "TRGExpiryDate", "TRGStrikePrice", "TRGOptionType"}
        SyncLock Store.Lock
            Dim lobjSame As Dictionary(Of String, String) = TradingRights.Rows.FirstOrDefault(Function(r) r("TRGID") <> pobjRequest("TRGID") AndAlso lstrKeys.All(Function(k) Value(r, k) = pobjRequest(k)))
            If lobjSame IsNot Nothing Then Return "1|A Trading Right already exists for this user and contract|" & lobjSame("TRGID")
        End SyncLock
        Return Save(TradingRights, pobjRequest, "Trading Right")
    End Function

    Private Function ListRightLimits(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(RightLimits.Rows.Where(Function(r) Wanted(r, pobjRequest, "exchange=RLExchange", "market=RLMarket", "segment=RLSegment", "symbol~RLSymbol", "series~RLSeries", _
                "instrumenttype~RLInstrumentName", "optiontype~RLOptionType", "RLPFID=RLPFID", "RLID=RLID")).Select(Function(r) Shown(r, "RLExchange", "RLMarket", "RLSegment", _
                "RLMaxOrderValue", "RLTurnoverLimit", "RLGrossExposure", "RLNetExposure")).ToList, _
                "Id=RLID", "User/Profile=For", "Exchange=ExchangeName", "Market=MarketName", "Segment=SegmentName", "Symbol=RLSymbol", "Max Order Qty=RLMaxOrderQuantity:" & ListReply.NUMBER, _
                "Max Order Value=RLMaxOrderValue:" & ListReply.NUMBER, "Turnover Limit=RLTurnoverLimit:" & ListReply.NUMBER, "Gross Exposure=RLGrossExposure:" & ListReply.NUMBER, _
                "Net Exposure=RLNetExposure:" & ListReply.NUMBER)
        End SyncLock
    End Function

    Private Function SaveRightLimit(ByVal pobjRequest As ServletRequest) As String
        Dim lstrError As String = ForWhom(pobjRequest, "RLPFID")
        If lstrError <> "" Then Return Servlets.Failure(lstrError)
        Return Save(RightLimits, pobjRequest, "Limit")
    End Function

#End Region

#Region "Exchange limits"
    ''' <summary>
    ''' The member type and trading code of the login reply's exchange-limit record: an administrator
    ''' logs in as the clearing member ("C": limits, institutional approvals; the client refuses him
    ''' order entry), every other user as a trading member ("T"). No login id is the type followed by
    ''' the code, so no user is barred from squaring off his own orders.
    ''' </summary>
    Public Const EXCHANGE_MEMBER_TYPE As String = "C"
    Public Const TRADING_MEMBER_TYPE As String = "T"
    Public Const EXCHANGE_TRADING_CODE As String = "CM01"
    ''' <summary>Limit code (the clearing member "C", a group code, a trading member's back-office id) to its limit in rupees.</summary>
    Private mobjExchangeLimits As New Dictionary(Of String, Double)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>Every limit set: time, code, member type, value.</summary>
    Private mobjLimitLog As New List(Of String())

    Public Function ExchangeLimitRecord(ByVal pobjUser As User) As String
        Return If(pobjUser.IsAdministrator, EXCHANGE_MEMBER_TYPE, TRADING_MEMBER_TYPE) & "|" & EXCHANGE_TRADING_CODE & "|" & General.YESNO_Y
    End Function

    Private Function LimitOf(ByVal pstrCode As String) As Double
        SyncLock Store.Lock
            Return If(mobjExchangeLimits.ContainsKey(pstrCode), mobjExchangeLimits(pstrCode), 0)
        End SyncLock
    End Function

    ''' <summary>
    ''' VALUES_IN_LAKHS Y shows rupees in lakhs.
    ''' </summary>
    Private Function Lakhs(ByVal pobjRequest As ServletRequest, ByVal pdblValue As Double) As String
        Return Servlets.Number(If(pobjRequest("VALUES_IN_LAKHS") = General.YESNO_Y, pdblValue / 100000, pdblValue), 4)
    End Function

    ''' <summary>
    ''' membertype C: every trading member (each client's back-office id) with his used and total
    ''' limit, and the clearing member's total and used limit in record 0 fields 5 and 6; TM: the
    ''' members of tmcode (a comma list).
    ''' </summary>
    Private Function ExchangeMemberLimits(ByVal pobjRequest As ServletRequest) As String
        Dim lobjCodes As String() = pobjRequest("tmcode").Split(","c).Select(Function(c) c.Trim).Where(Function(c) c <> "").ToArray
        Dim lobjMembers As List(Of User)
        SyncLock Store.Lock
            lobjMembers = Store.Users.Where(Function(u) Not u.IsAdministrator AndAlso (lobjCodes.Length = 0 OrElse lobjCodes.Contains(u.BackOfficeId, StringComparer.OrdinalIgnoreCase))).ToList
        End SyncLock
        Dim ldblUsed As Double = lobjMembers.Sum(Function(u) Exposure(u))
        Dim lstrReply As String = List(lobjMembers.Select(Function(u) New Dictionary(Of String, String) From {{"NO", CStr(u.Id)}, {"CODE", u.BackOfficeId}, {"NAME", (u.FirstName & " " & u.LastName).Trim}, _
            {"USED", Lakhs(pobjRequest, Exposure(u))}, {"LIMIT", Lakhs(pobjRequest, LimitOf(u.BackOfficeId))}}), _
            "Id=NO:" & ListReply.HIDDEN, "TM Code=CODE", "Name=NAME", "Used Limit=USED:" & ListReply.NUMBER, "Total Limit=LIMIT:" & ListReply.NUMBER)
        Dim lintHeader As Integer = lstrReply.IndexOf("~"c)
        Return lstrReply.Substring(0, lintHeader) & "|" & Lakhs(pobjRequest, LimitOf(EXCHANGE_MEMBER_TYPE)) & "|" & Lakhs(pobjRequest, ldblUsed) & lstrReply.Substring(lintHeader)
    End Function

    ''' <summary>
    ''' The trading group limits (membertype T): group code, limit and what its members use.
    ''' </summary>
    Private Function GroupLimits(ByVal pobjRequest As ServletRequest) As String
        Dim lobjGroups As List(Of String)
        SyncLock Store.Lock
            lobjGroups = {If(pobjRequest("groupcode") = "", "1", pobjRequest("groupcode"))}.Concat(mobjExchangeLimits.Keys.Where(Function(k) IsNumeric(k))).Distinct.ToList
        End SyncLock
        Dim ldblUsed As Double = Store.Users.ToList.Sum(Function(u) Exposure(u))
        Return List(lobjGroups.Select(Function(g) New Dictionary(Of String, String) From {{"GRP", g}, {"LIMIT", Lakhs(pobjRequest, LimitOf(g))}, {"USED", Lakhs(pobjRequest, ldblUsed)}, _
            {"FREE", Lakhs(pobjRequest, LimitOf(g) - ldblUsed)}}), "Group Code=GRP", "Limit=LIMIT:" & ListReply.NUMBER, "Used=USED:" & ListReply.NUMBER, "Remaining=FREE:" & ListReply.NUMBER)
    End Function

    ''' <summary>
    ''' The limits set so far, latest first.
    ''' </summary>
    Private Function CollateralDetails(ByVal pobjRequest As ServletRequest) As String
        SyncLock Store.Lock
            Return List(mobjLimitLog.AsEnumerable.Reverse.Select(Function(l) New Dictionary(Of String, String) From {{"AT", l(0)}, {"CODE", l(1)}, {"TYPE", l(2)}, _
                {"VALUE", Lakhs(pobjRequest, Servlets.ToDouble(l(3)))}}).ToList, "Set At=AT", "Code=CODE", "Member Type=TYPE", "Limit=VALUE:" & ListReply.NUMBER)
        End SyncLock
    End Function

    ''' <summary>
    ''' LIMITVALUE for TMGRPCODE (a group code, or a trading member's code); the clearing member's
    ''' own limit comes in CLEARING_LIMIT_VALUE (CMELMMARGINFLAG Y).
    ''' </summary>
    Private Function AddExchangeLimit(ByVal pobjRequest As ServletRequest) As String
        If pobjRequest("LIMITVALUE").Trim = "" Then Return Servlets.Failure("Enter Limit value")
        Dim lstrCode As String = pobjRequest("TMGRPCODE").Trim
        If lstrCode = "" Then Return Servlets.Failure("Select Trading Member")
        If Not IsNumeric(lstrCode) AndAlso FindUserByAccount(lstrCode) Is Nothing Then Return Servlets.Failure("Trading Member " & lstrCode & " not found")
        SyncLock Store.Lock
            mobjExchangeLimits(lstrCode) = Servlets.ToDouble(pobjRequest("LIMITVALUE"))
            mobjLimitLog.Add({Now.ToString("HH:mm:ss"), lstrCode, pobjRequest("MEMBER_TYPE"), pobjRequest("LIMITVALUE")})
            If pobjRequest("CMELMMARGINFLAG") = General.YESNO_Y AndAlso pobjRequest("CLEARING_LIMIT_VALUE") <> "" Then
                mobjExchangeLimits(EXCHANGE_MEMBER_TYPE) = Servlets.ToDouble(pobjRequest("CLEARING_LIMIT_VALUE"))
            End If
        End SyncLock
        Return Servlets.Success("Limit of " & lstrCode & " set to " & Servlets.Number(Servlets.ToDouble(pobjRequest("LIMITVALUE"))))
    End Function

    Private Function QueryCollaterals(ByVal pobjRequest As ServletRequest) As String
        Return Servlets.Success(pobjRequest("COLLATERAL_QUERY_TYPE") & " queried")
    End Function
#End Region

#Region "Summaries and activity log"
    ''' <summary>
    ''' A user's traded quantities and values, per side and product, and what his open positions
    ''' are worth at the last price.
    ''' </summary>
    Private Class Totals
        Public User As User
        Public BuyIntraday, BuyDelivery, SellIntraday, SellDelivery As Double
        Public PendingBuy, PendingSell As Double
        Public Realised, Unrealised, Exposure As Double
        Public Trades As Integer
    End Class

    Private Function TotalsOf(ByVal pobjUser As User, Optional ByVal pstrExchange As String = "", Optional ByVal pstrMarket As String = "", Optional ByVal pstrSegment As String = "") As Totals
        Dim lobjTotals As New Totals With {.User = pobjUser}
        SyncLock Store.Lock
            Dim lobjTrades = Store.Trades.Where(Function(t) t.Order.User Is pobjUser AndAlso SameId(t.Order.Scrip.Exchange, pstrExchange) AndAlso SameId(t.Order.Scrip.Market, pstrMarket) AndAlso _
                SameId(t.Order.Scrip.Segment, pstrSegment)).ToList
            lobjTotals.Trades = lobjTrades.Count
            For Each lobjTrade As Trade In lobjTrades
                Dim ldblValue As Double = lobjTrade.Quantity * lobjTrade.Price
                If lobjTrade.Order.BuySell = General.BUY_VALUE Then
                    If lobjTrade.Order.Delivery = General.YESNO_Y Then lobjTotals.BuyDelivery += ldblValue Else lobjTotals.BuyIntraday += ldblValue
                Else
                    If lobjTrade.Order.Delivery = General.YESNO_Y Then lobjTotals.SellDelivery += ldblValue Else lobjTotals.SellIntraday += ldblValue
                End If
            Next
            For Each lobjScrip In lobjTrades.GroupBy(Function(t) t.Order.Scrip)
                Dim llngBuy As Long = lobjScrip.Where(Function(t) t.Order.BuySell = General.BUY_VALUE).Sum(Function(t) t.Quantity)
                Dim llngSell As Long = lobjScrip.Sum(Function(t) t.Quantity) - llngBuy
                Dim ldblBuy As Double = lobjScrip.Where(Function(t) t.Order.BuySell = General.BUY_VALUE).Sum(Function(t) t.Quantity * t.Price)
                Dim ldblSell As Double = lobjScrip.Where(Function(t) t.Order.BuySell <> General.BUY_VALUE).Sum(Function(t) t.Quantity * t.Price)
                Dim llngClosed As Long = Math.Min(llngBuy, llngSell)
                Dim ldblAvgBuy As Double = If(llngBuy = 0, 0, ldblBuy / llngBuy)
                Dim ldblAvgSell As Double = If(llngSell = 0, 0, ldblSell / llngSell)
                lobjTotals.Realised += llngClosed * (ldblAvgSell - ldblAvgBuy)
                Dim llngNet As Long = llngBuy - llngSell
                lobjTotals.Unrealised += llngNet * (lobjScrip.Key.Ltp - If(llngNet > 0, ldblAvgBuy, ldblAvgSell))
                lobjTotals.Exposure += Math.Abs(llngNet) * lobjScrip.Key.Ltp
            Next
            For Each lobjOrder As Order In Store.PlacedOrders.Where(Function(o) o.User Is pobjUser AndAlso o.Pending > 0 AndAlso SameId(o.Scrip.Exchange, pstrExchange) AndAlso SameId(o.Scrip.Market, pstrMarket))
                If lobjOrder.BuySell = General.BUY_VALUE Then lobjTotals.PendingBuy += lobjOrder.Pending * If(lobjOrder.Price > 0, lobjOrder.Price, lobjOrder.Scrip.Ltp) _
                    Else lobjTotals.PendingSell += lobjOrder.Pending * If(lobjOrder.Price > 0, lobjOrder.Price, lobjOrder.Scrip.Ltp)
            Next
        End SyncLock
        Return lobjTotals
    End Function

    Private Function Exposure(ByVal pobjUser As User) As Double
        Return TotalsOf(pobjUser).Exposure
    End Function

    ''' <summary>A user's deposit: the sum of his deposit rows (Money.Deposits, UDDeposit in paise), in rupees.</summary>
    Private Function DepositOf(ByVal pobjUser As User) As Double
        SyncLock Store.Lock
            Return Money.Deposits.Where(Function(d) d.User Is pobjUser).Sum(Function(d) Servlets.ToDouble(d(UserDepositBean.f_Deposit))) / General.AMOUNT_FACTOR
        End SyncLock
    End Function

    ''' <summary>The users a summary covers: the one named by id, login or back-office id, else every trading user.</summary>
    Private Function SummaryUsers(ByVal pobjRequest As ServletRequest) As List(Of User)
        Dim lstrAccount As String = If(pobjRequest(UserBean.f_BackOfficeId) <> "", pobjRequest(UserBean.f_BackOfficeId), pobjRequest(UserBean.f_LoginId))
        Return VisibleUsers(pobjRequest.User).Where(Function(u) Not u.IsAdministrator AndAlso SameId(CStr(u.Id), pobjRequest(UserBean.f_Id)) AndAlso _
            (lstrAccount = "" OrElse u.BackOfficeId.Equals(lstrAccount, StringComparison.OrdinalIgnoreCase) OrElse u.LoginId.Equals(lstrAccount, StringComparison.OrdinalIgnoreCase))).ToList
    End Function

    ''' <summary>
    ''' One row per user: deposit, margin used (MARGIN_PART of the open exposure), margin free, MTM
    ''' and P/L; MTMPFILTERTYPE 1 (&lt;=) or 2 (&gt;=) keeps the users whose MTM % of deposit passes
    ''' MTMPFILTERVALUE.
    ''' </summary>
    Private Function MarginSummary(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of Dictionary(Of String, String))
        For Each lobjUser As User In SummaryUsers(pobjRequest)
            Dim lobjTotals As Totals = TotalsOf(lobjUser, pobjRequest(SearchConstants.PARAMEXCHANGE), pobjRequest(SearchConstants.PARAMMARKET), pobjRequest(UserDepositBean.f_Segment))
            Dim ldblDeposit As Double = DepositOf(lobjUser)
            Dim ldblUsed As Double = lobjTotals.Exposure * MARGIN_PART
            Dim ldblPercent As Double = If(ldblDeposit = 0, 0, lobjTotals.Unrealised * 100 / ldblDeposit)
            Dim ldblFilter As Double = Servlets.ToDouble(pobjRequest("MTMPFILTERVALUE"))
            If pobjRequest("MTMPFILTERTYPE") = "1" AndAlso ldblPercent > ldblFilter Then Continue For
            If pobjRequest("MTMPFILTERTYPE") = "2" AndAlso ldblPercent < ldblFilter Then Continue For
            lobjRows.Add(New Dictionary(Of String, String) From {{"KEY", CStr(lobjUser.Id)}, {"ID", CStr(lobjUser.Id)}, {"LOGIN", lobjUser.LoginId}, {"BO", lobjUser.BackOfficeId}, _
                {"DEP", Servlets.Number(ldblDeposit)}, {"USED", Servlets.Number(ldblUsed)}, {"FREE", Servlets.Number(ldblDeposit - ldblUsed)}, _
                {"MTM", Servlets.Number(lobjTotals.Unrealised)}, {"PCT", Servlets.Number(ldblPercent)}, {"PL", Servlets.Number(lobjTotals.Realised)}, _
                {"BI", Servlets.Number(lobjTotals.BuyIntraday)}, {"BD", Servlets.Number(lobjTotals.BuyDelivery)}, {"SI", Servlets.Number(lobjTotals.SellIntraday)}, _
                {"SD", Servlets.Number(lobjTotals.SellDelivery)}, {"PB", Servlets.Number(lobjTotals.PendingBuy)}, {"PS", Servlets.Number(lobjTotals.PendingSell)}, _
                {"EXP", Servlets.Number(lobjTotals.Exposure)}, {"TRD", CStr(lobjTotals.Trades)}})
        Next
        ' Cancel, Cancel All and the square-offs read the user id from column 18
        ' (frmAdminMarginSummary.SelectedNodes).
        Return List(lobjRows, "Key=KEY:" & ListReply.HIDDEN, "User Id=ID", "Login Id=LOGIN", "Backoffice Id=BO", "Deposit=DEP:" & ListReply.NUMBER, "Margin Used=USED:" & ListReply.NUMBER, _
            "Margin Available=FREE:" & ListReply.NUMBER, "MTM=MTM:" & ListReply.NUMBER, "MTM %=PCT:" & ListReply.NUMBER, "Realised P/L=PL:" & ListReply.NUMBER, _
            "Buy Intraday=BI:" & ListReply.NUMBER, "Buy Delivery=BD:" & ListReply.NUMBER, "Sell Intraday=SI:" & ListReply.NUMBER, "Sell Delivery=SD:" & ListReply.NUMBER, _
            "Pending Buy=PB:" & ListReply.NUMBER, "Pending Sell=PS:" & ListReply.NUMBER, "Gross Exposure=EXP:" & ListReply.NUMBER, "Trades=TRD:" & ListReply.NUMBER, _
            "UserId=ID:" & ListReply.HIDDEN)
    End Function

    Private Const MARGIN_PART As Double = 0.2

    ''' <summary>
    ''' The orders of the user whose summary key (his id) was sent.
    ''' </summary>
    Private Function OrderDetails(ByVal pobjRequest As ServletRequest) As String
        Dim lobjUser As User = FindUserById(pobjRequest(RmsConstants.PARAMTURNOVERSUMMARYKEY))
        If lobjUser Is Nothing Then Return Servlets.Failure("Please select the summary row for which details is required.")
        SyncLock Store.Lock
            Return List(Store.PlacedOrders.Where(Function(o) o.User Is lobjUser).Select(Function(o) New Dictionary(Of String, String) From {{"NO", CStr(o.Id)}, {"SYM", o.Scrip.Symbol}, _
                {"BS", If(o.BuySell = General.BUY_VALUE, "Buy", "Sell")}, {"QTY", CStr(o.Volume)}, {"TRD", CStr(o.Traded)}, {"PRICE", Servlets.Number(o.Price)}, {"ST", o.Status}, _
                {"VAL", Servlets.Number(Store.Trades.Where(Function(t) t.Order Is o).Sum(Function(t) t.Quantity * t.Price))}}).ToList, _
                "Order No=NO", "Symbol=SYM", "Buy/Sell=BS", "Quantity=QTY:" & ListReply.NUMBER, "Traded Qty=TRD:" & ListReply.NUMBER, "Price=PRICE:" & ListReply.NUMBER, "Status=ST", "Turnover=VAL:" & ListReply.NUMBER)
        End SyncLock
    End Function

    ''' <summary>
    ''' One row per user: buy, sell and total turnover of his trades, intraday and delivery.
    ''' </summary>
    Private Function TurnoverSummary(ByVal pobjRequest As ServletRequest) As String
        Return List(SummaryUsers(pobjRequest).Select(Function(u) TotalsOf(u, pobjRequest(SearchConstants.PARAMEXCHANGE), pobjRequest(SearchConstants.PARAMMARKET), pobjRequest(SearchConstants.PARAMSEGMENT))).Select(Function(t) _
            New Dictionary(Of String, String) From {{"KEY", CStr(t.User.Id)}, {"LOGIN", t.User.LoginId}, {"BO", t.User.BackOfficeId}, {"TRADES", CStr(t.Trades)}, _
            {"BUY", Servlets.Number(t.BuyIntraday + t.BuyDelivery)}, {"SELL", Servlets.Number(t.SellIntraday + t.SellDelivery)}, {"INTRA", Servlets.Number(t.BuyIntraday + t.SellIntraday)}, _
            {"DELV", Servlets.Number(t.BuyDelivery + t.SellDelivery)}, {"TOTAL", Servlets.Number(t.BuyIntraday + t.BuyDelivery + t.SellIntraday + t.SellDelivery)}}), _
            "Key=KEY:" & ListReply.HIDDEN, "Login Id=LOGIN", "Backoffice Id=BO", "Trades=TRADES:" & ListReply.NUMBER, "Buy Turnover=BUY:" & ListReply.NUMBER, "Sell Turnover=SELL:" & ListReply.NUMBER, _
            "Intraday Turnover=INTRA:" & ListReply.NUMBER, "Delivery Turnover=DELV:" & ListReply.NUMBER, "Total Turnover=TOTAL:" & ListReply.NUMBER)
    End Function

    ''' <summary>
    ''' With a back-office id and MPDETAILS N: one record of 26 fields (frmLimitsSummary.ShowSummary
    ''' reads fields 3 to 25); else a list, one row per user.
    ''' </summary>
    Private Function LimitsSummary(ByVal pobjRequest As ServletRequest) As String
        Dim lstrExchange As String = pobjRequest(MarginPositionBean.f_ExId), lstrMarket As String = pobjRequest(MarginPositionBean.f_MarketId), lstrSegment As String = pobjRequest(MarginPositionBean.f_CnId)
        If pobjRequest(UserBean.f_BackOfficeId) <> "" AndAlso pobjRequest("MPDETAILS") <> General.YESNO_Y Then
            Dim lobjUser As User = FindUserByAccount(pobjRequest(UserBean.f_BackOfficeId))
            If lobjUser Is Nothing Then Return Servlets.Failure("User " & pobjRequest(UserBean.f_BackOfficeId) & " not found")
            Dim t As Totals = TotalsOf(lobjUser, lstrExchange, lstrMarket, lstrSegment)
            Dim ldblDeposit As Double = DepositOf(lobjUser), ldblUsed As Double = t.Exposure * MARGIN_PART
            Dim ldblValues As Double() = {t.BuyIntraday, t.BuyDelivery, t.SellIntraday, t.SellDelivery, t.PendingBuy, 0, t.PendingSell, 0, ldblUsed, _
                t.Exposure + t.PendingBuy + t.PendingSell, t.Exposure, t.PendingBuy + t.PendingSell, t.BuyIntraday + t.SellIntraday + t.PendingBuy + t.PendingSell, _
                t.BuyDelivery + t.SellDelivery, t.BuyIntraday + t.SellIntraday, t.BuyDelivery + t.SellDelivery, t.PendingBuy + t.PendingSell, 0, ldblDeposit - ldblUsed, _
                t.Unrealised, ldblDeposit, t.Realised, t.Realised + t.Unrealised}
            Return General.SUCCESS_FLAG & "|||" & String.Join("|", ldblValues.Select(Function(v) Servlets.Number(v)))
        End If
        Return List(SummaryUsers(New ServletRequest With {.Session = pobjRequest.Session, .Fields = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{UserBean.f_BackOfficeId, pobjRequest(UserBean.f_BackOfficeId)}}}).Select(Function(u) TotalsOf(u, lstrExchange, lstrMarket, lstrSegment)).Select(Function(t) _
            New Dictionary(Of String, String) From {{"BO", t.User.BackOfficeId}, {"EX", If(pobjRequest("MPSHOWEXCHANGE") = General.YESNO_Y, ExchangeName(lstrExchange), "")}, _
            {"BUY", Servlets.Number(t.BuyIntraday + t.BuyDelivery)}, {"SELL", Servlets.Number(t.SellIntraday + t.SellDelivery)}, {"EXP", Servlets.Number(t.Exposure)}, _
            {"USED", Servlets.Number(t.Exposure * MARGIN_PART)}, {"AVAIL", Servlets.Number(DepositOf(t.User) - t.Exposure * MARGIN_PART)}, {"MTM", Servlets.Number(t.Realised + t.Unrealised)}}), _
            "Backoffice Id=BO", "Exchange=EX", "Buy Value=BUY:" & ListReply.NUMBER, "Sell Value=SELL:" & ListReply.NUMBER, "Gross Exposure=EXP:" & ListReply.NUMBER, _
            "Margin Used=USED:" & ListReply.NUMBER, "Margin Available=AVAIL:" & ListReply.NUMBER, "MTM=MTM:" & ListReply.NUMBER)
    End Function

    ''' <summary>
    ''' userId: a comma list of user ids whose pending orders are cancelled (through DeleteOrder).
    ''' </summary>
    Private Function AdminDeleteOrders(ByVal pobjRequest As ServletRequest) As String
        Dim lobjIds As List(Of Long) = IdSet(pobjRequest(SearchConstants.PARAMUSERID)).ToList
        Dim lstrOrders As String
        SyncLock Store.Lock
            lstrOrders = String.Join(",", Store.PlacedOrders.Where(Function(o) lobjIds.Contains(o.User.Id) AndAlso o.Pending > 0).Select(Function(o) o.Id))
        End SyncLock
        If lstrOrders = "" Then Return Servlets.Failure("There is no Order to Cancel")
        Return Trading.DeleteOrder(New ServletRequest With {.Name = Orders.SERVLET_NAME_DELETE_ORDER, .Session = pobjRequest.Session, _
            .Fields = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{Orders.OE_ID, lstrOrders}}})
    End Function

    ''' <summary>
    ''' userId: a comma list of user ids whose open positions are squared off (through SquareOff).
    ''' </summary>
    Private Function AdminSquareOff(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRequest As New ServletRequest With {.Name = "SquareOff", .Session = pobjRequest.Session}
        Dim lintRow As Integer
        SyncLock Store.Lock
            For Each llngId As Long In IdSet(pobjRequest(SearchConstants.PARAMUSERID))
                For Each lobjScrip As Scrip In Store.Trades.Where(Function(t) t.Order.User.Id = llngId).Select(Function(t) t.Order.Scrip).Distinct
                    lobjRequest.Fields("OEToken" & lintRow) = lobjScrip.Token
                    lobjRequest.Fields("OEUSID" & lintRow) = CStr(llngId)
                    lintRow += 1
                Next
            Next
        End SyncLock
        Return Trading.SquareOff(lobjRequest)
    End Function

    ''' <summary>
    ''' Each order as it stands and each trade, latest first: time, activity, user, scrip, side,
    ''' quantity and price; the filters of the search control apply.
    ''' </summary>
    Private Function ActivityLog(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As New List(Of KeyValuePair(Of Date, Dictionary(Of String, String)))
        SyncLock Store.Lock
            For Each lobjOrder As Order In Store.PlacedOrders.Where(Function(o) Store.Sees(pobjRequest.User, o.User))
                lobjRows.Add(New KeyValuePair(Of Date, Dictionary(Of String, String))(lobjOrder.Time, ActivityRow(lobjOrder, lobjOrder.Time, If(lobjOrder.Status = Store.STATUS_CANCELLED, "Cnxl Conf.", "Order Conf."), lobjOrder.Volume, lobjOrder.Price, CStr(lobjOrder.Id))))
            Next
            For Each lobjTrade As Trade In Store.Trades.Where(Function(t) Store.Sees(pobjRequest.User, t.Order.User))
                lobjRows.Add(New KeyValuePair(Of Date, Dictionary(Of String, String))(lobjTrade.Time, ActivityRow(lobjTrade.Order, lobjTrade.Time, "Trade Conf.", lobjTrade.Quantity, lobjTrade.Price, CStr(lobjTrade.Number))))
            Next
        End SyncLock
        Return List(lobjRows.OrderByDescending(Function(r) r.Key).Select(Function(r) r.Value).Where(Function(r) SameId(r("EXID"), pobjRequest(SearchConstants.PARAMEXCHANGE)) AndAlso _
            SameId(r("MKID"), pobjRequest(SearchConstants.PARAMMARKET)) AndAlso Matches(r("User"), pobjRequest(SearchConstants.PARAMACCOUNT)) AndAlso Matches(r("Symbol"), pobjRequest(SearchConstants.PARAMSYMBOL)) AndAlso _
            SameId(r("BSID"), pobjRequest(SearchConstants.PARAMBUYSELLINDICATOR))), _
            "Time=Time", "Activity=Activity", "Number=Number", "User=User", "Exchange=Exchange", "Symbol=Symbol", "Buy/Sell=Buy/Sell", "Quantity=Quantity:" & ListReply.NUMBER, _
            "Price=Price:" & ListReply.NUMBER, "Exch=EXID:" & ListReply.HIDDEN, "Mkt=MKID:" & ListReply.HIDDEN, "BS=BSID:" & ListReply.HIDDEN)
    End Function

    Private Function ActivityRow(ByVal pobjOrder As Order, ByVal pdteTime As Date, ByVal pstrActivity As String, ByVal plngQuantity As Long, ByVal pdblPrice As Double, ByVal pstrNumber As String) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"Time", pdteTime.ToString("HH:mm:ss")}, {"Activity", pstrActivity}, {"Number", pstrNumber}, {"User", pobjOrder.User.BackOfficeId}, _
            {"Exchange", ExchangeName(pobjOrder.Scrip.Exchange)}, {"Symbol", pobjOrder.Scrip.Symbol}, {"Buy/Sell", If(pobjOrder.BuySell = General.BUY_VALUE, "Buy", "Sell")}, _
            {"Quantity", CStr(plngQuantity)}, {"Price", pobjOrder.Scrip.Text(pdblPrice)}, {"EXID", pobjOrder.Scrip.Exchange}, {"MKID", pobjOrder.Scrip.Market}, {"BSID", pobjOrder.BuySell}}
    End Function
#End Region


#Region "Back-office files and warehouses"
    Private Const DATE_TIME_FORMAT As String = "yyyy-MM-dd HH:mm"

    ''' <summary>An optional "yyyy-MM-dd HH:mm" or "dd/MM/yyyy" bound; Nothing when empty.</summary>
    Private Function Bound(ByVal pstrValue As String) As Date?
        Dim ldteValue As Date
        If Date.TryParseExact(pstrValue.Trim, {DATE_TIME_FORMAT, "yyyy-MM-dd", "dd/MM/yyyy", "dd-MMM-yyyy", "dd/MM/yyyy HH:mm:ss"}, CultureInfo.InvariantCulture, DateTimeStyles.None, ldteValue) Then Return ldteValue
        Return Nothing
    End Function

    Private Function Within(ByVal pdteTime As Date, ByVal pstrFrom As String, ByVal pstrTo As String, Optional ByVal pblnWholeDay As Boolean = False) As Boolean
        Dim ldteFrom As Date? = Bound(pstrFrom), ldteTo As Date? = Bound(pstrTo)
        If pblnWholeDay AndAlso ldteFrom.HasValue Then Return pdteTime.Date = ldteFrom.Value.Date
        Return (Not ldteFrom.HasValue OrElse pdteTime >= ldteFrom.Value) AndAlso (Not ldteTo.HasValue OrElse pdteTime <= ldteTo.Value.AddMinutes(1))
    End Function

    ''' <summary>
    ''' A file record: "name|text" (lines joined by CR LF; the text holds no "|" or "~").
    ''' </summary>
    Private Function FileRecord(ByVal pstrName As String, ByVal pobjLines As IEnumerable(Of String)) As String
        Return "~" & pstrName & "|" & String.Join(vbCrLf, pobjLines.Select(Function(l) l.Replace("|"c, ","c).Replace("~"c, " "c)))
    End Function

    ''' <summary>
    ''' The net pay lines of tradeuserid ("ALL" for every user) for the trades between STARTTIME
    ''' and ENDTIME: account, buy value, sell value and the net to pay (+) or receive (-).
    ''' </summary>
    Private Function NetPayFile(ByVal pobjRequest As ServletRequest) As String
        Dim lstrAccount As String = pobjRequest(SearchConstants.PARAMTRADEUSERID).Trim
        Dim lobjLines As New List(Of String)
        SyncLock Store.Lock
            For Each lobjUser In Store.Trades.Where(Function(t) Within(t.Time, pobjRequest("STARTTIME"), pobjRequest("ENDTIME")) AndAlso Store.Sees(pobjRequest.User, t.Order.User) AndAlso _
                    (lstrAccount = "" OrElse lstrAccount.Equals("ALL", StringComparison.OrdinalIgnoreCase) OrElse t.Order.User.BackOfficeId.Equals(lstrAccount, StringComparison.OrdinalIgnoreCase))).GroupBy(Function(t) t.Order.User)
                Dim ldblBuy As Double = lobjUser.Where(Function(t) t.Order.BuySell = General.BUY_VALUE).Sum(Function(t) t.Quantity * t.Price)
                Dim ldblSell As Double = lobjUser.Where(Function(t) t.Order.BuySell <> General.BUY_VALUE).Sum(Function(t) t.Quantity * t.Price)
                lobjLines.Add(String.Join(",", lobjUser.Key.BackOfficeId, (lobjUser.Key.FirstName & " " & lobjUser.Key.LastName).Trim, Servlets.Number(ldblBuy), Servlets.Number(ldblSell), Servlets.Number(ldblBuy - ldblSell)))
            Next
        End SyncLock
        If lobjLines.Count = 0 Then Return Servlets.Failure("There are no trades to download")
        Return General.SUCCESS_FLAG & "|" & lobjLines.Count & String.Concat(lobjLines.Select(Function(l) "~" & l.Replace("|"c, ","c).Replace("~"c, " "c)))
    End Function

    ''' <summary>
    ''' One file of the deposit transfers (T) and payouts (P) of Money.DepositTransactions made
    ''' between the dates, of transactiontype when sent: time, account, type, amount, deposit id and
    ''' the deposit a transfer went to.
    ''' </summary>
    Private Function DepositTransactions(ByVal pobjRequest As ServletRequest) As String
        Dim lobjLines As List(Of String)
        SyncLock Store.Lock
            lobjLines = Money.DepositTransactions.Where(Function(t) Store.Sees(pobjRequest.User, t.User) AndAlso SameId(t(UserConstants.PARAMTRANSACTIONTYPE), pobjRequest(UserConstants.PARAMTRANSACTIONTYPE)) AndAlso _
                Within(Date.ParseExact(t("At"), "dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture), pobjRequest(UserConstants.PARAMDEPOSITTRANSFERSTARTDATE), pobjRequest(UserConstants.PARAMDEPOSITTRANSFERENDDATE))).Select(Function(t) _
                String.Join(",", t("At"), t.User.BackOfficeId, t(UserConstants.PARAMTRANSACTIONTYPE), t(UserConstants.PARAMUSERDEPOSITTRANSFERAMOUNT), t(UserDepositBean.f_Id), t("To"))).ToList
        End SyncLock
        If lobjLines.Count = 0 Then Return General.SUCCESS_FLAG & "|0"
        Return General.SUCCESS_FLAG & "|1" & FileRecord("DepositTransactions_" & If(pobjRequest(UserConstants.PARAMTRANSACTIONTYPE) <> "", pobjRequest(UserConstants.PARAMTRANSACTIONTYPE) & "_", "") & Now.ToString("ddMMyyyyHHmmss") & ".csv", _
            {"Time,Account,Type,Amount,Deposit Id,To Deposit Id"}.Concat(lobjLines))
    End Function

    ''' <summary>
    ''' The delivery sells of DATE (all days when empty), the shares each client must release
    ''' through depository DP to the pool account DPId: one file.
    ''' </summary>
    Private Function DpRelease(ByVal pobjRequest As ServletRequest) As String
        Dim lobjLines As New List(Of String)
        SyncLock Store.Lock
            For Each lobjTrade As Trade In Store.Trades.Where(Function(t) t.Order.BuySell <> General.BUY_VALUE AndAlso t.Order.Delivery = General.YESNO_Y AndAlso _
                    Within(t.Time, pobjRequest("DATE"), "", True) AndAlso Store.Sees(pobjRequest.User, t.Order.User))
                lobjLines.Add(String.Join(",", lobjTrade.Order.User.BackOfficeId, lobjTrade.Order.Scrip.Symbol, lobjTrade.Order.Scrip.Series, lobjTrade.Quantity, lobjTrade.Number))
            Next
        End SyncLock
        If lobjLines.Count = 0 Then Return General.SUCCESS_FLAG & "|0"
        Return General.SUCCESS_FLAG & "|1" & FileRecord("DPRelease_" & pobjRequest("DP") & "_" & pobjRequest("DPId") & "_" & Now.ToString("ddMMyyyy") & ".csv", {"Account,Symbol,Series,Quantity,Trade No"}.Concat(lobjLines))
    End Function

    ''' <summary>
    ''' The payments due to clients for DATE (all days when empty) through BANK: per client the
    ''' value of his sells less his buys, where that is positive: one file.
    ''' </summary>
    Private Function PaymentRelease(ByVal pobjRequest As ServletRequest) As String
        Dim lobjLines As New List(Of String)
        SyncLock Store.Lock
            For Each lobjUser In Store.Trades.Where(Function(t) Within(t.Time, pobjRequest("DATE"), "", True) AndAlso Store.Sees(pobjRequest.User, t.Order.User)).GroupBy(Function(t) t.Order.User)
                Dim ldblNet As Double = lobjUser.Sum(Function(t) If(t.Order.BuySell = General.BUY_VALUE, -1, 1) * t.Quantity * t.Price)
                If ldblNet > 0 Then lobjLines.Add(String.Join(",", lobjUser.Key.BackOfficeId, (lobjUser.Key.FirstName & " " & lobjUser.Key.LastName).Trim, Servlets.Number(ldblNet)))
            Next
        End SyncLock
        If lobjLines.Count = 0 Then Return General.SUCCESS_FLAG & "|0"
        Return General.SUCCESS_FLAG & "|1" & FileRecord("PaymentRelease_" & pobjRequest("BANK") & "_" & Now.ToString("ddMMyyyy") & ".csv", {"Account,Name,Amount"}.Concat(lobjLines))
    End Function

    ''' <summary>
    ''' The NCDEX warehouses this server knows (series, location name, symbol, location, delete
    ''' flag, id), by location name and symbol; WHDeleteFlag y shows the deleted ones too.
    ''' </summary>
    Private ReadOnly mobjWarehouses As String()() = {({"W1", "Akola", "COTTON", "MH", "n", "1"}), ({"W2", "Indore", "SOYBEAN", "MP", "n", "2"}), _
        ({"W3", "Jaipur", "GUAR", "RJ", "n", "3"}), ({"W4", "Bikaner", "GUAR", "RJ", "y", "4"})}

    Private Function ListWarehouses(ByVal pobjRequest As ServletRequest) As String
        Return List(mobjWarehouses.Where(Function(w) Matches(w(1), pobjRequest(WarehouseBean.f_LocationName)) AndAlso Matches(w(2), pobjRequest(WarehouseBean.f_Symbol)) AndAlso _
            (w(4) = "n" OrElse pobjRequest(WarehouseBean.f_DeleteFlag) = "y")).Select(Function(w) New Dictionary(Of String, String) From {{"S", w(0)}, {"LN", w(1)}, {"SY", w(2)}, {"L", w(3)}, {"D", w(4)}, {"ID", w(5)}}), _
            "Series=S", "Location Name=LN", "Symbol=SY", "Location=L", "Deleted=D", "Id=ID")
    End Function
#End Region

End Module
