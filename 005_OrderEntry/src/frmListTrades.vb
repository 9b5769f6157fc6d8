' Shows a trade book in a list control, filled either from a server request or from a local
' database and broadcast trade records, with buy/sell totals, average prices and VWAP shown in the
' status bar. The search panel's choices are copied into two parallel arrays indexed by TradeList:
' one holds parameter names and the other holds values. Those arrays drive both the server request
' and the local SQL where clause. FindTrades picks the path. A server reply comes back through
' RefreshForm, which either rebuilds the list or inserts one trade through AddSingleTrade. The
' local or broadcast path goes through AutoRefresh and addTrdEntry, where mstrFilterParam decides
' whether a broadcast trade belongs in the current view. The last row of the list is a totals row,
' and every count and total skips it or reads from it.
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter
Imports Constants.ClientMessageTags
Imports Constants.OrderConstants
Imports Constants.SearchConstants
Imports System.Text

''' <summary>
''' A trade book window that the MDI frame reuses: closing only hides it. Through IBaseForm.GetValue
''' it answers key-map queries about the selected row and the totals row.
''' </summary>
Public Class frmListTrades
    Implements IBaseForm

    ''' <summary>
    ''' Each member is an index into mstrNameParameters and mstrValueParameters, so both arrays must
    ''' stay in this order. Exchange is 0 and ToTradeTime is 19. SetNameParameters fills every name
    ''' from Exchange to ToTradeTime.
    ''' </summary>
    Public Enum TradeList
        Exchange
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
        BookType
        Aggregate
        Token
        ExpiryDate
        OrderNumber
        TRNumber
        TradeTime ' from time
        ToTradeTime ' To Time
        SIZE
    End Enum

    ''' <summary>
    ''' Parameter names sent with the list request. The array has 25 slots (0 to 24), one position
    ''' for each TradeList member, and the slots past ToTradeTime stay Nothing.
    ''' </summary>
    Private mstrNameParameters(24) As String
    ''' <summary>
    ''' Parameter values that pair with mstrNameParameters by index. SetTradeBookValues blanks every
    ''' slot before refilling it, so no filter carries over from an earlier search.
    ''' </summary>
    Private mstrValueParameters(24) As String
    ''' <summary>
    ''' Created on first use by AutoRefresh, and only when one of the local database flags is set.
    ''' ColumnResizePositionComplete tells it that the column layout changed.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Stays False until the end of Load. RefreshForm drops any server reply that arrives while
    ''' this is False.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' RefreshBook wraps RefreshTradeBook so the partial-download event can queue it with
    ''' BeginInvoke. SetDelegatedMessage takes one RecordHelper, which is the shape RefreshForm
    ''' needs for SetMessage, ClearList and GetLablelNSetFocus.
    ''' </summary>
    Private Delegate Sub RefreshBook()
    Private Delegate Sub AddSingleTradeDelegate(ByVal pstrResult As String)
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Private Delegate Sub SetLDBMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    ''' <summary>
    ''' Each row pairs a value with a label. Column 0 is sent as the book type and column 1 is the
    ''' text shown in cboBookType. The combo index is the row index, so "All" sends "-1".
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}} '7 shows the Auction BookType.
    ''' <summary>
    ''' True only while a single-trade fetch is running, which is when FindTrades gets a trade
    ''' number. RefreshForm then inserts just that trade instead of rebuilding the list.
    ''' </summary>
    Private mblnisAutoRefresh As Boolean = False
    ''' <summary>
    ''' Maps an upper-case column header to a field position in a broadcast trade record. A value of
    ''' -1 means the record has no field for that column. The map is built once by
    ''' PopulateTradeNameLocationMapColl.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    Private mblnFetching As Boolean
    Private mstrOldWhereClause As String
    ''' <summary>
    ''' Snapshot of the search panel taken by SetTradeBookValues, holding exchange, account, symbol
    ''' and display expiry in slots 0 to 3. checkForFilter tests broadcast trades against it. Slot 4
    ''' is never written.
    ''' </summary>
    Private mstrFilterParam(4) As String
    ''' <summary>
    ''' Passed to ShowHideSearchPnl and read by F5 to decide whether to focus the search control.
    ''' Closing resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Date prefix for the trade-time filters. GetWhereClauseForLDB fills it once from
    ''' getformattedDate and reuses it for the life of the form.
    ''' </summary>
    Private mstrFormattedtFortime As String = ""
    Private mobjTempMW As TemporaryMW
    ''' <summary>
    ''' Kept in fields so the market-watch arguments and window created by OpenMarketWatch stay
    ''' referenced after that method returns.
    ''' </summary>
    Private mobjSearchEventArg As Search.SearchEventArgs
    Private mobjScripColl As Utilities.ScriptCollection


#Region "  Form Events  "
#Region "  Form Load  "


    ''' <summary>
    ''' The order here matters. The book-type combo and parameter names are set before any fetch.
    ''' Config flags can trigger a first FindTrades, and mblnLoadComplete is set last so RefreshForm
    ''' starts accepting replies only after setup.
    ''' </summary>
    Private Sub frmListTrades_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            Me.pnlButtons.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If

        Dim lngLoop As Integer
        Dim objConfigReader As System.Configuration.AppSettingsReader

        ' Length of a two-dimensional array counts every cell. Three rows of two cells give 6, and
        ' 6 / 2 - 1 = 2, so the loop adds rows 0 to 2.
        For lngLoop = 0 To CInt(mStrBookType.Length / 2 - 1)
            cboBookType.Items.Add(Me.mStrBookType(lngLoop, 1))
        Next lngLoop
        ' Index 0 is "All", which sends "-1" as the book type unless the user picks another entry.
        cboBookType.SelectedIndex = 0

        mstrNameParameters(0) = Constants.UserConstants.PARAMUSERLOGINID
        Me.ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(ctlSearchControl)

        ctlSearchControl.Focus()
        Me.AcceptButton = cmdFind
        btnPrint.Visible = False

        ' Must run before any server fetch, because GetDataByCallingServlet sends
        ' mstrNameParameters as the request's parameter names.
        SetNameParameters()

        Me.sbarStatusBar.Visible = True

        ' Tells the list whether this login's data comes from the local database, using the same
        ' test FindTrades later applies per account.
        Me.ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)

        AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' The frame raises this after a partial download. The handler queues a full FindTrades on
        ' the form's thread.
        AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload

        ShowDockableMsgPnl(CType(Me, GUI.cmpForm), Me.pnlSearch, "TradeBook Search.", DockStyle.Left, Me.pnlSearchResult, dockmanger)

        ''Controls the visibility of some of the buttons through the app.config.
        objConfigReader = New System.Configuration.AppSettingsReader

        ' Each config key has its own Try, so a missing or non-Boolean key leaves its button
        ' visible and does not stop the keys after it. BookAutoRefresh runs a search during Load,
        ' while mblnLoadComplete is still False.
        Try
            Try
                If CBool(objConfigReader.GetValue("MCXDemo", GetType(Boolean))) = True Then
                    btnMarkForDelivery.Visible = False
                End If
            Catch objException As Exception
                ''do not do any thing.

            End Try

            Try
                If CBool(objConfigReader.GetValue("RemoveModify", GetType(Boolean))) = True Then
                    btnModify.Visible = False
                End If
            Catch objException As Exception
                ''do not do any thing.

            End Try

            Try
                If CBool(objConfigReader.GetValue("IS_USE", GetType(Boolean))) = True Then
                    btnMarkForDelivery.Visible = False
                    btnMarkForIntraday.Visible = False
                End If
            Catch ex As Exception
                Debug.WriteLine("Error while reading IS_USE from withing TradeBook" & ex.Message)
            End Try

            Try
                If CBool(objConfigReader.GetValue("BookAutoRefresh", GetType(Boolean))) = True Then
                    FindTrades()
                End If
            Catch ex As Exception
                ''do not thing
            End Try

        Catch objException As Exception
            Debug.WriteLine("frmListTrades : " & objException.Message)

        Finally
            objConfigReader = Nothing
        End Try

        ' From here on RefreshForm processes server replies.
        mblnLoadComplete = True
        ShowHideSearchPnl(Me.dockmanger, Me.mblnDockpnlstate)

    End Sub

#End Region

#Region "  Column Resize Complete  "

    ''' <summary>
    ''' After the user moves or resizes columns, the local screen definition is marked as changed
    ''' and the book is fetched again so rows match the new column set.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete

        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjTradeScreen.ColumnSettingChanged()
        End If
        FindTrades()
    End Sub

#End Region

#Region "  Find Button Clicked  "

    ''' <summary>
    ''' A manual search clears the single-trade mode. It reads the search panel but passes False so
    ''' the account prefix is not forced into the account box.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        mblnisAutoRefresh = False
        FindTrades(True, False)
    End Sub

#End Region

#Region "  Cancel Button Clicked  "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region "  MarkForDelivery  "

    ''' <summary>
    ''' Handles both mark buttons. A click on btnMarkForDelivery sends "Y" and the intraday button
    ''' sends "N" as the TRADETODELIVERY value for all checked trades in one request.
    ''' </summary>
    Private Sub btnMarkForDelivery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMarkForDelivery.Click, btnMarkForIntraday.Click

        mblnisAutoRefresh = False
        Dim pstrNames(4), pstrValues(4), pstrResult As String
        Dim pobjRecordHelper As RecordSplitter.RecordHelper
        Dim i As Integer
        Dim pblnMarkForIntraday As Boolean = True
        Dim pstrTradeNumbers As StringBuilder

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' The button is identified by its control name, compared case-insensitively.
        If (CType(sender.name, String).Trim.ToUpper = "btnMarkForDelivery".Trim.ToUpper) Then
            pblnMarkForIntraday = True
        Else
            pblnMarkForIntraday = False
        End If

        Try

            ' The Exit Sub sits inside the Try, so the Finally block still runs and re-enables the
            ' buttons.
            If (Me.ctlInheritedList.CheckedItems.Count = 0) Then

                MessageBox.Show("Please select a trade for modification", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            pstrTradeNumbers = New StringBuilder

            EnabledDisableButton(False)

            ' Joins the first column of each checked row with commas. For rows 101 and 102 this
            ' gives "101,102,", and the next line trims it to "101,102". The list is never empty
            ' here because of the check above.
            For i = 0 To Me.ctlInheritedList.CheckedItems.Count - 1
                pstrTradeNumbers.Append(Me.ctlInheritedList.CheckedItems.Item(i).SubItems(0).Text.Trim)
                pstrTradeNumbers.Append(",")
            Next
            pstrTradeNumbers.Remove(pstrTradeNumbers.Length - 1, 1)


            pstrNames(0) = Constants.TradeBean.f_Id
            pstrValues(0) = pstrTradeNumbers.ToString

            pstrNames(1) = Constants.TradeBean.TRADETODELIVERY
            If pblnMarkForIntraday Then
                pstrValues(1) = "Y"
            Else
                pstrValues(1) = "N"
            End If

            pstrResult = GetDataFromServer(Constants.TradeBean.URL_CHANGE_TRADE_FOR_DELIVERY, pstrNames, pstrValues, False, Nothing, False, "")

            pobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)

            ' A first field above zero is treated as a server error and the second field is shown
            ' as its message. Otherwise the reply is not inspected further.
            If CInt(pobjRecordHelper.getField(0, 0)) > 0 Then

                Me.Cursor = System.Windows.Forms.Cursors.Default
                MessageBox.Show(pobjRecordHelper.getField(0, 1), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch ex As Exception

            System.Diagnostics.Trace.WriteLine("btnMarkForDelivery_Click Exception = " & ex.Message)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
            EnabledDisableButton(True)

        End Try
    End Sub

#End Region


#Region "  Form Closing  "

    ''' <summary>
    ''' Cancels the close and hides the form so the same instance, with its search state, is reused.
    ''' Removing it from gfrmSwitchPopupWinColl takes it out of window switching until it is shown
    ''' again.
    ''' </summary>
    Private Sub frmListTrades_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Me.Hide()
        gfrmSwitchPopupWinColl.Remove("frmListTrades")
        Me.mblnDockpnlstate = False
        e.Cancel = True

    End Sub

#End Region

#Region "  Save Button Clicked  "

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.ctlInheritedList.SaveToTextFile(False)
    End Sub

#End Region

#Region "  Modify Button Clicked  "

    ''' <summary>
    ''' Opens frmModifyTrade for the checked trades, but only if CheckAuthorityOfUser grants the
    ''' right. Only the first checked row is tested for a TRID value. One checked trade goes to
    ''' EditTrade and several go to EditMultipleTrades as a comma list.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click
        Dim frmModify As frmModifyTrade

        Dim strTradeIds As String
        Dim i As Integer
        Dim lShtTr As Short

        mblnisAutoRefresh = False

        If (CheckAuthorityOfUser()) Then

            'Check if one or more trades are selected for modification
            If (Me.ctlInheritedList.CheckedItems.Count = 0) Then
                MessageBox.Show("Please Select trades to modify", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub
            Else


                ' GetColumnIndex's result is compared with -999, which this code treats as the
                ' TRID column not being in the list.
                lShtTr = CShort(Me.ctlInheritedList.GetColumnIndex("TRID"))

                If lShtTr = -999 Then
                    '' dont proceed as the key field is not represent.
                    Exit Sub
                End If
                If CStr(Me.ctlInheritedList.CheckedItems.Item(0).SubItems(lShtTr).Text.Trim) <> "" Then

                    ' An already open modify window is closed and a fresh one created, so one
                    ' frmModifyTrade instance is open at a time.
                    frmModify = CType(GetHandleFormAlreadyOpen(GetType(frmModifyTrade)), frmModifyTrade)

                    If Not frmModify Is Nothing AndAlso Not frmModify.IsDisposed() Then
                        frmModify.Close()
                    End If
                    frmModify = Nothing

                    frmModify = New frmModifyTrade
                    frmModify.MdiParent = Me.MdiParent
                    strTradeIds = CStr(Me.ctlInheritedList.CheckedItems.Item(0).SubItems(0).Text.Trim)

                    If Me.ctlInheritedList.CheckedItems.Count > 1 Then

                        For i = 1 To (Me.ctlInheritedList.CheckedItems.Count - 1)
                            strTradeIds = strTradeIds & "," & CStr(Me.ctlInheritedList.CheckedItems.Item(i).SubItems(0).Text.Trim)
                        Next

                        frmModify.EditMultipleTrades(strTradeIds, Me.ctlInheritedList.CheckedItems.Count)
                    Else
                        ' The first column text must parse as a Long here.
                        frmModify.EditTrade(CLng(strTradeIds))
                    End If

                    frmModify.Show()

                Else

                    MessageBox.Show("There is no order to modify", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            End If

        Else
            'user is not authorized to modify the trade. 
            MessageBox.Show("You are not authorized to Modify Trades", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Asks the server for the current user's details and reads USFlags from record 3. The result
    ''' is True only when the reply carries SUCCESS_FLAG and the flags are a positive number with
    ''' bit value 536870912 set. For example, 536870913 And 536870912 gives 536870912, so the result
    ''' is True, while flags of 1 give False. Every other path leaves the function's default of
    ''' False.
    ''' </summary>
    Private Function CheckAuthorityOfUser() As Boolean

        Dim pobjRecordHelper As RecordSplitter.RecordHelper
        Dim pstrValues(3), pstrNames(3), pstrResult, _
            pstrUserFlags As String

        pstrNames(0) = Constants.UserBean.f_Id
        pstrValues(0) = CStr(gobjUtilityLoginDetails.UserId)


        pstrResult = GetDataFromServer(Constants.UserConstants.SERVLET_GET_USER_DETAILS, pstrNames, pstrValues, False, Nothing, False, "")

        pobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)

        If (pobjRecordHelper.getField(0, 0) = Constants.General.SUCCESS_FLAG) Then

            pstrUserFlags = pobjRecordHelper.getFieldByName(3, "USFlags")

            If Not pstrUserFlags Is Nothing AndAlso pstrUserFlags.Trim.Length > 0 AndAlso CDbl(pstrUserFlags) > 0 Then

                If (CLng(pstrUserFlags) And 536870912L) <> 0 Then
                    CheckAuthorityOfUser = True
                End If

            End If

        Else
            Debug.WriteLine("There was some error while fetching user's detail at the time of Trade Modification")

        End If

    End Function


#End Region

#Region "  Copy OrderNumber in ClipBoard  "


    ''' <summary>
    ''' Copies the order number of the first selected row. The "Ord. No" column must be present in
    ''' the list, or the user is asked to add it.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()

        Dim pintColumnIndex As Integer = -1
        Dim pstrOrderNumber As String

        If (Me.ctlInheritedList.SelectedItems.Count > 0) Then

            pintColumnIndex = Me.ctlInheritedList.GetColumnIndex("Ord. No")

            If pintColumnIndex > -1 Then
                pstrOrderNumber = Me.ctlInheritedList.SelectedItems(0).SubItems(pintColumnIndex).Text

                If Not pstrOrderNumber Is Nothing AndAlso pstrOrderNumber.Trim.Length > 0 Then
                    System.Windows.Forms.Clipboard.SetDataObject(pstrOrderNumber)
                End If
            Else

                System.Windows.Forms.MessageBox.Show(" Please select OrderNumber Column from Select Column Option.", " Order Number Column ", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)

            End If

        Else

            System.Windows.Forms.MessageBox.Show(" Please select a Trade Record. ", " No record Selected.", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

#End Region

#Region "  Copy TradeNumber in ClipBoard  "


    ''' <summary>
    ''' Copies the first column of the first selected row, which is the same column the mark and
    ''' modify actions use as the trade id.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()

        Dim pintColumnIndex As Integer = -1
        Dim pstrOrderNumber As String

        If (Me.ctlInheritedList.SelectedItems.Count > 0) Then

            pintColumnIndex = 0

            pstrOrderNumber = Me.ctlInheritedList.SelectedItems(0).SubItems(pintColumnIndex).Text

            If Not pstrOrderNumber Is Nothing AndAlso pstrOrderNumber.Trim.Length > 0 Then
                System.Windows.Forms.Clipboard.SetDataObject(pstrOrderNumber)
            End If

        Else
            System.Windows.Forms.MessageBox.Show(" Please select a Trade Record. ", " No record Selected.", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

#End Region

#End Region

#Region "My Code"

    ''' <summary>
    ''' Disables or enables only the mark-for-delivery and Find buttons. Server calls turn them off
    ''' and RefreshForm or AddSingleTrade turn them back on.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        btnMarkForDelivery.Enabled = pblnEnabled
        cmdFind.Enabled = pblnEnabled
    End Sub

    Public Sub RefreshControls()
        Me.ctlSearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' True when either of the two buttons handled by EnabledDisableButton is currently off.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean

        If Not Me.btnMarkForDelivery.Enabled Or Not Me.cmdFind.Enabled Then
            AreButtonsDiabled = True
        Else
            AreButtonsDiabled = False
        End If

    End Function

#End Region

#Region "  Search Methods  "

    ''' <summary>
    ''' Each of these setters fills a search field and also makes that field visible on the search
    ''' control.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    Public WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property

    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    ''' <summary>
    ''' Overwrites the chosen account with the back-office account prefix, but only when asked to
    ''' and when that prefix is not blank.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the name slot for every TradeList member from Exchange to ToTradeTime. Most names come
    ''' from SearchConstants, while BookType and TRNumber use TradeBean field names and ToTradeTime
    ''' is a literal.
    ''' </summary>
    Private Sub SetNameParameters()

        mstrNameParameters(TradeList.Exchange) = Constants.SearchConstants.PARAMEXCHANGE

        mstrNameParameters(TradeList.Segment) = Constants.SearchConstants.PARAMSEGMENT

        mstrNameParameters(TradeList.Token) = Constants.SearchConstants.PARAMTOKEN

        mstrNameParameters(TradeList.Symbol) = Constants.SearchConstants.PARAMSYMBOL

        mstrNameParameters(TradeList.Series) = Constants.SearchConstants.PARAMSERIES

        mstrNameParameters(TradeList.Market) = Constants.SearchConstants.PARAMMARKET

        mstrNameParameters(TradeList.InstrumentType) = Constants.SearchConstants.PARAMINSTRUMENTTYPE

        mstrNameParameters(TradeList.OptionType) = Constants.SearchConstants.PARAMOPTIONTYPE

        mstrNameParameters(TradeList.User) = Constants.SearchConstants.PARAMUSER

        mstrNameParameters(TradeList.Account) = Constants.SearchConstants.PARAMACCOUNT

        mstrNameParameters(TradeList.IntraDay) = Constants.SearchConstants.PARAMINTRADAY

        mstrNameParameters(TradeList.BuySellIndicator) = Constants.SearchConstants.PARAMBUYSELLINDICATOR

        mstrNameParameters(TradeList.Group) = Constants.SearchConstants.PARAMGROUP

        mstrNameParameters(TradeList.BookType) = Constants.TradeBean.f_BookType

        mstrNameParameters(TradeList.Aggregate) = Constants.SearchConstants.PARAMAGGREGATE

        mstrNameParameters(TradeList.ExpiryDate) = Constants.SearchConstants.PARAMEXPIRYDATE

        mstrNameParameters(TradeList.OrderNumber) = Constants.SearchConstants.PARAMORDERNUMBER

        mstrNameParameters(TradeList.TRNumber) = Constants.TradeBean.f_Number

        mstrNameParameters(TradeList.TradeTime) = Constants.SearchConstants.PARAMTRADETIME

        mstrNameParameters(TradeList.ToTradeTime) = "ToTradeTime"


    End Sub

    ''' <summary>
    ''' With a trade number, the user id, exchange, token, order number and trade number come from
    ''' the arguments and the rest from the search panel. Without one, account, exchange and order
    ''' number come from the panel. A time filter is sent only when its picker is checked. In both
    ''' cases the User slot ends as the login user id.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "")
        If pstrTrNum.Length > 0 Then
            Me.SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, ctlSearchControl.SelectedMarketId, _
                ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, _
                ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", _
                ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, _
                ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, Me.mStrBookType(cboBookType.SelectedIndex, 0), _
                ctlSearchControl.SelectedAggregate, Nothing, _
                CStr(Me.ctlSearchControl.SelectedLongExpiryDate), pstrTrdOrdNum, pstrTrNum.Trim, _
                IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, ""), _
                IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, ""))
        Else
            Me.SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, _
                ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, _
                ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", _
                ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, _
                ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, Me.mStrBookType(Me.cboBookType.SelectedIndex, 0), _
                ctlSearchControl.SelectedAggregate, Nothing, _
                CStr(Me.ctlSearchControl.SelectedLongExpiryDate), Me.txtOrderNumber.Text, "", _
                IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, ""), _
                IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, ""))

        End If

        mstrValueParameters(TradeList.User) = gobjUtilityLoginDetails.UserId

    End Sub


    ''' <summary>
    ''' Snapshots the panel into mstrFilterParam, blanks every value slot, then fills them from the
    ''' arguments. Group defaults to "Y" and Aggregate to "N" when blank. pstrExpiryDate,
    ''' pstrStrikePrice and pstrStatus are accepted but not stored.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
        ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, _
        ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
        ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
        ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
        ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, _
        ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String, ByVal pstrTradeTime As String, _
        ByVal pstrToTradeTime As String)

        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate

        Dim llngLoop As Integer

        'Clearing any previous value
        For llngLoop = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(llngLoop) = ""
        Next

        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then

            pstrGroup = "Y" '' This is dont when coming from MarketWatch only.

        End If

        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then

            pstrAggregate = "N" '' This is dont when coming from MarketWatch only.

        End If

        'If didn't pick any exchange via control or setsymbol, then set the given exchangeid
        If Not mstrValueParameters(TradeList.Exchange) Is Nothing Then
            If mstrValueParameters(TradeList.Exchange).Length = 0 Then
                mstrValueParameters(TradeList.Exchange) = pstrExchangeId
            End If
        Else
            mstrValueParameters(TradeList.Exchange) = pstrExchangeId
        End If
        mstrValueParameters(TradeList.Segment) = pstrSegmentId
        mstrValueParameters(TradeList.Token) = pstrToken
        mstrValueParameters(TradeList.Symbol) = pstrSymbol
        mstrValueParameters(TradeList.Series) = pstrSeries
        mstrValueParameters(TradeList.Market) = pstrMarketId
        mstrValueParameters(TradeList.InstrumentType) = pstrInstrumentType
        mstrValueParameters(TradeList.OptionType) = pstrOptionType
        mstrValueParameters(TradeList.IntraDay) = pstrIntraDay
        mstrValueParameters(TradeList.BuySellIndicator) = pstrBuySellIndicator
        mstrValueParameters(TradeList.Group) = pstrGroup
        mstrValueParameters(TradeList.BookType) = pstrBookType
        mstrValueParameters(TradeList.Aggregate) = pstrAggregate

        mstrValueParameters(TradeList.User) = gobjUtilityLoginDetails.UserId

        ' In local database mode the Account slot holds a user id, not a back-office id. That is
        ' the login id when there are no sub-users, or the id looked up for the back office
        ' otherwise. A blank back office leaves Account empty, which means no account filter.
        If gblnLDBSelf OrElse gblnLDBAll Then
            ''get the usid according to the users table
            '   keep filter as global 
            'instead on offering u at user id level offer it at account level.
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then

                ''dont us the gobjlogindetails but get from the table directly.
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(TradeList.Account) = gobjUtilityLoginDetails.UserId
                Else
                    mstrValueParameters(TradeList.Account) = LDB.User.GetUserId( _
                     gobjUserTransConn, gobjUtilityLoginDetails.UserId, pstrBackOfficeId)
                End If
            End If

        Else

            'If didn't pick any account via control or setsymbol, then set the given backofficeid
            If Not mstrValueParameters(TradeList.Account) Is Nothing Then
                If mstrValueParameters(TradeList.Account).Length = 0 Then
                    mstrValueParameters(TradeList.Account) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(TradeList.Account) = pstrBackOfficeId
            End If

        End If

        ' A long expiry of 0 means no expiry filter and leaves the slot blank. Any other number is
        ' copied as it is.
        If CDbl(pstrLongExpiryDate) <> 0 Then
            mstrValueParameters(TradeList.ExpiryDate) = pstrLongExpiryDate
        End If
        mstrValueParameters(TradeList.OrderNumber) = pstrOrderNumber
        mstrValueParameters(TradeList.TRNumber) = pstrTrNumber
        mstrValueParameters(TradeList.TradeTime) = pstrTradeTime
        mstrValueParameters(TradeList.ToTradeTime) = pstrToTradeTime
    End Sub

#End Region

#Region "  Fetch Trades  "

    ''' <summary>
    ''' Routes a search. When the account is not served from the local database and no broadcast
    ''' record is given, values are optionally read from the panel and a server request is sent.
    ''' Otherwise AutoRefresh builds the rows locally. A non-empty trade number switches RefreshForm
    ''' to single-trade insertion. SyncLock Me keeps this from overlapping RefreshForm and
    ''' AutoRefresh.
    ''' </summary>
    Public Function FindTrades(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, _
        Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", _
        Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", _
        Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing) As Object

        SetPrefix(pblnSetPrefix)

        Dim lstrBackOfficeId As String = ctlSearchControl.SelectedAccount

        If Not FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrBackOfficeId) Then
            If pobjRecordHelper Is Nothing Then
                SyncLock Me
                    If pstrTrdNum.Length > 0 Then
                        mblnisAutoRefresh = True
                    Else
                        mblnisAutoRefresh = False
                    End If

                    ' When neither condition holds, the values left by the last SetTradeBookValues
                    ' call are sent unchanged.
                    If pblnGetValuesFromControl OrElse pstrTrdOrdNum.Length > 0 Then
                        SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    End If

                    GetDataByCallingServlet()
                End SyncLock
            Else
                AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
            End If
        Else
            AutoRefresh(pblnGetValuesFromControl, pblnSetPrefix, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
        End If

        If Me.ctlInheritedList.Items.Count > 0 Then
            Me.ctlInheritedList.Focus()
        End If

    End Function

    ''' <summary>
    ''' Builds a list message either from the local database, through ScreenSQL with a where clause,
    ''' or from one broadcast record mapped onto the current columns. A broadcast that passes
    ''' checkForFilter is added as one row, or updates an existing row when it is a
    ''' trade-modification confirmation. With no record, the whole list is replaced.
    ''' </summary>
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, _
        Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", _
        Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", _
        Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        Dim lstrMessage, lstrWhereClause As String

        SyncLock Me
            Try
                PopulateTradeNameLocationMapColl()

                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl("", "", "", "", "")
                End If

                If gblnLDBAll OrElse gblnLDBSelf Then
                    If mobjTradeScreen Is Nothing Then
                        ' Created once and reused. Its connection comes from GetTradesDbConnection
                        ' and its field positions from the same name map used for broadcasts.
                        mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_TRADES), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                        mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                    End If

                    lstrWhereClause = GetWhereClauseForLDB(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    mobjTradeScreen.ProcessHeaderData(lstrWhereClause, pobjRecordHelper)
                    lstrMessage = mobjTradeScreen.FullData
                Else
                    lstrMessage = CStr(GetListViewRecordFromBroadcastMessage(pobjRecordHelper))
                End If

                If Not pobjRecordHelper Is Nothing Then
                    If checkForFilter(pobjRecordHelper) Then
                        ' Field 1 of the record's first row carries the message type. A
                        ' modification confirmation goes to addTrdEntry with the record so the
                        ' matching row is updated in place rather than added.
                        If CDbl(pobjRecordHelper.getField(0, 1)) <> Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                            If pstrTrdOrdNum.Length > 0 Then
                                addTrdEntry(lstrMessage, Nothing)
                            Else
                                ClearStatusBar()
                                ctlInheritedList.SetMessage(lstrMessage)
                                GetLablelNSetFocus(Nothing)
                            End If
                        Else
                            addTrdEntry(lstrMessage, pobjRecordHelper)
                        End If
                    End If
                Else
                    ClearStatusBar()
                    ctlInheritedList.SetMessage(lstrMessage)
                    GetLablelNSetFocus(Nothing)
                End If

            Catch ex As Exception
                Debug.WriteLine("Error in frmListTrades.FindTrades : " & ex.Message)
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End SyncLock

    End Sub

    ''' <summary>
    ''' Turns one broadcast record into a one-row list message: "0||1|", the column count, "~", the
    ''' header string, "~", then one value per column joined by "|". A header mapped to -1 yields an
    ''' empty cell. A header missing from the map gives Nothing, which CInt turns into 0, so that
    ''' column takes field 0.
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Object

        Dim lintColumnCount, lintLocation As Integer
        Dim lstrColumnHeaders() As String
        Dim lstrHeader As String
        Dim lobjMessage As New StringBuilder

        lstrHeader = ctlInheritedList.GetHeaderString()
        lstrColumnHeaders = ctlInheritedList.GetColumnHeaders()
        lintColumnCount = lstrColumnHeaders.Length

        lobjMessage.Append("0||1|")
        lobjMessage.Append(lintColumnCount)
        lobjMessage.Append("~")
        lobjMessage.Append(lstrHeader)
        lobjMessage.Append("~")

        Dim lintLoop As Integer
        For lintLoop = 0 To lstrColumnHeaders.Length - 1
            lintLocation = CInt(mobjTradeNameLocationMap(lstrColumnHeaders(lintLoop).Trim.ToUpper))
            If lintLocation = -1 Then
                lobjMessage.Append("")
            Else
                lobjMessage.Append(pobjRecordHelper.getField(0, lintLocation))
            End If
            lobjMessage.Append("|")
        Next

        ' Drops the trailing "|" added after the last column. With no columns there is nothing to
        ' remove.
        If lintColumnCount > 0 Then
            lobjMessage.Remove(lobjMessage.Length - 1, 1)
        End If

        Return lobjMessage.ToString

    End Function

    ''' <summary>
    ''' Ignores blank replies. On data it clears the fetching flag and unhooks itself from
    ''' ReturnLDBData so the same instance does not deliver twice, then passes the message to
    ''' RefreshForm.
    ''' </summary>
    Private Sub GetDataFromLDB(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadReference As System.Threading.Thread)

        If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnLDBData, AddressOf GetDataFromLDB
            RefreshForm(pstrListMessage)
        End If

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Returns True when a broadcast trade matches the panel snapshot. Field 3 must equal the
    ''' exchange unless the exchange is blank or "ALL". Field 36 must contain the symbol text,
    ''' matched case-sensitively. Field 38 must equal the expiry. Any exception leaves the default
    ''' False, so the trade is dropped.
    ''' </summary>
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean

        Dim lblnResult As Boolean = True

        Try
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Length > 0 AndAlso UCase(mstrFilterParam(0)) <> "ALL" _
                AndAlso pobjRecordHelper.getField(0, 3).Trim.ToUpper <> mstrFilterParam(0).Trim.ToUpper Then
                lblnResult = False
            End If

            ' When field 32 is OWN, BROKER or PRO, the account is compared with field 17, which
            ' the name map labels USER/ADMIN. Otherwise it is compared with field 32 itself.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" _
                OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 _
                    AndAlso pobjRecordHelper.getField(0, 17).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    lblnResult = False
                End If
            Else
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 _
                    AndAlso pobjRecordHelper.getField(0, 32).Trim.ToUpper <> mstrFilterParam(1).Trim.ToUpper Then
                    lblnResult = False
                End If
            End If

            ' A partial match is enough. Filter "INF" keeps a record whose symbol is "INFY",
            ' because IndexOf returns 0 rather than -1.
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Length > 0 _
                AndAlso pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) = -1 Then
                lblnResult = False
            End If

            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Length > 0 _
                AndAlso pobjRecordHelper.getField(0, 38).Trim.ToUpper <> mstrFilterParam(3).Trim.ToUpper Then
                lblnResult = False
            End If

            checkForFilter = lblnResult
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Built once. Keys are upper-case because lookups upper-case the header, which is why "ORD.
    ''' NO" and "USER/ADMIN" are written in capitals directly. "TRID" and "Internal Ref. No." both
    ''' read field 2. Hashtable.Add throws on a repeated key, so every key must stay distinct.
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()

        If mobjTradeNameLocationMap Is Nothing Then
            mobjTradeNameLocationMap = New Hashtable
            mobjTradeNameLocationMap.Add("TRID".ToUpper, 2)
            mobjTradeNameLocationMap.Add("N Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Use Token".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Token".ToUpper, 5)
            mobjTradeNameLocationMap.Add("Inst Type".ToUpper, 35)
            mobjTradeNameLocationMap.Add("Symbol".ToUpper, 36)
            mobjTradeNameLocationMap.Add("Series".ToUpper, 37)
            mobjTradeNameLocationMap.Add("Strike Price".ToUpper, 39)
            mobjTradeNameLocationMap.Add("Option Type".ToUpper, 40)
            mobjTradeNameLocationMap.Add("Exch".ToUpper, 3)
            mobjTradeNameLocationMap.Add("Segment".ToUpper, 4)
            mobjTradeNameLocationMap.Add("LogTime".ToUpper, 45)
            mobjTradeNameLocationMap.Add("Trd No.".ToUpper, 8)
            mobjTradeNameLocationMap.Add("ClientId".ToUpper, 32)
            mobjTradeNameLocationMap.Add("Buy/Sell".ToUpper, 41)
            mobjTradeNameLocationMap.Add("Qty".ToUpper, 9)
            mobjTradeNameLocationMap.Add("Price".ToUpper, 10)
            mobjTradeNameLocationMap.Add("ORD. NO", 11)
            mobjTradeNameLocationMap.Add("Broker".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Trader".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Branch Id".ToUpper, -1)
            mobjTradeNameLocationMap.Add("Time".ToUpper, 46)
            mobjTradeNameLocationMap.Add("Intra/Delv".ToUpper, 42)
            mobjTradeNameLocationMap.Add("Value".ToUpper, 43)
            mobjTradeNameLocationMap.Add("USER/ADMIN", 17)
            mobjTradeNameLocationMap.Add("Internal Ref. No.".ToUpper, 2)
            mobjTradeNameLocationMap.Add("Remarks".ToUpper, 24)
            mobjTradeNameLocationMap.Add("Expiry Dt".ToUpper, 38)
            mobjTradeNameLocationMap.Add("Avg Trade Price".ToUpper, -1)
            mobjTradeNameLocationMap.Add("MarketLot".ToUpper, 44)
        End If

    End Sub

    ''' <summary>
    ''' With no record, pstrMessage is parsed as a list message, which must have at least 5 records
    ''' and a first field other than 1. An empty list is filled from it, and in local database mode
    ''' a blank totals row is appended. Otherwise record 5 is inserted at the top. With a record,
    ''' the row whose trade number matches gets its client id and first column updated.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String, Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        Dim lshtRow As Short
        Dim lobjItem As ListViewItem
        Dim lblnFound As Boolean
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lstrFirstField As String
        Dim lshtLoop As Short
        Dim lobjSelectedIndexes As ArrayList
        Dim lintLoop, lintIndex As Integer
        Dim lintClientIdColumn, lintTradeNoColumn As Integer
        Dim lstrClientId, lstrFirstColumn, lstrTradeNumber, lstrListTradeNumber As String
        Dim lshtItem As Short

        Try
            ' Locks the list so insertions from broadcast paths and repaints of the totals row do
            ' not interleave.
            SyncLock ctlInheritedList
                lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)

                If pobjRecordHelper Is Nothing Then
                    If CDbl(lobjRecordHelper.getField(0, 0)) <> 1 Then
                        If lobjRecordHelper.numberOfRecords() >= 5 Then
                            If ctlInheritedList.Items.Count = 0 Then
                                If lobjRecordHelper.numberOfRecords() = 6 Then
                                    If ctlInheritedList.Columns.Count = 0 OrElse Not (gblnLDBSelf OrElse gblnLDBAll) Then
                                        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjRecordHelper)
                                    End If
                                    ' In local database mode a blank row built by
                                    ' ConstructBlankRecord becomes the totals row. Its Qty and
                                    ' Value start as copies of the single trade in record 5, so
                                    ' later CalculateTotals calls can add to them. Header fields 2
                                    ' and 4 are set to 2 and 1 to match the added row.
                                    If gblnLDBSelf OrElse gblnLDBAll Then
                                        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                        lobjRecordHelper.setField(0, 2, CStr(2))
                                        lobjRecordHelper.setField(0, 4, CStr(1))
                                        lobjRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Qty"), lobjRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Qty")))
                                        lobjRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Value"), lobjRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Value")))
                                        ctlInheritedList.SetMessage(lobjRecordHelper)
                                    End If
                                Else
                                    ctlInheritedList.SetMessage(lobjRecordHelper)
                                End If
                                ctlInheritedList.ApplyColorToListView(0)
                                GetLablelNSetFocus(Nothing)

                            ElseIf ctlInheritedList.Items.Count = 1 AndAlso ctlInheritedList.Items(0).Text.Length = 0 Then
                                If lobjRecordHelper.numberOfRecords() = 6 Then
                                    If ctlInheritedList.Columns.Count = 0 Then
                                        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjRecordHelper)
                                    End If
                                    lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjRecordHelper))
                                    lobjRecordHelper.setField(0, 2, CStr(2))
                                    lobjRecordHelper.setField(0, 4, CStr(1))
                                    lobjRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Qty"), lobjRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Qty")))
                                    lobjRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Value"), lobjRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Value")))
                                    ctlInheritedList.SetMessage(lobjRecordHelper)
                                Else
                                    ctlInheritedList.SetMessage(lobjRecordHelper)
                                End If
                                ctlInheritedList.ApplyColorToListView(0)
                                GetLablelNSetFocus(Nothing)

                            Else
                                lstrFirstField = lobjRecordHelper.getField(5, 0)
                                If lstrFirstField.Length > 0 Then
                                    Try
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()
                                        lshtRow = 0

                                        ' The insert is retried once after a failure.
                                        Try
                                            lobjItem = ctlInheritedList.Items.Insert(lshtRow, lstrFirstField)
                                        Catch objInsertException As Exception
                                            Debug.WriteLine("Error in AddTrdEntry" & objInsertException.Message)
                                            Try
                                                lobjItem = ctlInheritedList.Items.Insert(lshtRow, lstrFirstField)
                                            Catch objRetryException As Exception
                                                Debug.WriteLine("Screwed Up in Trade Book . Tata Bye Bye")
                                            End Try
                                        End Try

                                        ' The list is asked not to repaint the new row while its
                                        ' sub-items are added one by one, and the flags are reset
                                        ' once they are in.
                                        ctlInheritedList.stopFlicker = True
                                        ctlInheritedList.ItemToFreeze = lobjItem

                                        For lshtLoop = 1 To lobjRecordHelper.getRecord(5).Length - 1
                                            ctlInheritedList.Items(lshtRow).SubItems.Add(lobjRecordHelper.getField(5, lshtLoop))
                                        Next

                                        ctlInheritedList.ApplyColorToListView(lshtRow)
                                        ctlInheritedList.ItemToFreeze = Nothing
                                        ctlInheritedList.stopFlicker = False

                                        ' Updates the totals row and status bar by adding just
                                        ' this row, instead of re-summing the whole list.
                                        CalculateTotals(lshtRow)

                                        ' Indexes are collected first because clearing Selected
                                        ' changes the live SelectedItems collection being read.
                                        ' The new top row then becomes the only selected and
                                        ' focused row.
                                        If ctlInheritedList.SelectedItems.Count > 0 Then
                                            lobjSelectedIndexes = New ArrayList
                                            For lintLoop = 0 To ctlInheritedList.SelectedItems.Count - 1
                                                lobjSelectedIndexes.Add(ctlInheritedList.SelectedItems(lintLoop).Index)
                                            Next
                                            For lintIndex = 0 To lobjSelectedIndexes.Count - 1
                                                ctlInheritedList.Items(CInt(lobjSelectedIndexes(lintIndex))).Selected = False
                                                ctlInheritedList.Items(CInt(lobjSelectedIndexes(lintIndex))).Focused = False
                                            Next
                                            ctlInheritedList.Items(lshtRow).Focused = True
                                            ctlInheritedList.Items(lshtRow).Selected = True
                                        End If

                                    Catch objAddException As Exception

                                    Finally
                                        ctlInheritedList.EndUpdate()
                                        ctlInheritedList.ResumeLayout(True)
                                        lobjItem = Nothing
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Else
                    lstrTradeNumber = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("Trd No.".ToUpper)))
                    lstrClientId = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("ClientId".ToUpper)))
                    lstrFirstColumn = pobjRecordHelper.getField(0, 2)

                    lintClientIdColumn = ctlInheritedList.GetColumnIndex("ClientId")
                    lintTradeNoColumn = ctlInheritedList.GetColumnIndex("Trd No.")

                    ' Scans the Trd No. column for the trade. When no row matches, nothing
                    ' changes.
                    For lshtItem = 0 To ctlInheritedList.Items.Count - 1
                        lstrListTradeNumber = ctlInheritedList.Items(lshtItem).SubItems(lintTradeNoColumn).Text.Trim
                        If lstrListTradeNumber = lstrTradeNumber Then
                            lshtRow = lshtItem
                            lblnFound = True
                            Exit For
                        End If
                    Next

                    If lblnFound Then
                        ctlInheritedList.stopFlicker = True
                        ctlInheritedList.ItemToFreeze = ctlInheritedList.Items(lshtRow)
                        ctlInheritedList.SuspendLayout()
                        ctlInheritedList.BeginUpdate()
                        Try
                            ctlInheritedList.Items(lshtRow).SubItems(lintClientIdColumn).Text = lstrClientId
                            ctlInheritedList.Items(lshtRow).SubItems(0).Text = lstrFirstColumn
                        Catch objUpdateException As Exception

                        End Try
                        ctlInheritedList.EndUpdate()
                        ctlInheritedList.ResumeLayout(True)
                        ctlInheritedList.ItemToFreeze = Nothing
                        ctlInheritedList.stopFlicker = False
                    End If
                End If
            End SyncLock
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Produces one empty field per column, each followed by "|". A column count of 3 in field
    ''' (0,3) gives "|||".
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String

        Dim lintColumnCount As Integer
        Dim lobjRecord As New StringBuilder

        lintColumnCount = CInt(pobjRecordHelper.getField(0, 3))

        Dim lintLoop As Integer
        For lintLoop = 0 To lintColumnCount - 1
            lobjRecord.Append("")
            lobjRecord.Append("|")
        Next

        Return lobjRecord.ToString

    End Function

    ''' <summary>
    ''' Adds one row's quantity and value into the totals row, which is the last item, and into the
    ''' buy or sell status panels. Average price is then recalculated from the updated totals. A row
    ''' whose Buy/Sell text is not "BUY" is counted as a sell, because lblnIsBuy starts False.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Short)

        Dim lblnIsBuy As Boolean
        Dim ldblTotalValue, ldblAvgPrice, ldblValue As Double
        Dim lintBuySellColumn, lintTotalRow, lintTotalQty, lintMarketLotColumn, lintQty As Integer
        Dim lshtQtyColumn, lshtValueColumn As Short
        Dim lstrMarketLot, lstrBuyAvgPrc, lstrTotalBuy, lstrTotalBuyValue, lstrTotalQty, _
            lstrSellAvgPrc, lstrTotalSell, lstrTotalSellValue, lstrTotalValue As String

        Try
            lshtValueColumn = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName))
            lshtQtyColumn = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName))
            lintBuySellColumn = ctlInheritedList.GetColumnIndex("Buy/Sell")
            lintMarketLotColumn = ctlInheritedList.GetColumnIndex("MarketLot")
            Dim lintInstTypeColumn As Integer = ctlInheritedList.GetColumnIndex("Inst Type")
            Dim ldblPriceDivisor As Double = 10000
            ' IndexOf must be above 0, so "CUR" has to appear after the first character. "FUTCUR"
            ' switches the divisor to 1000000, but "CURFUT" keeps 10000.
            If lintInstTypeColumn > -1 AndAlso ctlInheritedList.Items(pintRowNum).SubItems(lintInstTypeColumn).Text.ToUpper.IndexOf("CUR") > 0 Then ldblPriceDivisor = 1000000

            ldblValue = 0
            lintQty = 0
            lstrTotalQty = ""
            lstrTotalBuy = ""
            lstrTotalBuyValue = ""
            lstrBuyAvgPrc = ""
            lstrTotalSell = ""
            lstrTotalSellValue = ""
            lstrSellAvgPrc = ""
            lstrTotalValue = ""

            lintTotalRow = ctlInheritedList.Items.Count - 1

            lintQty = Integer.Parse(ctlInheritedList.Items(pintRowNum).SubItems(lshtQtyColumn).Text)
            ldblValue = CDbl(ctlInheritedList.Items(pintRowNum).SubItems(lshtValueColumn).Text)
            If lintMarketLotColumn > -1 Then lstrMarketLot = ctlInheritedList.Items(pintRowNum).SubItems(lintMarketLotColumn).Text

            ' An empty total quantity cell lets pending events run first before the totals row is
            ' read.
            If ctlInheritedList.Items(lintTotalRow).SubItems(lshtQtyColumn).Text.Length = 0 Then
                ForceDoEvent()
            End If

            lstrTotalQty = ctlInheritedList.Items(lintTotalRow).SubItems(lshtQtyColumn).Text
            lstrTotalValue = ctlInheritedList.Items(lintTotalRow).SubItems(lshtValueColumn).Text

            If lstrTotalQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalQty) Then
                ' Non-numeric totals are left as they are. A total of 500 with a new row of 200
                ' becomes 700.
                ctlInheritedList.Items(lintTotalRow).SubItems(lshtQtyColumn).Text = CStr(CInt(lstrTotalQty) + lintQty)
            End If

            If lstrTotalValue.Trim.Length > 0 AndAlso IsNumeric(lstrTotalValue) Then
                ctlInheritedList.Items(lintTotalRow).SubItems(lshtValueColumn).Text = CStr(CDbl(lstrTotalValue) + ldblValue)
            End If

            If ctlInheritedList.Items(pintRowNum).SubItems(lintBuySellColumn).Text.Trim.ToUpper = "BUY" Then
                lblnIsBuy = True
            ElseIf ctlInheritedList.Items(pintRowNum).SubItems(lintBuySellColumn).Text.Trim.ToUpper = "SELL" Then
                lblnIsBuy = False
            End If

            ' Items.Count - 1 excludes the totals row. With 11 items the panel shows 10 trades.
            sbpTotal.Text = "Tot. No. of Trades " & CStr(lintTotalRow)

            If lblnIsBuy Then
                If sbpTotalBuy.Text.Trim.Length > 0 Then
                    ' The running figure is read back from the panel text after "=". "Tot.BuyQty =
                    ' 300" gives " 300", which CInt reads as 300.
                    lstrTotalBuy = sbpTotalBuy.Text.Substring(sbpTotalBuy.Text.IndexOf("=") + 1, sbpTotalBuy.Text.Length - 1 - sbpTotalBuy.Text.IndexOf("="))
                End If
                If sbpTotalBuyValue.Text.Trim.Length > 0 Then
                    lstrTotalBuyValue = sbpTotalBuyValue.Text.Substring(sbpTotalBuyValue.Text.IndexOf("=") + 1, sbpTotalBuyValue.Text.Length - 1 - sbpTotalBuyValue.Text.IndexOf("="))
                End If
                If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                    lstrBuyAvgPrc = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                End If

                If Not lstrTotalBuy Is Nothing AndAlso lstrTotalBuy.Trim.Length > 0 Then
                    sbpTotalBuy.Text = "Tot.BuyQty = "
                    lintTotalQty = CInt(lstrTotalBuy) + lintQty
                    sbpTotalBuy.Text &= CStr(lintTotalQty)
                End If

                If Not lstrTotalBuyValue Is Nothing AndAlso lstrTotalBuyValue.Trim.Length > 0 Then
                    sbpTotalBuyValue.Text = "Tot.BuyValue = "
                    ldblTotalValue = CDbl(lstrTotalBuyValue) + ldblValue
                    sbpTotalBuyValue.Text &= CStr(CDbl(lstrTotalBuyValue) + ldblValue)
                End If

                If Not lstrBuyAvgPrc Is Nothing AndAlso lstrBuyAvgPrc.Trim.Length > 0 Then
                    If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                        ' This is the average price with market lot scaling, divided by 1000000
                        ' for currency and 10000 otherwise. For example, a currency total value of
                        ' 3,000,000 over 200 units with a lot of 100 gives 3000000 / 200 * 100 /
                        ' 1000000 = 1.5000.
                        ldblAvgPrice = CDbl(FormatNumber(ldblTotalValue / lintTotalQty * CInt(lstrMarketLot) / ldblPriceDivisor, 4))
                    Else
                        ' Without a usable market lot, the average is the value divided by the
                        ' quantity and by 1000000, rounded to 2 places.
                        ldblAvgPrice = CDbl(FormatNumber(ldblTotalValue / lintTotalQty / 1000000, 2))
                    End If
                    sbpBuyAvgPrc.Text = "BuyAvgPrc = "
                    sbpBuyAvgPrc.Text &= CStr(ldblAvgPrice)
                End If
            Else
                If sbpTotalSell.Text.Trim.Length > 0 Then
                    lstrTotalSell = sbpTotalSell.Text.Substring(sbpTotalSell.Text.IndexOf("=") + 1, sbpTotalSell.Text.Length - 1 - sbpTotalSell.Text.IndexOf("="))
                End If
                If sbpTotalSellValue.Text.Trim.Length > 0 Then
                    lstrTotalSellValue = sbpTotalSellValue.Text.Substring(sbpTotalSellValue.Text.IndexOf("=") + 1, sbpTotalSellValue.Text.Length - 1 - sbpTotalSellValue.Text.IndexOf("="))
                End If
                If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                    lstrSellAvgPrc = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                End If

                If Not lstrTotalSell Is Nothing AndAlso lstrTotalSell.Trim.Length > 0 Then
                    sbpTotalSell.Text = "Tot.SellQty = "
                    lintTotalQty = CInt(lstrTotalSell) + lintQty
                    sbpTotalSell.Text &= CStr(lintTotalQty)
                End If

                If Not lstrTotalSellValue Is Nothing AndAlso lstrTotalSellValue.Trim.Length > 0 Then
                    sbpTotalSellValue.Text = "Tot.SellValue = "
                    ldblTotalValue = CDbl(lstrTotalSellValue) + ldblValue
                    sbpTotalSellValue.Text &= CStr(ldblTotalValue)
                End If

                If Not lstrSellAvgPrc Is Nothing AndAlso lstrSellAvgPrc.Trim.Length > 0 Then
                    If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 AndAlso IsNumeric(lstrMarketLot) Then
                        ' Same market-lot average as in the buy branch, using the sell totals.
                        ldblAvgPrice = CDbl(FormatNumber(ldblTotalValue / lintTotalQty * CInt(lstrMarketLot) / ldblPriceDivisor, 4))
                    Else
                        ldblAvgPrice = CDbl(FormatNumber(ldblTotalValue / lintTotalQty / 1000000, 2))
                    End If
                    sbpSellAvgPrc.Text = "SellAvgPrc = "
                    sbpSellAvgPrc.Text &= CStr(ldblAvgPrice)
                End If
            End If

            SetTotalsToStatusBar()

        Catch ex As Exception
            Debug.WriteLine("Error in CalculateTotals " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the local database filter from mstrValueParameters, joining each present condition
    ''' with AND and quoting values through ToSqlLiteral. Exchange and Market skip "", "0" and "-1",
    ''' and Segment and Buy/Sell skip "" and "0". Symbol is a prefix LIKE. Exchange "1" with symbol
    ''' "AB'C" gives "&lt;source&gt; = '1' AND &lt;symbol&gt; LIKE 'AB''C%'". Any exception returns
    ''' "", which means no filter.
    ''' </summary>
    Private Function GetWhereClauseForLDB(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", _
        Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", _
        Optional ByVal pstrTrdOrdNumber As String = "") As String

        Dim lobjWhereClause As New StringBuilder
        Dim lstrDateTime As String

        Try
            If Not mstrValueParameters(TradeList.Exchange) Is Nothing AndAlso mstrValueParameters(TradeList.Exchange) <> "" _
                AndAlso mstrValueParameters(TradeList.Exchange) <> "0" AndAlso mstrValueParameters(TradeList.Exchange) <> "-1" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_Source)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.Exchange)))
            End If

            If Not mstrValueParameters(TradeList.Segment) Is Nothing AndAlso mstrValueParameters(TradeList.Segment) <> "" _
                And mstrValueParameters(TradeList.Segment) <> "0" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_Segment)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.Segment)))
            End If

            If Not mstrValueParameters(TradeList.Symbol) Is Nothing AndAlso mstrValueParameters(TradeList.Symbol) <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_Symbol)
                lobjWhereClause.Append(" LIKE ")
                lobjWhereClause.Append("'")
                lobjWhereClause.Append(mstrValueParameters(TradeList.Symbol).Replace("'", "''"))
                lobjWhereClause.Append("%")
                lobjWhereClause.Append("'")
            End If

            If Not mstrValueParameters(TradeList.Market) Is Nothing AndAlso mstrValueParameters(TradeList.Market) <> "" _
                AndAlso mstrValueParameters(TradeList.Market) <> "0" AndAlso mstrValueParameters(TradeList.Market) <> "-1" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_Market)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.Market)))
            End If

            If Not mstrValueParameters(TradeList.Series) Is Nothing AndAlso mstrValueParameters(TradeList.Series) <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_Series)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append("'")
                lobjWhereClause.Append(mstrValueParameters(TradeList.Series).ToUpper.Replace("'", "''"))
                lobjWhereClause.Append("'")
            End If

            If Not mstrValueParameters(TradeList.InstrumentType) Is Nothing AndAlso mstrValueParameters(TradeList.InstrumentType) <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_InstrumentType)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append("'")
                lobjWhereClause.Append(mstrValueParameters(TradeList.InstrumentType).ToUpper.Replace("'", "''"))
                lobjWhereClause.Append("'")
            End If

            If Not mstrValueParameters(TradeList.OptionType) Is Nothing AndAlso mstrValueParameters(TradeList.OptionType) <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_OptionType)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append("'")
                lobjWhereClause.Append(mstrValueParameters(TradeList.OptionType).ToUpper.Replace("'", "''"))
                lobjWhereClause.Append("'")
            End If

            ' The Account slot is matched against TRUSID and is upper-cased first. In local
            ' database mode SetTradeBookValues stores a user id in this slot.
            If Not mstrValueParameters(TradeList.Account) Is Nothing AndAlso mstrValueParameters(TradeList.Account) <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(" TRUSID")
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.Account).ToUpper))
            End If

            If Not mstrValueParameters(TradeList.ExpiryDate) Is Nothing AndAlso mstrValueParameters(TradeList.ExpiryDate).Trim <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_ExpiryDate)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.ExpiryDate).Trim))
            End If

            If Not mstrValueParameters(TradeList.OrderNumber) Is Nothing AndAlso mstrValueParameters(TradeList.OrderNumber).Trim <> "" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_OrderNumber)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.OrderNumber).Trim))
            End If

            If Not mstrValueParameters(TradeList.BuySellIndicator) Is Nothing AndAlso mstrValueParameters(TradeList.BuySellIndicator) <> "" _
                And mstrValueParameters(TradeList.BuySellIndicator) <> "0" Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_BuySellindicator)
                lobjWhereClause.Append(" = ")
                lobjWhereClause.Append(ToSqlLiteral(mstrValueParameters(TradeList.BuySellIndicator)))
            End If

            If mstrFormattedtFortime.Length = 0 Then
                mstrFormattedtFortime = getformattedDate()
            End If

            ' Time filters apply only when a date prefix exists. Each checked picker adds a bound
            ' made of that date plus the picker's long time string.
            If mstrFormattedtFortime.Length > 0 Then
                If dtpTradeTime.Checked Then
                    lstrDateTime = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                    If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                    ' The stored trade time is a count of seconds that DATEADD turns into a date.
                    ' For sources 1 and 7 it adds 19800 seconds and counts from 'Jan 1 1970', and
                    ' others count from 'Jan 1 1980'. The result is compared with the quoted
                    ' date-time text.
                    lobjWhereClause.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(lstrDateTime).Append("'")
                End If

                If dtpToTradeTime.Checked Then
                    lstrDateTime = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                    If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                    lobjWhereClause.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(lstrDateTime).Append("'")
                End If
            End If

            ' In single-trade mode five more equality conditions pin one trade: number, order
            ' number, user id, source and token.
            If pstrTrdNum.Length > 0 Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                lobjWhereClause.Append(Constants.TradeBean.f_Number).Append(" = ").Append(ToSqlLiteral(pstrTrdNum))
                lobjWhereClause.Append(" AND " & Constants.TradeBean.f_OrderNumber).Append(" = ").Append(ToSqlLiteral(pstrTrdOrdNumber))
                lobjWhereClause.Append(" AND " & Constants.TradeBean.f_UsId).Append(" = ").Append(ToSqlLiteral(pstrUsId.Trim))
                lobjWhereClause.Append(" AND " & Constants.TradeBean.f_Source).Append(" = ").Append(ToSqlLiteral(pstrExch.Trim))
                lobjWhereClause.Append(" AND " & Constants.TradeBean.f_Token).Append(" = ").Append(ToSqlLiteral(pstrToken.Trim))
            End If

            GetWhereClauseForLDB = lobjWhereClause.ToString
        Catch ex As Exception
            GetWhereClauseForLDB = ""
        End Try

    End Function

    ''' <summary>
    ''' Wraps a value in single quotes and doubles any quote inside it, so O'Neil becomes 'O''Neil'.
    ''' Nothing becomes ''.
    ''' </summary>
    Private Shared Function ToSqlLiteral(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Answers ScreenSQL's request for a connection. The shared transaction connection is reopened
    ''' through LDB.Trade.OpenTable when it is missing or not open, and then handed back through the
    ''' ByRef argument.
    ''' </summary>
    Private Sub GetTradesDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)

        If gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open Then
            If Not gobjTransactionConn Is Nothing Then
                gobjTransactionConn = Nothing
            End If
            LDB.Trade.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, False)
        End If

        pobjDatabaseConn = gobjTransactionConn

    End Sub

    ''' <summary>
    ''' Sends the list request with RefreshForm as the reply callback. The buttons are disabled here
    ''' and turned back on by RefreshForm or AddSingleTrade. Returns True when the request was
    ''' issued without an exception.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean

        Try
            EnabledDisableButton(False)

            Dim lobjResponseReturned As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)

            GetDataFromServer(Constants.OrderConstants.URL_LIST_TRADE, mstrNameParameters, mstrValueParameters, False, lobjResponseReturned, False, "")

            GetDataByCallingServlet = True
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("frmListTrades GetDataByCallingServlet Exception" & ex.Message)
            GetDataByCallingServlet = False
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Function

    Private Sub RefreshForm(ByVal pstrResult As String)

        ' Any response that arrives before the form sets mblnLoadComplete at the end of Load is
        ' dropped. When mblnisAutoRefresh is set, only the one trade in the reply is inserted, on
        ' the form's thread, and the list is not rebuilt.
        If mblnLoadComplete Then
            If mblnisAutoRefresh Then
                Me.BeginInvoke(New AddSingleTradeDelegate(AddressOf AddSingleTrade), New Object() {pstrResult})
            Else
                Dim lobjAsyncResult As IAsyncResult
                Dim lobjRecordHelper As RecordSplitter.RecordHelper
                Dim lobjMessageDelegate As SetDelegatedMessage
                Dim lobjDelegate As System.Delegate

                SyncLock Me
                    Try
                        Me.Cursor = Cursors.WaitCursor

                        lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)

                        ClearStatusBar()

                        ' A first field above zero marks an error. The message is shown and the
                        ' list is cleared. Otherwise the parsed reply is queued to the list's
                        ' SetMessage.
                        If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

                            ' Delegates are bound by method name, so ClearList, SetMessage and
                            ' GetLablelNSetFocus must each take exactly one RecordHelper. The two
                            ' form methods ignore that argument.
                            lobjDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                            If Not lobjDelegate Is Nothing Then
                                lobjMessageDelegate = CType(lobjDelegate, SetDelegatedMessage)
                                lobjAsyncResult = Me.BeginInvoke(lobjMessageDelegate, New Object() {lobjRecordHelper})
                            End If
                        Else
                            lobjDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                            If Not lobjDelegate Is Nothing Then
                                lobjMessageDelegate = CType(lobjDelegate, SetDelegatedMessage)
                                lobjAsyncResult = ctlInheritedList.BeginInvoke(lobjMessageDelegate, New Object() {lobjRecordHelper})
                            End If
                        End If

                        lobjDelegate = Nothing

                    Catch ex As Exception
                        System.Diagnostics.Trace.WriteLine("frmListTrades RefreshForm Exception : " & ex.Message)
                    Finally
                        Me.Cursor = Cursors.Default
                        lobjRecordHelper = Nothing
                        EnabledDisableButton(True)

                        ' Queued after the list update, so the trade count and totals are read
                        ' once the rows are in. lobjRecordHelper is Nothing by now and serves only
                        ' as the ignored argument.
                        lobjDelegate = System.Delegate.CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                        If Not lobjDelegate Is Nothing Then
                            lobjMessageDelegate = CType(lobjDelegate, SetDelegatedMessage)
                            lobjAsyncResult = Me.BeginInvoke(lobjMessageDelegate, New Object() {lobjRecordHelper})
                        End If
                    End Try
                End SyncLock
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on the form's thread through BeginInvoke. It inserts the one trade and re-enables the
    ''' buttons that GetDataByCallingServlet disabled.
    ''' </summary>
    Private Sub AddSingleTrade(ByVal pstrResult As String)
        addTrdEntry(pstrResult, Nothing)
        Me.Cursor = Cursors.Default
        EnabledDisableButton(True)
    End Sub

    ''' <summary>
    ''' Clears only the count, value and VWAP panels. The buy and sell panels are left for
    ''' SetTotalBuySellQty or CalculateTotals to overwrite.
    ''' </summary>
    Private Sub ClearStatusBar()
        sbpTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub

    ''' <summary>
    ''' Takes a dummy argument so RefreshForm can invoke it as a SetDelegatedMessage. The count
    ''' leaves out the totals row, so 11 items show 10 trades, and then both totals passes run and
    ''' the first row is selected.
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)

        If ctlInheritedList.Items.Count > 0 Then
            sbpTotal.Text = "Tot. No. of Trades " & CStr(ctlInheritedList.Items.Count - 1)
            SetTotalsToStatusBar()
            SetTotalBuySellQty()
            ctlInheritedList.Items(0).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Reads total value and quantity from the totals row through GetValue. VWAP is shown only when
    ''' both are non-zero and VWAPTotal is positive. Total value 50000 over a VWAPTotal of 100 shows
    ''' "VWAP = 500.0000".
    ''' </summary>
    Private Sub SetTotalsToStatusBar()

        Try
            Dim lstrTotalQty As String
            Dim lstrTotalValue As String = CStr(GetValue(KeyMaps.KeyMapConstants.TOTALVALUE))
            lstrTotalQty = CStr(GetValue(KeyMaps.KeyMapConstants.TOTALQTY))

            sbpValue.Text = "Total Traded Value = " & lstrTotalValue

            If lstrTotalQty <> "" AndAlso lstrTotalValue <> "" AndAlso CDbl(lstrTotalQty) <> 0 AndAlso CDbl(lstrTotalValue) <> 0 Then
                sbpVWAP.Text = ""
                Dim llngVWAPTotal As Long = VWAPTotal()
                If llngVWAPTotal > 0 Then
                    sbpVWAP.Text = "VWAP = " & FormatNumber(CDbl(lstrTotalValue) / llngVWAPTotal, 4, TriState.True)
                End If
            End If

            ForceDoEvent()

        Catch ex As Exception
            Debug.WriteLine("There was as problem while setting the text of status bars." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes buy and sell quantity, value and average price by summing every row whose
    ''' Buy/Sell text is BUY or SELL. Values are summed as Long. With a market lot, the average is
    ''' value / qty * lot / divisor. A non-currency buy value of 1000000 over quantity 100 with lot
    ''' 1 gives 1.00.
    ''' </summary>
    Private Sub SetTotalBuySellQty()

        Dim lintBuySellColumn As Integer = -1
        Dim lintInstTypeColumn, lintMarketLotColumn As Integer
        Dim lintQtyColumn As Integer = -1
        Dim lintValueColumn As Integer = -1
        lintMarketLotColumn = -1
        lintInstTypeColumn = -1
        Dim llngTotalBuyQty, llngTotalBuyValue, llngTotalSellQty, llngTotalSellValue As Long
        Dim lstrInstType, lstrMarketLot, lstrQty, lstrValue As String
        Dim lintLoop As Integer

        Try
            lintBuySellColumn = ctlInheritedList.GetColumnIndex("Buy/Sell")
            lintQtyColumn = ctlInheritedList.GetColumnIndex("Qty")
            lintValueColumn = ctlInheritedList.GetColumnIndex("Value")
            lintMarketLotColumn = ctlInheritedList.GetColumnIndex("MarketLot")
            lintInstTypeColumn = ctlInheritedList.GetColumnIndex("Inst Type")

            ' The market lot and instrument type are taken from the first row only and applied to
            ' every total. A hidden column leaves its value empty.
            lstrInstType = ""
            If lintMarketLotColumn > -1 Then lstrMarketLot = ctlInheritedList.Items(0).SubItems(lintMarketLotColumn).Text
            If lintInstTypeColumn > -1 Then lstrInstType = ctlInheritedList.Items(0).SubItems(lintInstTypeColumn).Text

            ' Both the Buy/Sell and Qty columns must be shown, or the panels keep their previous
            ' text.
            If lintBuySellColumn > -1 AndAlso lintQtyColumn > -1 Then

                For lintLoop = 0 To ctlInheritedList.Items.Count - 1
                    lstrQty = ctlInheritedList.Items(lintLoop).SubItems(lintQtyColumn).Text
                    If lintValueColumn > -1 Then
                        lstrValue = ctlInheritedList.Items(lintLoop).SubItems(lintValueColumn).Text
                    End If

                    If ctlInheritedList.Items(lintLoop).SubItems(lintBuySellColumn).Text.Trim.ToUpper = "BUY" Then
                        If Not lstrQty Is Nothing AndAlso lstrQty.Trim.Length > 0 AndAlso IsNumeric(lstrQty) Then
                            llngTotalBuyQty += CLng(lstrQty)
                        End If
                        If Not lstrValue Is Nothing AndAlso lstrValue.Trim.Length > 0 AndAlso IsNumeric(lstrValue) Then
                            llngTotalBuyValue += CLng(lstrValue)
                        End If
                    ElseIf ctlInheritedList.Items(lintLoop).SubItems(lintBuySellColumn).Text.Trim.ToUpper = "SELL" Then
                        If Not lstrQty Is Nothing AndAlso lstrQty.Trim.Length > 0 AndAlso IsNumeric(lstrQty) Then
                            llngTotalSellQty += CLng(lstrQty)
                        End If
                        If Not lstrValue Is Nothing AndAlso lstrValue.Trim.Length > 0 AndAlso IsNumeric(lstrValue) Then
                            llngTotalSellValue += CLng(lstrValue)
                        End If
                    End If
                Next

                sbpTotalBuy.Text = "Tot.BuyQty = "
                sbpTotalSell.Text = "Tot.SellQty = "
                sbpTotalBuy.Text &= CStr(llngTotalBuyQty)
                sbpTotalSell.Text &= CStr(llngTotalSellQty)

                sbpTotalBuyValue.Text = "Tot.BuyValue = "
                sbpTotalSellValue.Text = "Tot.SellValue = "
                sbpTotalBuyValue.Text &= CStr(llngTotalBuyValue)
                sbpTotalSellValue.Text &= CStr(llngTotalSellValue)

                sbpBuyAvgPrc.Text = "BuyAvgPrc = "
                sbpSellAvgPrc.Text = "SellAvgPrc = "

                If Not lstrMarketLot Is Nothing AndAlso lstrMarketLot.Trim.Length > 0 Then
                    If llngTotalBuyQty > 0 Then
                        If lstrInstType.Trim.Length > 0 AndAlso lstrInstType.ToUpper.IndexOf("CUR") > 0 Then
                            sbpBuyAvgPrc.Text &= FormatNumber(CDbl(llngTotalBuyValue) / CDbl(llngTotalBuyQty) * CInt(lstrMarketLot) / 1000000, 4)
                        Else
                            sbpBuyAvgPrc.Text &= FormatNumber(CDbl(llngTotalBuyValue) / CDbl(llngTotalBuyQty) * CInt(lstrMarketLot) / 10000, 2)
                        End If
                    Else
                        sbpBuyAvgPrc.Text &= CStr(0)
                    End If

                    If llngTotalSellQty > 0 Then
                        If lstrInstType.Trim.Length > 0 AndAlso lstrInstType.ToUpper.IndexOf("CUR") > 0 Then
                            sbpSellAvgPrc.Text &= FormatNumber(CDbl(llngTotalSellValue) / CDbl(llngTotalSellQty) * CInt(lstrMarketLot) / 1000000, 4)
                        Else
                            sbpSellAvgPrc.Text &= FormatNumber(CDbl(llngTotalSellValue) / CDbl(llngTotalSellQty) * CInt(lstrMarketLot) / 10000, 2)
                        End If
                    Else
                        sbpSellAvgPrc.Text &= CStr(0)
                    End If
                Else
                    ' Without a market lot, the average is the plain value over quantity to 2
                    ' places. A side with no quantity shows 0.
                    If llngTotalBuyQty > 0 Then
                        sbpBuyAvgPrc.Text &= FormatNumber(CDbl(llngTotalBuyValue) / CDbl(llngTotalBuyQty), 2)
                    Else
                        sbpBuyAvgPrc.Text &= CStr(0)
                    End If

                    If llngTotalSellQty > 0 Then
                        sbpSellAvgPrc.Text &= FormatNumber(CDbl(llngTotalSellValue) / CDbl(llngTotalSellQty), 2)
                    Else
                        sbpSellAvgPrc.Text &= CStr(0)
                    End If
                End If
            End If

        Catch ex As Exception
            Debug.WriteLine(" Error in GetTotalBuySellQty ." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Sums quantity times market lot over every row except the last, which is the totals row. At
    ''' least two items are needed. Rows (2, lot 50) and (3, lot 50) give 250. A lot column index of
    ''' -999 or any parse error yields 0.
    ''' </summary>
    Private Function VWAPTotal() As Long

        Dim llngMarketLot As Long
        Dim lshtMarketLotColumn As Short
        Dim llngQty As Long
        Dim lshtQtyColumn As Short
        Dim ldblTotal As Double
        Dim lshtLoop As Short

        Try
            lshtQtyColumn = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName))
            lshtMarketLotColumn = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKETLOT, ""), KeyMaps.FormColumnMap).ActualColumnName))

            llngMarketLot = 0
            llngQty = 0
            ldblTotal = 0

            If lshtMarketLotColumn <> -999 AndAlso ctlInheritedList.Items.Count > 1 Then
                For lshtLoop = 0 To ctlInheritedList.Items.Count - 2
                    llngQty = CLng(ctlInheritedList.Items(lshtLoop).SubItems(lshtQtyColumn).Text)
                    llngMarketLot = CLng(ctlInheritedList.Items(lshtLoop).SubItems(lshtMarketLotColumn).Text)
                    ldblTotal += llngQty * llngMarketLot
                Next
            End If

            VWAPTotal = CLng(ldblTotal)
        Catch ex As Exception
            VWAPTotal = 0
        End Try

    End Function

    ''' <summary>
    ''' Takes a dummy argument so it can be bound as a SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub

#End Region

#Region "Modified for opening TradeBook "

    ''' <summary>
    ''' Opens the book for given ids. The search panel is set first, with "0" ids shown as "ALL", a
    ''' blank account falls back to the account prefix, and both time filters are unchecked. The
    ''' form is then shown, pending events are processed so it paints, and FindTrades runs, which
    ''' reads the panel again.
    ''' </summary>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
         ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, _
         ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
         ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
         ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
         ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        If pstrExchangeId = "0" Then
            ctlSearchControl.selectedExchange = "ALL"
        Else
            ctlSearchControl.selectedExchange = gobjUtilityEMS.GetExchangeString(pstrExchangeId)
        End If

        If pstrMarketId = "0" Then
            ctlSearchControl.selectedMarket = "ALL"
        Else
            ctlSearchControl.selectedMarket = gobjUtilityEMS.GetMarketString(pstrMarketId)
        End If

        If pstrSegmentId = "0" Then
            ctlSearchControl.selectedSegment = "ALL"
        Else
            ctlSearchControl.selectedSegment = gobjUtilityEMS.GetSegmentString(pstrSegmentId)
        End If

        ctlSearchControl.SelectedSymbol = pstrSymbol
        ctlSearchControl.SelectedDisplayExpiryDate = pstrExpiryDate

        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId

        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            ' The account the search control actually accepted replaces the value that was passed
            ' in.
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If

        Me.dtpToTradeTime.Checked = False
        Me.dtpTradeTime.Checked = False

        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, _
            pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, _
            pstrOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, _
            pstrAggregate, pstrStatus, CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing, "", "", "")

        Me.Visible = True
        Application.DoEvents()

        FindTrades()

    End Sub

    ''' <summary>
    ''' BeginInvoke queues RefreshTradeBook on the form's thread whichever thread raised the event,
    ''' and returns without waiting for the refresh.
    ''' </summary>
    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try

            Dim pobjDelegate As RefreshBook

            pobjDelegate = New RefreshBook(AddressOf RefreshTradeBook)

            Me.BeginInvoke(pobjDelegate)

        Catch ex As Exception
            Debug.WriteLine("Error in HandleTradeBookRefreshAfterPartialDownload " & ex.Message)

        End Try
    End Sub

    Private Sub RefreshTradeBook()
        FindTrades()
    End Sub

    ''' <summary>
    ''' Opens the book with every id "0", so every choice shows "ALL", and all other filters are
    ''' blank.
    ''' </summary>
    Private Sub OpenTradeBook(ByVal pobjEvents As KeyEventArgs)
        OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")
    End Sub

#End Region

#Region "  Key Map Values  "

    ''' <summary>
    ''' Resolves a key-map name to a column of the list through the base form's FormColumnMap. Names
    ''' without a mapping return Nothing. Exchange, market and segment text is converted to ids. KEY
    ''' joins token, exchange id and market id with "^", so token 1234 on exchange 1, market 2 gives
    ''' "1234^1^2". TOTALVALUE and TOTALQTY read the last row. Other names return the selected row's
    ''' cell.
    ''' </summary>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue

        Dim lblnColumnFound As Boolean
        Dim lobjColumnMap As KeyMaps.FormColumnMap
        Dim lobjValue As Object = Nothing
        Dim lstrColumnName As String = ""
        lblnColumnFound = False
        Dim lstrExchange, lstrSegmentId, lstrSegment, lstrToken, lstrKeyExchange, lstrKeyMarket, lstrKeyToken As String
        Dim lintValueColumn, lintQtyColumn As Integer

        Try
            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then

                If Not gobjKeyMapController Is Nothing Then
                    lobjColumnMap = CType(MyBase.GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    If Not lobjColumnMap Is Nothing Then
                        lstrColumnName = lobjColumnMap.ActualColumnName
                        lblnColumnFound = True
                    End If
                End If

                If lblnColumnFound Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper
                            lstrExchange = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = gobjUtilityEMS.GetExchangeId(lstrExchange)

                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper
                            lstrSegmentId = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lstrSegmentId = gobjUtilityEMS.GetSegmentId(lstrSegmentId)
                            If Not lstrSegmentId Is Nothing AndAlso lstrSegmentId.Trim.Length > 0 Then
                                lobjValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentId(lstrSegmentId))
                            End If

                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper
                            lstrSegment = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = gobjUtilityEMS.GetSegmentId(lstrSegment)

                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper
                            lstrToken = ctlInheritedList.GetSelectedValue(lstrColumnName)
                            lobjValue = lstrToken

                        Case KeyMaps.KeyMapConstants.KEY
                            lstrKeyToken = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            lstrKeyExchange = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            lstrKeyMarket = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                            If Not lstrKeyToken Is Nothing AndAlso lstrKeyToken.Trim.Length > 0 _
                                AndAlso Not lstrKeyExchange Is Nothing AndAlso lstrKeyExchange.Trim.Length > 0 _
                                AndAlso Not lstrKeyMarket Is Nothing AndAlso lstrKeyMarket.Trim.Length > 0 Then
                                lobjValue = lstrKeyToken & "^" & lstrKeyExchange & "^" & lstrKeyMarket
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALVALUE
                            lobjValue = 0
                            ' With an empty list the total is 0. With rows present but the column
                            ' hidden it is "".
                            If ctlInheritedList.Items.Count > 0 Then
                                lintValueColumn = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If lintValueColumn >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintValueColumn).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALQTY
                            lobjValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                lintQtyColumn = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If lintQtyColumn >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintQtyColumn).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case Else
                            lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                    End Select
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in frmListTrades.GetValue : " & ex.Message)
        End Try

        Return lobjValue

    End Function

#End Region

#Region "  Handle Enter Key  "

    ''' <summary>
    ''' Marks this window as the active popup and clears the account box when
    ''' gblnSetBlankBankOfficeId is set, before giving focus to the list.
    ''' </summary>
    Private Sub frmListTrades_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        gstrActivePopupWin = "frmListTrades"
        If gblnSetBlankBankOfficeId Then
            Me.ctlSearchControl.SelectedAccount = ""
        End If
        Me.ctlInheritedList.Focus()
    End Sub

#End Region

#Region "  Market Watch  "

    ''' <summary>
    ''' Opens a temporary market watch named "Trades" for the scrips of the selected rows. Nothing
    ''' opens when the list is empty or no scrip resolves.
    ''' </summary>
    Private Sub OpenMarketWatch()

        If ctlInheritedList.Items.Count > 0 Then
            PopulateScripColl()
            If Not mobjScripColl Is Nothing AndAlso mobjScripColl.Count > 0 Then
                mobjSearchEventArg = New Search.SearchEventArgs(mobjScripColl, Nothing, "")
                mobjTempMW = New TemporaryMW("Trades", mobjSearchEventArg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Collects one script per distinct token^exchangeId^marketId key among the selected rows, so
    ''' repeated trades in one scrip add it once. Rows with a blank exchange, market or token are
    ''' skipped.
    ''' </summary>
    Private Function PopulateScripColl() As Utilities.ScriptCollection

        Dim lobjAddedKeys As New ArrayList
        Dim lstrExchanges() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim lstrMarkets() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        Dim lobjScript As Utilities.IScript
        Dim lstrTokens() As String = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        mobjScripColl = New Utilities.ScriptCollection

        ' A Nothing in the first slot is taken to mean the column is not shown, and the user is
        ' asked to add it.
        If lstrExchanges(0) Is Nothing OrElse lstrMarkets(0) Is Nothing OrElse lstrTokens(0) Is Nothing Then
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim lstrExchangeId, lstrKey, lstrMarketId, lstrToken As String
            Dim lintLoop As Integer

            For lintLoop = 0 To lstrExchanges.Length - 1
                If lstrExchanges(lintLoop).Trim.Length > 0 AndAlso lstrMarkets(lintLoop).Trim.Length > 0 AndAlso lstrTokens(lintLoop).Trim.Length > 0 Then
                    lstrExchangeId = gobjUtilityEMS.GetExchangeId(lstrExchanges(lintLoop).Trim)
                    lstrMarketId = gobjUtilityEMS.GetMarketId(lstrMarkets(lintLoop).Trim)
                    lstrToken = lstrTokens(lintLoop).Trim
                    lstrKey = lstrToken & "^" & lstrExchangeId & "^" & lstrMarketId

                    If Not lobjAddedKeys.Contains(lstrKey) Then
                        lobjAddedKeys.Add(lstrKey)
                        lobjScript = gobjUtilityScript.GetScript(CInt(lstrExchangeId), CLng(lstrToken), CInt(lstrMarketId))
                        If Not lobjScript Is Nothing Then
                            mobjScripColl.Add(lobjScript)
                        End If
                    End If
                End If
            Next
        End If

    End Function

#End Region

#Region "Handle Shift Key "

    ''' <summary>
    ''' Escape closes the book, which only hides it, unless books are frozen, in which case it
    ''' switches windows. Delete is swallowed. Ctrl+Tab switches popup windows and F5 toggles the
    ''' search panel. Every other key goes to the MDI frame's handler.
    ''' </summary>
    Private Sub frmListTrades_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then
                If Not gblnFeezeKeyBooks Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    '' in freez mode do not close the book. Otherwise both the book on Enter will start opening which is not a good idea
                    ShiftBetweenPopupWindows(True)
                End If
            End If
            ''check for shift tab key
        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)

        ElseIf e.KeyCode = Keys.F5 Then
            ShowHideSearchPnl(Me.dockmanger, Me.mblnDockpnlstate)
            If Me.mblnDockpnlstate Then ''if true then show
                Me.ctlSearchControl.setFocusOnExchange()
            Else ''focus on the window itself.
                Me.Activate()
            End If
        Else
            'Call common keydown
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

#End Region

#Region "Handle Got Focus "
    ''' <summary>
    ''' Passes focus straight to the list so keyboard navigation starts there.
    ''' </summary>
    Private Sub frmListTrades_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        Me.ctlInheritedList.Focus()
    End Sub
#End Region

End Class
