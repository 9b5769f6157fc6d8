' Shows an activity log of order and trade events in a list and keeps it current. A search runs in
' three steps: FindActivityLog copies the search control's choices into arrays of request names
' and values, GetDataByCallingServlet sends them to the server, and RefreshForm receives the reply
' and loads the rows. Live order-stream and trade-stream records come in through RunTimeUpdate.
' That method filters each record against a snapshot of the last search and maps it onto the
' list's columns using the two header-to-field maps. The record is then inserted as the top row.
' RefreshForm and RunTimeUpdate both lock on the form, and the mblnManualRefreshing flag stops
' live inserts while a full reload replaces the rows.
Imports System.Diagnostics

Imports Constants
Imports Constants.General
Imports RecordSplitter
Imports HTTPRequestHelper

Public Class frmListActivityLog
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Each member's value is an index into both mstrParameterNames and mstrParameterValues, so a
    ''' request name and its value share a position. With Exchange = 0, the values run from Exchange
    ''' = 0 to ActivityLogToTime = 20, and SIZE = 21.
    ''' </summary>
    Enum ActivityLog
        Exchange = 0
        Segment
        Symbol
        Market
        Series
        InstrumentType
        OptionType
        User
        Account
        IntraDay
        BuySellIndicator
        Group
        CompanyName
        Aggregate
        UserId
        Users
        ContractToken
        SecurityToken
        RejectedOrders
        ActivityLogTime
        ActivityLogToTime
        [SIZE]
    End Enum
    ''' <summary>
    ''' Request parameter names, set once in the Load handler and indexed by ActivityLog. Slots that
    ''' are never assigned stay Nothing.
    ''' </summary>
    Private mstrParameterNames(25) As String
    ''' <summary>
    ''' Request parameter values, indexed by ActivityLog. FindActivityLog resets every slot to an
    ''' empty string before each search.
    ''' </summary>
    Private mstrParameterValues(25) As String
    ''' <summary>
    ''' Becomes True only at the end of the Load handler. Until then RefreshForm ignores any server
    ''' reply.
    ''' </summary>
    Private mblnLoadCompleted As Boolean
    ''' <summary>
    ''' Passed to ShowHideSearchPnl and read by the F5 handler to decide whether focus goes to the
    ''' exchange selector or to the form.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Maps an upper-cased column header to a field position in a trade-stream record.
    ''' CheckConvertToActivityLogStucture uses it for MESSAGE_TRADE_STREAM records.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    ''' <summary>
    ''' Maps an upper-cased column header to a field position in an order-stream record.
    ''' CheckConvertToActivityLogStucture uses it for MESSAGE_ORDER_STREAM records.
    ''' </summary>
    Private mobjOrderNameLocationMap As Hashtable
    ''' <summary>
    ''' Snapshot of the exchange, account, symbol and expiry date (slots 0 to 3), taken at the start
    ''' of each FindActivityLog. The live filters compare incoming records against these values.
    ''' </summary>
    Private mstrFilterParam(4) As String
    Private mobjLockObject As New Object
    ''' <summary>
    ''' True while RefreshForm is replacing the list rows. RunTimeUpdate skips live inserts while it
    ''' is set.
    ''' </summary>
    Private mblnManualRefreshing As Boolean

    ''' <summary>
    ''' Parameterless delegate, used to marshal RefreshActivityLog onto the form's thread.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    ''' <summary>
    ''' Signature shared by ClearList and the list's SetMessage, so RefreshForm can bind either one
    ''' by name and invoke it with the parsed reply.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' The False argument skips SetPrefix, so the account the user typed is sent unchanged.
        FindActivityLog(chkRejOrders.Checked, False)
    End Sub

    ''' <summary>
    ''' When enabled and the back-office account prefix is not blank, this overwrites the selected
    ''' account with that prefix. A blank prefix leaves the current selection as it is.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If (Not pblnSetPrefix = False) Then
            If (LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0) Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the main window's partial-download event. BeginInvoke queues the reload on the
    ''' form's thread and returns without waiting. Any failure is only written to the debug output.
    ''' </summary>
    Private Sub HandleActivityLogRefreshAfterPartialDownload()
        Try
            Dim lobjRefreshBook As RefreshBook

            lobjRefreshBook = New RefreshBook(AddressOf RefreshActivityLog)
            BeginInvoke(lobjRefreshBook)

        Catch generatedExceptionName As Exception
            Debug.WriteLine("Error in HandleActivityLogRefreshAfterPartialDownload " & generatedExceptionName.Message)
            Debug.WriteLine("Error in HandleActivityLogRefreshAfterPartialDownload " & generatedExceptionName.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads with rejected orders off ("0"), and with the default prefix behaviour, so the
    ''' account may be reset to the back-office prefix.
    ''' </summary>
    Private Sub RefreshActivityLog()
        FindActivityLog(False)
    End Sub

    ''' <summary>
    ''' Gathers the search criteria and starts a server request; the reply arrives in RefreshForm.
    ''' The filter snapshot is taken before SetPrefix runs. As a result, the live filters use the
    ''' account as it was before any prefix was applied, while the request sends the account as it
    ''' is after.
    ''' </summary>
    Public Function FindActivityLog(ByVal pblnShowRejectedOrders As Boolean, Optional ByVal pblnSetPrefix As Boolean = True)

        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate

        Try
            SetPrefix(pblnSetPrefix)

            ' Clears every value first, so a criterion left over from an earlier search is never
            ' sent again.
            For i As Integer = 0 To mstrParameterValues.Length - 1
                mstrParameterValues(i) = ""
            Next
            mstrParameterValues(ActivityLog.Account) = ctlSearchControl.SelectedAccount
            mstrParameterValues(ActivityLog.BuySellIndicator) = ctlSearchControl.SelectedBuySell
            mstrParameterValues(ActivityLog.CompanyName) = ""
            mstrParameterValues(ActivityLog.ContractToken) = GetString(ctlSearchControl.SelectedContractTokens)
            mstrParameterValues(ActivityLog.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrParameterValues(ActivityLog.InstrumentType) = ctlSearchControl.SelectedInstrumentName
            mstrParameterValues(ActivityLog.OptionType) = ctlSearchControl.SelectedOptionType
            mstrParameterValues(ActivityLog.SecurityToken) = GetString(ctlSearchControl.SelectedSecurityTokens)
            mstrParameterValues(ActivityLog.Segment) = ctlSearchControl.SelectedSegmentId
            mstrParameterValues(ActivityLog.Series) = ctlSearchControl.SelectedSeries
            mstrParameterValues(ActivityLog.Symbol) = ctlSearchControl.SelectedSymbol
            mstrParameterValues(ActivityLog.Account) = ctlSearchControl.SelectedAccount
            mstrParameterValues(ActivityLog.IntraDay) = ctlSearchControl.SelectDay
            mstrParameterValues(ActivityLog.Market) = ctlSearchControl.SelectedMarketId
            mstrParameterValues(ActivityLog.Group) = ctlSearchControl.SelectedGroup
            mstrParameterValues(ActivityLog.Aggregate) = ctlSearchControl.SelectedAggregate
            ' A time bound is sent only when its date-time picker is checked, as the long time
            ' string of the picked value. Otherwise it goes as an empty string.
            mstrParameterValues(ActivityLog.ActivityLogTime) = CStr(IIf(dtpActivityLog.Checked, dtpActivityLog.Value.ToLongTimeString, ""))
            mstrParameterValues(ActivityLog.ActivityLogToTime) = CStr(IIf(dtActivityTimeLimit.Checked, dtActivityTimeLimit.Value.ToLongTimeString, ""))

            ' The server receives the rejected-orders flag as the text "1" or "0".
            If pblnShowRejectedOrders = True Then
                mstrParameterValues(ActivityLog.RejectedOrders) = "1"
            Else
                mstrParameterValues(ActivityLog.RejectedOrders) = "0"
            End If

            GetDataByCallingServlet()

        Catch ex As System.Exception
            ' Errors are reported under the name btnFind_Click, whatever path called this method.
            ExceptionHandler(Me.Text, "btnFind_Click", ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends the ActivityLog parameters to the activity-log URL, with RefreshForm as the callback
    ''' that receives the reply. Returns True once the call has been made. Returns False if it
    ''' throws; the exception is written to the trace output.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            Dim lobjRefreshBook As HTTPHelper.ResponseReturned

            lobjRefreshBook = New HTTPHelper.ResponseReturned(AddressOf RefreshForm)

            GetDataFromServer(Constants.OrderConstants.URL_LIST_ACTIVITYLOG, mstrParameterNames, mstrParameterValues, False, lobjRefreshBook, False, "")
            Return True
        Catch ex As Exception
            Trace.WriteLine("frmListActivityLog GetDataByCallingServlet Exception " & ex.Message)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Callback for a search reply. Field (0,0) greater than 0 marks an error, and field (0,1)
    ''' holds the message to show. The lock is shared with RunTimeUpdate, and mblnManualRefreshing
    ''' stays set until Finally, so no live row is inserted while the rows are being replaced.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        If mblnLoadCompleted Then
            Dim lAsyncResult As IAsyncResult
            Dim lobjRecordHelper As RecordHelper
            Dim lobjSetDelegatedMessage As SetDelegatedMessage
            Dim lDelegate As [Delegate]

            SyncLock Me
                Try
                    mblnManualRefreshing = True

                    lobjRecordHelper = New RecordHelper(pstrResult)
                    ' CInt throws if the first field is not numeric. That exception is caught
                    ' below and only traced, which leaves the list as it was.
                    If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                        'report error..
                        MessageBox.Show(lobjRecordHelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                        ' ClearList is queued on the form's thread without waiting, so the error
                        ' box above is shown first and the list is emptied afterwards.
                        lDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If lDelegate IsNot Nothing Then
                            lobjSetDelegatedMessage = CType(lDelegate, SetDelegatedMessage)

                            lAsyncResult = BeginInvoke(lobjSetDelegatedMessage, New Object() {lobjRecordHelper})
                        End If
                    Else
                        ' SetMessage on the list is bound by name. BeginInvoke queues it on the
                        ' UI thread and EndInvoke waits until the rows are replaced.
                        lDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me.ctlInheritedList, "SetMessage")
                        If lDelegate IsNot Nothing Then
                            lobjSetDelegatedMessage = CType(lDelegate, SetDelegatedMessage)

                            lAsyncResult = ctlInheritedList.BeginInvoke(lobjSetDelegatedMessage, New Object() {lobjRecordHelper})
                            ctlInheritedList.EndInvoke(lAsyncResult)
                        End If

                        'Change for Rejected Confirmed Text Color due to Centrlize IP based TM
                        If ctlInheritedList.Items.Count > 0 Then
                            ' With colour reports on, rows whose Activity column reads CNXL CONF.
                            ' in any case are reset to black. A column index of -999 is treated as
                            ' no Activity column, and the loop is skipped.
                            If gblnUSEColorReports = True Then
                                Dim lConfirmedColIndex As Short = CShort(ctlInheritedList.GetColumnIndex("Activity"))
                                If lConfirmedColIndex <> -999 Then
                                    For Each lLstVwItm As ListViewItem In ctlInheritedList.Items
                                        If UCase(lLstVwItm.SubItems(lConfirmedColIndex).Text) = "CNXL CONF." Then
                                            lLstVwItm.ForeColor = Color.Black
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If

                    lDelegate = Nothing
                Catch Exp As Exception
                    Trace.WriteLine("frmListOrders RefreshForm Exception" & Exp.Message)
                Finally
                    mblnManualRefreshing = False
                    lobjRecordHelper = Nothing
                End Try
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Empties the list after an error reply. The parameter exists only to match
    ''' SetDelegatedMessage and is not read.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        Me.ctlInheritedList.Items.Clear()
    End Sub

    ''' <summary>
    ''' The order of steps matters. The column maps must exist before any live record is converted.
    ''' The parameter names must be set before the first search. mblnLoadCompleted must be True
    ''' before FindActivityLog, or RefreshForm would drop the first reply.
    ''' </summary>
    Private Sub frmListActivityLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PopulateOrderNameLocationMapColl()
        PopulateTradeNameLocationMapColl()

        ' Subscribes to the main window's partial-download event, so the log reloads after each
        ' such download.
        AddHandler gfrmMDIMain.RefreshActivityLogAfterPartialDownload, AddressOf HandleActivityLogRefreshAfterPartialDownload

        mstrParameterNames(ActivityLog.Account) = SearchConstants.PARAMACCOUNT
        mstrParameterNames(ActivityLog.BuySellIndicator) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrParameterNames(ActivityLog.CompanyName) = SearchConstants.PARAMCOMPANYNAME
        mstrParameterNames(ActivityLog.ContractToken) = SearchConstants.PARAMCONTRACTTOKENS
        mstrParameterNames(ActivityLog.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrParameterNames(ActivityLog.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrParameterNames(ActivityLog.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrParameterNames(ActivityLog.SecurityToken) = SearchConstants.PARAMSECURITYTOKENS
        mstrParameterNames(ActivityLog.Segment) = SearchConstants.PARAMSEGMENT
        mstrParameterNames(ActivityLog.Series) = SearchConstants.PARAMSERIES
        mstrParameterNames(ActivityLog.Symbol) = SearchConstants.PARAMSYMBOL
        mstrParameterNames(ActivityLog.User) = SearchConstants.PARAMUSER
        mstrParameterNames(ActivityLog.UserId) = SearchConstants.PARAMUSERID
        mstrParameterNames(ActivityLog.Users) = SearchConstants.PARAMUSERS
        mstrParameterNames(ActivityLog.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrParameterNames(ActivityLog.Market) = SearchConstants.PARAMMARKET
        mstrParameterNames(ActivityLog.Group) = SearchConstants.PARAMGROUP
        mstrParameterNames(ActivityLog.Aggregate) = SearchConstants.PARAMAGGREGATE
        ' The only name given as a literal instead of a SearchConstants member.
        mstrParameterNames(ActivityLog.RejectedOrders) = "RejectedOrders"
        mstrParameterNames(ActivityLog.ActivityLogTime) = SearchConstants.PARAMACTIVITYLOGTIME
        mstrParameterNames(ActivityLog.ActivityLogToTime) = SearchConstants.PARAMACTIVITYLOGTOTIME

        ctlSearchControl.ExpiryDates = gobjUtilityScript.FetchScriptExpiryDates(EX_NORVEVO_VALUE, "")
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails

        ' Starts with the from-time bound unchecked, so the first search sends no start time.
        dtpActivityLog.Checked = False
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_ACTIVITYLOG

        ShowDockableMsgPnl(Me, pnlSearch, "ActivityLog Search.", 3, pnlsearchResult, dockmanger)
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)

        EnableDisabledAutoRefresh()

        ' Rejected orders are preselected for administrators. They are also preselected when the
        ' login id equals the exchange-limit member type followed by the trader code.
        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse gobjUtilityLoginDetails.UserLoginId = gstrExchLimitMemType & gstrExchLimitTrdCd Then
            chkRejOrders.Checked = True
        End If

        ' From here on RefreshForm accepts replies. The initial search below uses the prefix
        ' behaviour, unlike the Find button.
        mblnLoadCompleted = True

        FindActivityLog(chkRejOrders.Checked)
    End Sub

    ''' <summary>
    ''' Shows the auto-refresh checkbox only when the AutoRefresh application setting is a non-zero
    ''' integer. If the key is missing or the value cannot be read as Int32, GetValue throws, the
    ''' exception is swallowed, and the checkbox stays hidden.
    ''' </summary>
    Private Sub EnableDisabledAutoRefresh()
        Try
            chkAutoRefresh.Visible = False
            Dim lgintAutoRefresh As Integer
            Dim appSettings As Configuration.AppSettingsReader = New Configuration.AppSettingsReader()
            lgintAutoRefresh = CType(appSettings.GetValue("AutoRefresh", GetType(System.Int32)), Int32)
            If lgintAutoRefresh <> 0 Then
                chkAutoRefresh.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' While auto refresh is checked the Find button is hidden, because new rows then arrive
    ''' through RunTimeUpdate.
    ''' </summary>
    Private Sub chkAutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.Click
        Try
            If chkAutoRefresh.Checked Then
                btnFind.Visible = False
            Else
                btnFind.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch Exp As Exception
            ExceptionHandler(Me.Text, "cmd_Close", Exp)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' After a column resize or move completes, the search is run again through the Find button's
    ''' click handler.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        btnFind.PerformClick()
    End Sub

    ''' <summary>
    ''' Administrators only. The User value of the selected row is sent as the back-office id to the
    ''' user-deposit service, with no callback. On success, field (5,0) supplies the deposit id for
    ''' the dialog. A blank id becomes ADD_MODE.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        Dim lstrParameterNames(2) As String
        Dim lstrParameterValues(2) As String
        Dim lstrResult As String
        Dim lobjRecordHelper As RecordHelper
        Dim lfrmUserDeposit As frmUserDeposit
        Dim lstrId As String

        If gobjUtilityLoginDetails.UserType = Constants.UserBean.USER_TYPE_ADMINISTRATOR Then
            lstrParameterNames(0) = Constants.UserBean.f_BackOfficeId
            lstrParameterValues(0) = CStr(ctlInheritedList.GetSelectedValue("User"))

            Try
                lstrResult = GetDataFromServer(Constants.UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT, lstrParameterNames, lstrParameterValues, False, Nothing, False, "")
            Catch ex As Exception
                ExceptionHandler(Me.Text, "ctlInheritedList_DoubleClick", ex)
                ' Leaves before parsing, so a failed call never builds a RecordHelper from an
                ' unset result.
                Exit Sub
            Finally

            End Try

            lobjRecordHelper = New RecordHelper(lstrResult)
            If lobjRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                lstrId = lobjRecordHelper.getField(5, 0)
                If lstrId.Trim.Length = 0 Then
                    lstrId = CStr(ADD_MODE)
                End If

                lfrmUserDeposit = New frmUserDeposit
                lfrmUserDeposit.Id = CLng(lstrId)
                lfrmUserDeposit.ShowDialog()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unless the whole MDI window is closing, the form's entry is removed from the popup
    ''' collection and the active popup index is decreased by one. The ContainsKey check makes the
    ''' decrement happen at most once per close.
    ''' </summary>
    Private Sub frmListActivityLog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not gblnMDIClosing Then
            If Not gfrmPopupWinColl Is Nothing Then
                If gfrmPopupWinColl.Count > 0 Then
                    If gfrmPopupWinColl.ContainsKey("frmListActivityLog") Then
                        gfrmPopupWinColl.Remove("frmListActivityLog")
                        gstrActivePopUpTabIndex = gstrActivePopUpTabIndex - 1
                        gstrActivePopupWin = ""
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form and switches to another popup window. Delete matches the first test
    ''' but does nothing. Ctrl+Tab cycles through the popup windows. F5 toggles the search panel.
    ''' Every other key is passed to the main window's KeyDown handler, so shortcuts defined there
    ''' keep working on this form.
    ''' </summary>
    Private Sub frmListActivityLog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Escape Or e.KeyCode = Windows.Forms.Keys.Delete Then 'for closing the window 
            If e.KeyCode = Windows.Forms.Keys.Escape Then
                Me.Close()
                ShiftBetweenPopupWindows(True)
                isTopmostFormVisible(False)
            End If
        ElseIf e.Control AndAlso e.KeyCode = Windows.Forms.Keys.Tab Then ' for shifting b/w opend windows
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then 'Show SearchPanel 
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)

            ' If the panel state is shown after the toggle, focus goes to the exchange selector;
            ' otherwise the form is activated.
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    'Populate the structure for getting the position of columns for OrderStream data
    Private Sub PopulateOrderNameLocationMapColl()
        ' Keys are upper-cased because CheckConvertToActivityLogStucture looks headers up by their
        ' upper-cased text, which makes the match case-insensitive. Hashtable.Add throws on a
        ' duplicate key, so each header may appear only once, although two headers may share a
        ' position, as User and Admin both do at 30.
        mobjOrderNameLocationMap = New Hashtable()

        mobjOrderNameLocationMap.Add("Exchange".ToUpper, 3)
        mobjOrderNameLocationMap.Add("Symbol".ToUpper, 55)
        mobjOrderNameLocationMap.Add("Series".ToUpper, 56)
        mobjOrderNameLocationMap.Add("Order No".ToUpper, 8)
        mobjOrderNameLocationMap.Add("Volume".ToUpper, 10)
        mobjOrderNameLocationMap.Add("Price".ToUpper, 15)
        mobjOrderNameLocationMap.Add("B/S".ToUpper, 60)
        mobjOrderNameLocationMap.Add("Disclosed Volume Remaining".ToUpper, 13)
        mobjOrderNameLocationMap.Add("Trig Price".ToUpper, 16)
        mobjOrderNameLocationMap.Add("Time".ToUpper, 67)
        mobjOrderNameLocationMap.Add("Intra/Del".ToUpper, 70)
        mobjOrderNameLocationMap.Add("User".ToUpper, 30)
        mobjOrderNameLocationMap.Add("Account".ToUpper, 53)
        mobjOrderNameLocationMap.Add("Error".ToUpper, 31)
        mobjOrderNameLocationMap.Add("Admin".ToUpper, 30)
        mobjOrderNameLocationMap.Add("Remaining Volume".ToUpper, 11)
        mobjOrderNameLocationMap.Add("DiscQty".ToUpper, 12)
        mobjOrderNameLocationMap.Add("Broker".ToUpper, 18)
        mobjOrderNameLocationMap.Add("Trader".ToUpper, 19)
        mobjOrderNameLocationMap.Add("Branch".ToUpper, 20)
        mobjOrderNameLocationMap.Add("Last Update Time".ToUpper, 69)
        mobjOrderNameLocationMap.Add("Reason Code".ToUpper, 26)
        mobjOrderNameLocationMap.Add("Auction Number".ToUpper, 62)
        mobjOrderNameLocationMap.Add("Good Till Date".ToUpper, 27)
        mobjOrderNameLocationMap.Add("Segment".ToUpper, 4)
        mobjOrderNameLocationMap.Add("Token".ToUpper, 5)
        mobjOrderNameLocationMap.Add("Volume Filled Today".ToUpper, 14)

        'Added on 22 Sep 2009
        mobjOrderNameLocationMap.Add("Instrument Name".ToUpper, 54)
        mobjOrderNameLocationMap.Add("Expiry Date".ToUpper, 57)
        mobjOrderNameLocationMap.Add("Strike Price".ToUpper, 58)
        mobjOrderNameLocationMap.Add("OptionType".ToUpper, 59)
    End Sub

    'Populate the structure for getting the position of columns for TradeStream data
    Private Sub PopulateTradeNameLocationMapColl()
        ' Same upper-cased key scheme as the order map, but with trade-stream positions. For
        ' example, Symbol is field 36 here and field 55 in the order map.
        mobjTradeNameLocationMap = New Hashtable()

        mobjTradeNameLocationMap.Add("Exchange".ToUpper, 3)
        mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
        mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
        mobjTradeNameLocationMap.Add("Order No".ToUpper, 11)
        mobjTradeNameLocationMap.Add("Volume".ToUpper, 9)
        mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
        mobjTradeNameLocationMap.Add("B/S".ToUpper, 41)
        mobjTradeNameLocationMap.Add("Time".ToUpper, 45)
        mobjTradeNameLocationMap.Add("Intra/Del".ToUpper, 42)
        mobjTradeNameLocationMap.Add("User".ToUpper, 17)
        mobjTradeNameLocationMap.Add("Account".ToUpper, 32)
        mobjTradeNameLocationMap.Add("Error".ToUpper, 29)
        mobjTradeNameLocationMap.Add("Admin".ToUpper, 17)
        mobjTradeNameLocationMap.Add("Last Update Time".ToUpper, 23)
        mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
        mobjTradeNameLocationMap.Add("Token".ToUpper, 5)

        'Added on 22 Sep 2009
        mobjTradeNameLocationMap.Add("Instrument Name".ToUpper, 35)
        mobjTradeNameLocationMap.Add("Expiry Date".ToUpper, 38)
        mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
        mobjTradeNameLocationMap.Add("OptionType".ToUpper, 40)
    End Sub

    ''' <summary>
    ''' Adds one live record as the top row, but only when all of these hold: auto refresh is
    ''' checked, no full reload is running, the record is not Nothing, and the list already has
    ''' rows. An empty list triggers a full FindActivityLog instead. Every exception is swallowed,
    ''' so a bad record leaves the list unchanged.
    ''' </summary>
    Public Sub RunTimeUpdate(ByVal pobjRecordHelper As RecordHelper)
        Try
            SyncLock Me
                Dim lvwItemNew As ListViewItem
                Dim lbytBuySellIndicatorLocation As Short = -999
                Dim lbytCounter As Short
                Dim lstrRecordArray(-1) As String
                Dim lbytStartLocation As Short

                If chkAutoRefresh.Checked = True Then
                    If mblnManualRefreshing = False AndAlso Not pobjRecordHelper Is Nothing Then
                        If ctlInheritedList.Items.Count > 0 Then
                            Try
                                ctlInheritedList.SuspendLayout()
                                ctlInheritedList.BeginUpdate()
                                lbytStartLocation = 0

                                Try
                                    ' An empty array means the record was filtered out or is
                                    ' neither an order nor a trade message, and no row is
                                    ' inserted.
                                    lstrRecordArray = CheckConvertToActivityLogStucture(pobjRecordHelper)
                                    If Not lstrRecordArray Is Nothing AndAlso lstrRecordArray.Length > 0 Then
                                        Try
                                            ' Element 0 becomes the row text and each later
                                            ' element becomes a sub-item. This keeps the array in
                                            ' column order, as built by
                                            ' CheckConvertToActivityLogStucture.
                                            lvwItemNew = ctlInheritedList.Items.Insert(CInt(lbytStartLocation), lstrRecordArray(0))
                                            ctlInheritedList.ItemToFreeze = lvwItemNew
                                            ctlInheritedList.stopFlicker = True
                                            For lbytCounter = 1 To CShort(lstrRecordArray.Length - 1)
                                                ctlInheritedList.Items(lbytStartLocation).SubItems.Add(lstrRecordArray(lbytCounter))
                                            Next
                                        Catch ex As Exception
                                        End Try

                                        ' Indexes are collected first and deselected in a second
                                        ' loop, because clearing Selected changes the
                                        ' SelectedItems collection while it is being walked.
                                        If ctlInheritedList.SelectedItems.Count > 0 Then
                                            Dim larylstSelectedItemIndex As New ArrayList
                                            Dim intSelectedItemLoop As Integer

                                            For intSelectedItemLoop = 0 To ctlInheritedList.SelectedItems.Count - 1
                                                larylstSelectedItemIndex.Add(ctlInheritedList.SelectedItems(intSelectedItemLoop).Index)
                                            Next

                                            For intSelectedItemLoop = 0 To larylstSelectedItemIndex.Count - 1
                                                ctlInheritedList.Items(CInt(larylstSelectedItemIndex(intSelectedItemLoop))).Selected = False
                                                ctlInheritedList.Items(CInt(larylstSelectedItemIndex(intSelectedItemLoop))).Focused = False
                                            Next
                                        End If

                                        ' requirement: Color change for Rejected Orders, Thursday, April 05, 2007 10:49 AM
                                        '----------------------------------------------------------------------------------
                                        lbytBuySellIndicatorLocation = CShort(ctlInheritedList.GetColumnIndex("Activity"))

                                        ' Applies the list's own colouring to the new row first.
                                        ' Cancel confirmations are then forced to black, matching
                                        ' either CNXL CONF. or a trimmed ORD.CANC. CONF. in any
                                        ' case.
                                        Call ctlInheritedList.ApplyColorToListView(lbytStartLocation)
                                        If lbytBuySellIndicatorLocation <> -999 Then
                                            If UCase(lvwItemNew.SubItems(lbytBuySellIndicatorLocation).Text) = "CNXL CONF." OrElse UCase(lvwItemNew.SubItems(lbytBuySellIndicatorLocation).Text.Trim) = "ORD.CANC. CONF." Then
                                                lvwItemNew.ForeColor = Color.Black
                                            End If
                                        End If
                                        '-----------------------------------------------------------------------------------
                                        'select the currently added record after refresh
                                        'in runtimeupdate
                                        ctlInheritedList.Items(lbytStartLocation).Focused = True
                                        ' The new row ends up as the only selected and focused
                                        ' row.
                                        ctlInheritedList.Items(lbytStartLocation).Selected = True
                                        '-------------------------------------------------------------------------------------
                                    End If
                                Catch ex As Exception
                                    Debug.WriteLine("Error while adding a record to the Activity Log Report." & ex.Message)
                                End Try
                            Catch Exp As Exception
                            Finally
                                ' Always undone, even after a failure, so the list is never left
                                ' frozen, flicker-suppressed or with updates suspended.
                                ctlInheritedList.ItemToFreeze = Nothing
                                ctlInheritedList.stopFlicker = False
                                ctlInheritedList.EndUpdate()
                                ctlInheritedList.ResumeLayout(True)
                                lvwItemNew = Nothing
                            End Try
                        Else
                            Call FindActivityLog(False)
                        End If
                    End If
                End If
            End SyncLock

        Catch Exp As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds one string per list column, in column order. The Activity column gets a label chosen
    ''' from the message code in field (0,1). Every other column gets the record field found through
    ''' the map under its upper-cased header, or an empty string if the header is unmapped or the
    ''' field is Nothing. A record that fails its filter yields an empty array.
    ''' </summary>
    Private Function CheckConvertToActivityLogStucture(ByVal pobjRecordHelper As RecordHelper) As String()
        Dim larylstArray As New ArrayList
        Dim lstrReturnFromStructureCheck As String
        Dim lstrColumnValue As String
        Dim lstrMessage As String = pobjRecordHelper.getField(0, 1)
        Dim lbytOrderColLoop As Integer
        Dim lbytTradeColLoop As Integer

        If pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_ORDER_STREAM Then
            If checkForFilter(pobjRecordHelper) = True Then
                For lbytOrderColLoop = 0 To ctlInheritedList.Columns.Count - 1
                    If Not ctlInheritedList.Columns(lbytOrderColLoop).Text.ToUpper = "Activity".ToUpper Then
                        lstrReturnFromStructureCheck = ""
                        ' A missing key gives Nothing from the Hashtable, which is why the result
                        ' is tested for Nothing as well as for blank.
                        lstrReturnFromStructureCheck = CStr(mobjOrderNameLocationMap.Item(ctlInheritedList.Columns(lbytOrderColLoop).Text.ToUpper))
                        If Not lstrReturnFromStructureCheck Is Nothing AndAlso lstrReturnFromStructureCheck.Trim.Length > 0 Then
                            lstrColumnValue = ""
                            lstrColumnValue = pobjRecordHelper.getField(0, CInt(lstrReturnFromStructureCheck))
                            If lstrColumnValue Is Nothing Then lstrColumnValue = ""
                            larylstArray.Add(lstrColumnValue)
                        Else
                            larylstArray.Add("")
                        End If
                    Else
                        ' CDbl throws if the message code is not numeric. RunTimeUpdate catches
                        ' that and inserts no row. A code that matches none of the constants gets
                        ' an empty Activity cell.
                        If CDbl(lstrMessage) = StockConstants.ORDER_ENTRY_REJECTION Then
                            larylstArray.Add(" Ord.Rej. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.ORDER_ENTRY_CONFIRMATION Then
                            larylstArray.Add(" Ord.Conf.")
                        ElseIf CDbl(lstrMessage) = StockConstants.ORDER_MODIFICATION_REJECTION Then
                            larylstArray.Add(" Ord.Mod. Rej. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.ORDER_MODIFICATION_CONFIRMATION Then
                            larylstArray.Add(" Ord.Mod. Conf. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.ORDER_CANCELLATION_REJECTION Then
                            larylstArray.Add(" Ord.Canc. Rej. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.ORDER_CANCELLATION_CONFIRMATION Then
                            larylstArray.Add(" Ord.Canc. Conf.")
                        ElseIf CDbl(lstrMessage) = StockConstants.ORDER_PRICE_CONFIRMATION Then
                            larylstArray.Add(" Ord.Prc.Conf.")
                        Else
                            larylstArray.Add("")
                        End If
                    End If
                Next
            End If
        ElseIf pobjRecordHelper.getField(0, 0) = MessageIdentifiers.MESSAGE_TRADE_STREAM Then
            If checkForFilterTradeBook(pobjRecordHelper) = True Then
                For lbytTradeColLoop = 0 To ctlInheritedList.Columns.Count - 1
                    If Not ctlInheritedList.Columns(lbytTradeColLoop).Text.ToUpper = "Activity".ToUpper Then
                        lstrReturnFromStructureCheck = ""
                        lstrReturnFromStructureCheck = CStr(mobjTradeNameLocationMap.Item(ctlInheritedList.Columns(lbytTradeColLoop).Text.ToUpper))
                        If Not lstrReturnFromStructureCheck Is Nothing AndAlso lstrReturnFromStructureCheck.Trim.Length > 0 Then
                            lstrColumnValue = ""
                            lstrColumnValue = pobjRecordHelper.getField(0, CInt(lstrReturnFromStructureCheck))
                            If lstrColumnValue Is Nothing Then lstrColumnValue = ""
                            larylstArray.Add(lstrColumnValue)
                        Else
                            larylstArray.Add("")
                        End If
                    Else
                        If CDbl(lstrMessage) = StockConstants.TRADE_CONFIRMATION Then
                            larylstArray.Add(" Trd.Conf. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                            larylstArray.Add(" Trd.Mod.Conf. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.TRADE_INTRADAY_TO_DELIVERY Then
                            larylstArray.Add(" Trd.Intr.ToDel. ")
                        ElseIf CDbl(lstrMessage) = StockConstants.ON_STOP_NOTIFICATION Then
                            larylstArray.Add(" STLossNoti. ")
                        Else
                            larylstArray.Add("")
                        End If
                    End If
                Next
            End If
        End If
        Return DirectCast(larylstArray.ToArray(GetType(String)), String())
    End Function

    ''' <summary>
    ''' Order-stream filter against the last search snapshot. Exchange (field 3), account (53) and
    ''' expiry (57) must match exactly after trimming, ignoring case. The symbol only has to contain
    ''' the filter text: a filter of REL accepts field 55 RELIANCE. A blank filter, or an exchange
    ''' filter of ALL, accepts every value. If a field read throws, the function returns its
    ''' default, False.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnRetVal As Boolean = True

        Try
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" Then
                If Not pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper Then
                    lblnRetVal = False
                End If
            End If
            If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                If Not pobjRecordHelper.getField(0, 53).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                    lblnRetVal = False
                End If
            End If
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 55).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                    lblnRetVal = False
                End If
            End If
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                If Not pobjRecordHelper.getField(0, 57).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                    lblnRetVal = False
                End If
            End If

            Return lblnRetVal

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Trade-stream filter, the same as checkForFilter but on trade positions: exchange 3, symbol
    ''' 36 (substring match) and expiry 38.
    ''' </summary>
    Private Function checkForFilterTradeBook(ByVal pobjRecordHelper As RecordHelper) As Boolean
        Dim lblnRetVal As Boolean = True

        Try
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" Then
                If Not pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper Then
                    lblnRetVal = False
                End If
            End If
            ' When the account field (32) reads OWN, BROKER or PRO, the selected account is
            ' compared with the user field (17) instead. For example, a trade with account PRO and
            ' user ABC passes an account filter of abc.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If Not pobjRecordHelper.getField(0, 17).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                        lblnRetVal = False
                    End If
                End If
            Else
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If Not pobjRecordHelper.getField(0, 32).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                        lblnRetVal = False
                    End If
                End If
            End If
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Trim.Length > 0 Then
                If pobjRecordHelper.getField(0, 36).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                    lblnRetVal = False
                End If
            End If
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Trim.Length > 0 Then
                If Not pobjRecordHelper.getField(0, 38).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                    lblnRetVal = False
                End If
            End If

            Return lblnRetVal

        Catch ex As Exception

        End Try
    End Function
End Class
