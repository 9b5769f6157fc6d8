' Builds and refreshes the net-position list, either from a server request or from local database
' views, depending on FetchFromLocalDatabase for the logged-in user. Search settings flow from the
' selector, check boxes and report-type combo into the parallel arrays mstrNameParameters and
' mstrValueParameters (same index, same meaning), with a three-slot copy in mstrFilterParam.
' ListNetPosition reloads the whole list. AutoRefreshNetBook merges one incoming record, after
' checkForFilter drops records outside the current exchange, account and symbol filters.
' ListNetPosition and AutoRefreshNetBook both lock the form, so a reload and a single-record
' update never run at the same time.
Imports System.Configuration
Imports System.Text
Imports LDB
Imports RecordSplitter
Imports GUI
Imports Constants
Imports LoginBackOfficeIdControl

Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

    Private Sub frmListNetPosition_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If System.IO.File.Exists(Application.StartupPath + "\ColumnHeader.gif") = True Then
            pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath + "\ColumnHeader.gif")
        End If
        ' Stays False if the setting is missing or unreadable, because the exception is only
        ' logged; in that case the combo offers only "Detailed".
        Dim blnShowSummaryConfig As Boolean
        Dim objAppReader As New AppSettingsReader
        Try
            blnShowSummaryConfig = CType(objAppReader.GetValue("ShowSummaryInNetPosition", GetType(Boolean)), Boolean)
        Catch ex As Exception
            Debug.WriteLine(" Error while reading ShowSummaryInNetPosition Flag from the config file. " + ex.Message)
        End Try
        ' A partial download in the main form triggers a full reload of this list through
        ' HandleNetPositionRefreshAfterPartialDownload.
        AddHandler gfrmMDIMain.RefreshNetPositionBookAfterPartialDownload, AddressOf HandleNetPositionRefreshAfterPartialDownload

        SetNameParameters()
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_NETPOSITION
        scNetPosition.LoginDetails = gobjUtilityLoginDetails

        ctlInheritedList.TotalIncluded = True
        ' The same local-database check decides below whether the tables and views are opened, and
        ' later whether ListNetPosition queries locally or calls the server.
        ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        ' Unsorted, so the combo index matches the order added: 0 = Detailed, 1 = Client Summary,
        ' 2 = Script Summary. ListNetPosition sends this index as the aggregate value.
        cboReportType.Sorted = False
        cboReportType.Items.Add("Detailed")
        If blnShowSummaryConfig Then
            cboReportType.Items.Add("Client Summary")
            cboReportType.Items.Add("Script Summary")
        End If
        cboReportType.SelectedIndex = 0
        SetSquareOffButtonVisibility()
        SetRefreshOnCheckBoxClick()
        sbarStatusBar.Visible = True

        ShowDockableMsgPnl(Me, pnlSearch, "NetPosition Search.", 3, pnlSearchResult, Me.dockmanger)

        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
            ' The transaction connection is a shared global, so opening tables and checking views
            ' is serialized against other users of the same connection.
            SyncLock gobjTransactionConn
                Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                MarginPosition.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
                LDB.NetPositions.CheckViews(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, 0, False)
            End SyncLock
        End If
        ' Set only after the controls, handlers and local tables are ready.
        mblnLoadCompleted = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        ' Subscribed here and again in the lazy setup of mobjNetPositionScreen. That setup removes
        ' the handler before adding it, so it stays subscribed only once.
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
    End Sub

    ''' <summary>
    ''' Fills the name half of the name/value pairs. Each index must line up with the slot
    ''' SetListNetPositionValues writes in mstrValueParameters, e.g. slot 11 is the token in both
    ''' arrays although it is assigned out of order. Indices run 0 to 15, so each array needs at
    ''' least 16 entries.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMMARKET
        mstrNameParameters(2) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(11) = SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(4) = SearchConstants.PARAMSERIES
        mstrNameParameters(5) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(6) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(7) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(8) = UserBean.f_BackOfficeId
        mstrNameParameters(9) = SearchConstants.PARAMGROUP
        mstrNameParameters(10) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(12) = "broughtforward"
        mstrNameParameters(13) = "carryforward"
        mstrNameParameters(14) = "daysposition"
        mstrNameParameters(15) = SearchConstants.PARAMUSERID
    End Sub

    ''' <summary>
    ''' With a user id, the exchange and token come from the caller (an incoming record) instead of
    ''' the selector's exchange and an empty token. The report-type index is passed as the
    ''' aggregate, so aggregate is "0", "1" or "2" on this path.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "")
        If pstrUsID.Length > 0 Then
            SetListNetPositionValues(scNetPosition.SelectedAccount, pstrExch, scNetPosition.SelectedMarketId, scNetPosition.SelectedSegmentId, pstrToken, scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries, scNetPosition.SelectedInstrumentName, "", "", scNetPosition.SelectedOptionType, scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, CStr(cboReportType.SelectedIndex), Nothing, chkBroughtForward.Checked, chkCarryForward.Checked, chkDaysPosition.Checked, pstrUsID)
        Else
            SetListNetPositionValues(scNetPosition.SelectedAccount, scNetPosition.SelectedExchangeId, scNetPosition.SelectedMarketId, scNetPosition.SelectedSegmentId, "", scNetPosition.SelectedSymbol, scNetPosition.SelectedSeries, scNetPosition.SelectedInstrumentName, "", "", scNetPosition.SelectedOptionType, scNetPosition.SelectedBuySell, scNetPosition.SelectDay, scNetPosition.SelectedGroup, Nothing, CStr(cboReportType.SelectedIndex), Nothing, chkBroughtForward.Checked, chkCarryForward.Checked, chkDaysPosition.Checked)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds every value slot from scratch. Several parameters (expiry, strike, buy/sell, book
    ''' type, status) are accepted but not stored. Blank group defaults to "Y" and blank aggregate
    ''' to "N". For example, OpenNetPosition passing "" for both yields slot 9 = "Y" and slot 10 =
    ''' "N".
    ''' </summary>
    Private Sub SetListNetPositionValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, Optional ByVal pblnBroughtForward As Boolean = False, Optional ByVal pblnCarryForward As Boolean = False, Optional ByVal pblnDaysPostion As Boolean = False, Optional ByVal pstrusid As String = "")
        ' These three filter values are copied from the selector at the time of this call;
        ' checkForFilter later compares each incoming record against them.
        mstrFilterParam(0) = scNetPosition.selectedExchange
        mstrFilterParam(1) = scNetPosition.SelectedAccount
        mstrFilterParam(2) = scNetPosition.SelectedSymbol
        Dim intLoopIndex As Integer
        ' Clears every slot first, so no value from an earlier search survives into this one.
        For intLoopIndex = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intLoopIndex) = ""
        Next intLoopIndex
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        ' After the clearing loop, slot 0 holds "" here, so it takes the exchange id.
        If mstrValueParameters(0) Is Nothing = False Then
            If mstrValueParameters(0).Length = 0 Then
                mstrValueParameters(0) = pstrExchangeId
            End If
        Else
            mstrValueParameters(0) = pstrExchangeId
        End If
        mstrValueParameters(1) = pstrMarketId
        mstrValueParameters(2) = pstrSegmentId
        mstrValueParameters(3) = pstrSymbol
        mstrValueParameters(11) = pstrToken
        mstrValueParameters(4) = pstrSeries
        mstrValueParameters(5) = pstrIntraDay
        mstrValueParameters(6) = pstrInstrumentType
        mstrValueParameters(7) = pstrOptionType
        ' When positions come from the local database and an account is given, slot 8 holds a
        ' numeric user id instead of the account text. That is the caller's own id if there are no
        ' sub-users, otherwise the sub-user id looked up for that account.
        If (gblnLDBSelf OrElse gblnLDBAll) AndAlso (Not pstrBackOfficeId Is Nothing) AndAlso (pstrBackOfficeId.Trim.Length > 0) Then
            If gobjUtilityLoginDetails.HasSubUsers = False Then
                mstrValueParameters(8) = CStr(gobjUtilityLoginDetails.UserId)
            Else
                mstrValueParameters(8) = CStr(LDB.User.GetUserId(gobjUserTransConn, gobjUtilityLoginDetails.UserId, pstrBackOfficeId))
            End If
        Else
            mstrValueParameters(8) = pstrBackOfficeId
        End If

        mstrValueParameters(9) = pstrGroup
        mstrValueParameters(10) = pstrAggregate
        ' The three check-box flags become "Y"/"N" strings in slots 12 to 14, matching the names
        ' broughtforward, carryforward and daysposition.
        If pblnBroughtForward = False Then
            mstrValueParameters(12) = "N"
        Else
            mstrValueParameters(12) = "Y"
        End If
        If pblnCarryForward = False Then
            mstrValueParameters(13) = "N"
        Else
            mstrValueParameters(13) = "Y"
        End If
        If pblnDaysPostion = False Then
            mstrValueParameters(14) = "N"
        Else
            mstrValueParameters(14) = "Y"
        End If
        mstrValueParameters(15) = pstrusid
    End Sub

    ''' <summary>
    ''' Matches RefreshNetPosition's signature so that method can be queued with BeginInvoke.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    ''' <summary>
    ''' The download event may be raised off the UI thread. BeginInvoke queues the reload on the
    ''' form's thread and returns at once. Failures such as a form without a window handle are
    ''' logged, not rethrown.
    ''' </summary>
    Private Sub HandleNetPositionRefreshAfterPartialDownload()
        Try
            Dim objDelegate As New RefreshBook(AddressOf RefreshNetPosition)
            Me.BeginInvoke(objDelegate)
        Catch ex As Exception
            Debug.WriteLine("Error in HandleNetPositionRefreshAfterPartialDownload " + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Uses ListNetPosition defaults: values are re-read from the controls and the account prefix
    ''' is applied.
    ''' </summary>
    Private Sub RefreshNetPosition()
        Me.ListNetPosition()
    End Sub

    ''' <summary>
    ''' Opens the book preset to given filters. An id of "0" means ALL for exchange, market and
    ''' segment; other ids are turned into display strings for the selector.
    ''' </summary>
    Public Overloads Sub OpenNetPosition(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries


        If pstrExchangeId = "0" Then
            scNetPosition.selectedExchange = "ALL"
        Else
            scNetPosition.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            scNetPosition.selectedMarket = "ALL"
        Else
            scNetPosition.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            scNetPosition.selectedSegment = "ALL"
        Else
            scNetPosition.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If
        scNetPosition.SelectedSymbol = pstrSymbol

        scNetPosition.LoginDetails = gobjUtilityLoginDetails


        ' A null or blank account becomes "". The selector then shows the account prefix if one is
        ' configured, while pstrBackOfficeId itself stays "", so slot 8 is empty. A non-blank
        ' account is read back from the selector so the stored value matches what the selector
        ' holds.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim().Length = 0 Then
            pstrBackOfficeId = ""
        End If
        scNetPosition.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = scNetPosition.SelectedAccount
        End If

        Me.SetListNetPositionValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, False)
        Me.Visible = True
        ' Lets the newly visible form paint before the possibly long load.
        System.Windows.Forms.Application.DoEvents()
        ' Passes False so ListNetPosition keeps the values just set instead of re-reading them
        ' from the controls.
        Me.ListNetPosition(False)
    End Sub
    ''' <summary>
    ''' The key arguments are not used. Opens with all exchanges, markets and segments and every
    ''' other filter blank.
    ''' </summary>
    Public Overloads Sub OpenNetPosition(ByVal pobjEvents As KeyEventArgs)
        Me.OpenNetPosition("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        ' Re-reads the controls but skips SetPrefix, so an account typed by the user is not
        ' overwritten by the account prefix.
        Me.ListNetPosition(True, False)
    End Sub


    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)

        If pblnSetPrefix = True Then
            If BackOffice.AccountPrefix.Trim.Length > 0 Then
                scNetPosition.SelectedAccount = BackOffice.AccountPrefix
            End If
        End If

    End Sub
    ''' <summary>
    ''' Reloads the whole list. Without the local database, the server is called with a key
    ''' "usid^exch^token" (all blank gives "^^"). With it, a where clause is built from the value
    ''' parameters, run through ScreenSQL, and the result loaded into the list.
    ''' </summary>
    Public Function ListNetPosition(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrUsID As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing, Optional ByVal pstrData As String = "") As Boolean
        Dim strResponse As String
        SetPrefix(pblnSetPrefix)
        mblnIsServletRefresh = True
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) = False Then
            SyncLock Me
                ' A non-empty user id forces the parameters to be rebuilt even when
                ' pblnGetValuesFromControl is False, because the exchange and token must come from
                ' the caller.
                If pblnGetValuesFromControl OrElse pstrUsID.Length > 0 Then
                    SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                End If
                GetDataByCallingServlet(pstrUsID & "^" & pstrExch & "^" & pstrToken)
            End SyncLock
        Else
            SyncLock Me
                Try
                    ' Lazy one-time setup, shared in the same form with AutoRefreshForLDB: the
                    ' column map must exist before it is assigned as NameLocationMap, and the
                    ' views must be checked before the first query.
                    If mobjNetPositionScreen Is Nothing Then
                        mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(GetRecordTypeFilter()), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
                        RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
                        PopulateNetPosColMap()
                        mobjNetPositionScreen.NameLocationMap = mobjNetPosLocationMap
                        LDB.NetPositions.mstrAppPath = System.Windows.Forms.Application.StartupPath
                        LDB.NetPositions.CheckViews(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath, CInt(GetRecordTypeFilter()), False)
                    End If
                    If pblnGetValuesFromControl Then
                        SetValueParametersFromControl()
                    End If
                    Dim strWhereClause As String = GetWhereClause(pstrUsID, pstrExch, pstrToken)
                    ' ProcessHeaderData fills FullData, which is then handed unchanged to the list
                    ' control.
                    mobjNetPositionScreen.ProcessHeaderData(strWhereClause, pobjRecordHelper)
                    strResponse = mobjNetPositionScreen.FullData
                    ctlInheritedList.SetMessage(strResponse)
                    ' The close message is sent before the open message, so the previous open
                    ' message is closed first and then reissued for the reloaded data.
                    SendCloseMessage()
                    SendOpenMessage()
                    RefreshColumnWidths()

                    SetColumnDtlsFrmFile()
                    FetchStatusData()
                Catch excError As Exception
                    Debug.WriteLine("Error in frmListNetPosition.ListNetPosition : " & excError.Message)
                Finally
                    ' Runs on success or failure on this path, so the refresh flag and cursor
                    ' never stay set after a local reload.
                    mblnIsServletRefresh = False
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                End Try
            End SyncLock
        End If
        ' Runs on both paths after the lock is released.
        ctlInheritedList.Focus()
    End Function
    ''' <summary>
    ''' Locks the same object as ListNetPosition, so an incoming trade cannot interleave with a full
    ''' reload. Exceptions end here after a debug log entry.
    ''' </summary>
    Public Sub AutoRefreshNetBook(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        SyncLock Me
            Try
                If (gblnLDBSelf OrElse gblnLDBAll) Then
                    AutoRefreshForLDB(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                Else
                    AutoRefreshForServer(pstrUsID, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                End If
            Catch ex As Exception
                Debug.WriteLine("Error in frmListNetPosition.AutoRefreshNetBook for " & pstrData & " : " & ex.Message)
            End Try
        End SyncLock
    End Sub
    ''' <summary>
    ''' Applies one incoming record to the local-database list. An empty list or a one-row list is
    ''' rebuilt in full; otherwise only the affected entry is recalculated and merged in place.
    ''' </summary>
    Private Sub AutoRefreshForLDB(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        Dim strNetPositions As String
        If mobjNetPositionScreen Is Nothing Then
            mobjNetPositionScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(GetRecordTypeFilter()), gobjSQLScreensConn, gobjUserScreenFieldsConn)
            AddHandler mobjNetPositionScreen.GetDatabaseConnection, AddressOf GetNetPositionsDbConnection
            RemoveHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
            AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
            PopulateNetPosColMap()
            mobjNetPositionScreen.NameLocationMap = mobjNetPosLocationMap
            LDB.NetPositions.mstrAppPath = System.Windows.Forms.Application.StartupPath
            LDB.NetPositions.CheckViews(gobjNetTransactionConn, gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath, CInt(GetRecordTypeFilter()), False)
        End If
        ' Rebuilds the parameters from the controls on every update, so the where clause reflects
        ' the current search settings, not the ones from the last full load.
        SetValueParametersFromControl()
        Dim strWhereClause As String = GetWhereClause(pstrUsID, pstrExch, pstrToken)
        If checkForFilter(pobjRecordHelper) Then
            strNetPositions = ""
            Try
                Dim pintAutoRefreshNeeded As Short = 0
                Dim pobjRecHelper As RecordSplitter.RecordHelper
                ' Zero or one row is treated as nothing to merge into: the record is stored with
                ' record type "82", the full view is queried again, and colours and status data
                ' are reapplied.
                If ctlInheritedList.ListView.Items.Count <= 1 Then
                    Call gfrmMDIMain.insertDataIntoTables(pstrData, "82")

                    mobjNetPositionScreen.ProcessHeaderData(strWhereClause, Nothing)
                    strNetPositions = mobjNetPositionScreen.FullData


                    lobjBroadRefRecordHelper = New RecordSplitter.RecordHelper(strNetPositions)
                    ctlInheritedList.SetMessage(lobjBroadRefRecordHelper)
                    FetchStatusData()
                    ctlInheritedList.ApplyColorToListView(0)
                Else
                    ' ReCalculateValues may set pintAutoRefreshNeeded to 2, which causes a second
                    ' pass below with the True flag. Each pass queries with its own record helper
                    ' and merges its result through addUpdEntryForLDB.
                    pobjRecHelper = ReCalculateValues(pstrData, False, pintAutoRefreshNeeded)

                    mobjNetPositionScreen.ProcessHeaderData(strWhereClause, pobjRecHelper)
                    strNetPositions = mobjNetPositionScreen.FullData

                    addUpdEntryForLDB(strNetPositions, pstrUsID, pstrExch, pstrToken, pstrData, strWhereClause, 1)
                    If (pintAutoRefreshNeeded = 2) Then
                        pobjRecHelper = ReCalculateValues(pstrData, True, pintAutoRefreshNeeded)
                        mobjNetPositionScreen.ProcessHeaderData(strWhereClause, pobjRecHelper)
                        strNetPositions = mobjNetPositionScreen.FullData
                        addUpdEntryForLDB(strNetPositions, pstrUsID, pstrExch, pstrToken, pstrData, strWhereClause, 1)
                    End If

                End If
            Catch ex As Exception
                Debug.WriteLine("Error in NetPosition Refresh for " & pstrData & ex.Message)
            End Try
        Else
            ' Records outside the current filters are only logged, together with the three filter
            ' values, and the list is left unchanged.
            Debug.WriteLine("By passed filter in Net Position for ." & pstrData)
            Debug.WriteLine("Filter 1" & mstrFilterParam(0))
            Debug.WriteLine("Filter 2" & mstrFilterParam(1))
            Debug.WriteLine("Filter 3" & mstrFilterParam(2))
        End If
    End Sub

    ''' <summary>
    ''' Server-mode counterpart of AutoRefreshForLDB. The merged row is built locally by
    ''' getDataString from the recalculated record instead of being queried.
    ''' </summary>
    Private Sub AutoRefreshForServer(ByVal pstrUsID As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pobjRecordHelper As RecordHelper, ByVal pstrData As String)
        If checkForFilter(pobjRecordHelper) Then
            Dim strNetPositions As String = ""
            Try

                Dim blnIsKeySet As Boolean = False
                Dim strToken As String
                Dim strNewToken As String
                Dim pintAutoRefreshNeeded As Short = 0
                Dim pobjRecHelper As RecordSplitter.RecordHelper
                ' As in local mode, an empty or one-row list is refetched from the server
                ' synchronously and the whole response is added.
                If ctlInheritedList.ListView.Items.Count <= 1 Then
                    strNetPositions = Me.GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                    Me.addUpdEntry(strNetPositions, pstrUsID & "^" & pstrExch & "^" & pstrToken, "", "", True, 2)
                Else
                    pobjRecHelper = ReCalculateValues(pstrData, False, pintAutoRefreshNeeded)
                    strNetPositions = getDataString(pobjRecHelper)
                    ' addUpdEntry returns False when no existing row matches the key. The position
                    ' is then fetched from the server for this user, exchange and token, added,
                    ' and announced with SendOpenMsgForNewRecord using field 6 of the incoming
                    ' record.
                    blnIsKeySet = addUpdEntry(strNetPositions, pstrUsID, pstrExch, pstrToken, False, 1)
                    If blnIsKeySet = False Then
                        SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                        strNetPositions = Me.GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                        Me.addUpdEntry(strNetPositions, pstrUsID & "^" & pstrExch & "^" & pstrToken, "", "", True, 2)
                        strToken = pobjRecordHelper.getField(0, 6)
                        Me.SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & strToken)
                    End If
                    ' Second pass when ReCalculateValues asked for it, with the same new-row
                    ' fallback as the first pass.
                    If (pintAutoRefreshNeeded = 2) Then
                        pobjRecHelper = ReCalculateValues(pstrData, True, pintAutoRefreshNeeded)
                        strNetPositions = getDataString(pobjRecHelper)
                        blnIsKeySet = addUpdEntry(strNetPositions, pstrUsID, pstrExch, pstrToken, False, 1)
                        If blnIsKeySet = False Then
                            SetValueParametersFromControl(pstrUsID, pstrExch, pstrToken)
                            strNetPositions = Me.GetDataFromServletBySync(pstrUsID & "^" & pstrExch & "^" & pstrToken)
                            Me.addUpdEntry(strNetPositions, pstrUsID & "^" & pstrExch & "^" & pstrToken, "", "", True, 2)
                            strNewToken = pobjRecordHelper.getField(0, 6)
                            Me.SendOpenMsgForNewRecord(pstrToken & "^" & pstrExch & "^" & strNewToken)
                        End If
                    End If
                End If
            Catch ex As Exception
                Debug.WriteLine("Error in NetPosition Refresh for " & ex.Message)
            End Try
        Else
            Debug.WriteLine("By passed filter in Net Position for ." & pstrData)
            Debug.WriteLine("Filter 1" & mstrFilterParam(0))
            Debug.WriteLine("Filter 2" & mstrFilterParam(1))
            Debug.WriteLine("Filter 3" & mstrFilterParam(2))
        End If
    End Sub

    ''' <summary>
    ''' Formats one recalculated record as a one-row response: a fixed prefix, the column count and
    ''' a separator, then one value per column header in header order, joined by "|". A header with
    ''' location -1 is written as "0". For example, three headers with the second at -1 give
    ''' "0||1|3~ ~ ~ ~ ~v1|0|v3".
    ''' </summary>
    Private Function getDataString(ByVal pobjRecHelper As RecordHelper) As String
        Dim pintIndex As Short
        Dim intLocation As Integer
        Dim strBuffer As StringBuilder
        Try
            ' The location map is built on demand, since the server path may run before the lazy
            ' setup used by the local path.
            If mobjNetPosLocationMap Is Nothing Then
                PopulateNetPosColMap()
            End If

            strBuffer = New System.Text.StringBuilder
            strBuffer.Append(("0||1|"))
            strBuffer.Append(mobjNetPosColHeaders.Length)
            strBuffer.Append("~ ~ ~ ~ ~")
            For pintIndex = CType(0, Short) To CType(mobjNetPosColHeaders.Length - 1, Short)
                intLocation = CInt(mobjNetPosLocationMap(UCase(mobjNetPosColHeaders(pintIndex))))
                If intLocation = -1 Then
                    strBuffer.Append(("0"))
                Else
                    strBuffer.Append((pobjRecHelper.getField(0, intLocation)))
                End If
                strBuffer.Append(("|"))
            Next
            ' Drops the trailing "|" left by the loop; with no headers there is none to drop.
            If mobjNetPosColHeaders.Length > 0 Then
                strBuffer.Remove((strBuffer.Length - 1), 1)
            End If
            getDataString = strBuffer.ToString
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Returns True only if the record passes all three filters set in SetListNetPositionValues. A
    ''' null or blank filter is skipped, and an exchange filter of "ALL" lets any exchange through.
    ''' </summary>
    Private Function checkForFilter(ByRef pobjRecordHelper As RecordHelper) As Boolean
        Dim blnFilterChk As Boolean = True
        Dim strKey As String
        ' Field 3 holds the exchange id; it is converted to its display string before being
        ' compared with the exchange filter.
        strKey = pobjRecordHelper.getField(0, 3)
        Try
            If mstrFilterParam(0) Is Nothing = False AndAlso mstrFilterParam(0).Trim.Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" AndAlso gobjUtilityEMS.GetExchangeString(strKey).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                blnFilterChk = False
            End If
            ' The account in field 5 must equal the account filter, ignoring case and surrounding
            ' spaces.
            If mstrFilterParam(1) Is Nothing = False AndAlso mstrFilterParam(1).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 5).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                blnFilterChk = False
            End If
            ' The symbol is a substring match, ignoring case: filter "ab" accepts a field 49 value
            ' of "XABC".
            If mstrFilterParam(2) Is Nothing = False AndAlso mstrFilterParam(2).Trim.Length > 0 AndAlso pobjRecordHelper.getField(0, 49).Trim.ToUpper.IndexOf(mstrFilterParam(2).Trim.ToUpper) = -1 Then
                blnFilterChk = False
            End If
            checkForFilter = blnFilterChk
        Catch

        End Try
    End Function

End Class
