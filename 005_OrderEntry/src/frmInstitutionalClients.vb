' Shows an institutional trade book in a list and lets the user search it, approve or reject
' trades, transfer positions and download trade files. A search builds two parallel arrays of
' parameter names and values (indexed by TradeList) and sends them to the server. The reply comes
' back through RefreshForm, which marshals the list update onto the form's thread. Single trades
' are added or updated through addTrdEntry, which keeps a totals row as the last list item.
' CalculateTotals, SetTotalBuySellQty and SetTotalsToStatusBar then fill the status bar from that
' row and from the buy and sell rows. When the local database flags are on, GetWhereClauseForLDB
' turns the same value array into an SQL filter for the local trade table.
Imports System.Configuration
Imports System.Text

Imports GUI

Partial Public Class frmInstitutionalClients
    Inherits cmpForm
    Implements IBaseForm

#Region "Declarations "
    ''' <summary>
    ''' Each member's value is a slot in mstrNameParameters and mstrValueParameters, so reordering
    ''' members moves every parameter to a different slot. The values run from 0 to 22, with SIZE at
    ''' 22, which fits inside the 27-slot arrays.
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
        TradeTime
        ToTradeTime
        Permission
        MemberType
        SIZE
    End Enum

    ''' <summary>
    ''' Request parameter names sent to the server. SetNameParameters fills them by TradeList slot,
    ''' and slots with no TradeList member stay Nothing.
    ''' </summary>
    Private mstrNameParameters(26) As String
    ''' <summary>
    ''' Request parameter values, kept in step with mstrNameParameters. SetTradeBookValues empties
    ''' every slot and refills it before each search, and GetWhereClauseForLDB reads the same slots.
    ''' </summary>
    Private mstrValueParameters(26) As String

    ''' <summary>
    ''' Created on first use in AutoRefresh, with GetTradesDbConnection as its connection provider.
    ''' The column-resize handler tells it when the column settings change.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Set at the end of Load. RefreshForm ignores every reply until then, so a reply that arrives
    ''' before Load finishes is dropped.
    ''' </summary>
    Private mblnLoadComplete As Boolean
    ''' <summary>
    ''' Pairs a book-type code with its display text. cboBookType lists column 1 in row order, so
    ''' the combo index maps straight back to column 0. Index 0 gives "-1", which stands for All.
    ''' </summary>
    Public mStrBookType(,) As String = {{"-1", "All"}, {"1", "Normal"}, {"7", "Auction"}}
    ''' <summary>
    ''' True while a search for a single trade number is in flight. RefreshForm then appends that
    ''' one trade instead of replacing the whole list.
    ''' </summary>
    Private mblnisAutoRefresh As Boolean = False

    ''' <summary>
    ''' Maps an upper-case column header to the field index of that column in a broadcast trade
    ''' record. Built once by PopulateTradeNameLocationMapColl.
    ''' </summary>
    Private mobjTradeNameLocationMap As Hashtable
    Private mblnFetching As Boolean
    Private mstrOldWhereClause As String
    ''' <summary>
    ''' Client-side filters copied from the search control in SetTradeBookValues: exchange, account,
    ''' symbol and display expiry date. checkForFilter reads them by these indexes.
    ''' </summary>
    Private mstrFilterParam(4) As String
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' Holds the date part of the trade-time SQL bounds. It is fetched once by getformattedDate and
    ''' then reused for the life of the form.
    ''' </summary>
    Private mstrFormattedtFortime As String = ""

    ''' <summary>
    ''' Rejection reason code set by AcceptReason while the reason dialog is open. Both approval
    ''' handlers reset it to 0 in their Finally blocks.
    ''' </summary>
    Private mintReason As Integer
    Private mobjTempMW As TemporaryMW
    Private mobjSearchEventArg As Search.SearchEventArgs


    ''' <summary>
    ''' These delegate types let callbacks on other threads post work to the form's thread through
    ''' BeginInvoke. SetDelegatedMessage is also the signature that RefreshForm binds by method
    ''' name.
    ''' </summary>
    Private Delegate Sub SetLDBMessageDelegate(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
    Private Delegate Sub RefreshBook()
    Private Delegate Sub AddSingleTradeDelegate(ByVal pstrResult As String)
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)

    Private mobjScripColl As Utilities.ScriptCollection

#End Region

#Region "Properties"
    ''' <summary>
    ''' Besides setting the value, each of these write-only setters makes the matching field visible
    ''' in the search control.
    ''' </summary>
    Public WriteOnly Property SetSymbol() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSymbol = value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property
    Public WriteOnly Property SetSeries() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedSeries = value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property
    Public WriteOnly Property SetInstrumentName() As String
        Set(ByVal value As String)
            ctlSearchControl.SelectedInstrumentName = value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

#End Region

#Region "Set Prefix"
    ''' <summary>
    ''' Set The Prefix from the Backoffice Id Combo
    ''' </summary>
    ''' <remarks>Needs to be implemented for every form</remarks>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        ' The prefix is copied only when asked and only when the back office has a non-empty
        ' prefix. Otherwise the account typed in the search control is kept.
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub
#End Region


#Region "Populate TradeNameLocation MapColl "
    ''' <summary>
    ''' There is an Object which is a Hashtable which says the Column Names and their locations
    ''' </summary>
    Private Sub PopulateTradeNameLocationMapColl()
        ' The map is filled only once. Hashtable.Add throws on a duplicate key, so any new entry
        ' needs an upper-case name not already present. TRID and Internal Ref. No. both point to
        ' field 2. A location of -1 means the record carries no such field, and the column is left
        ' blank.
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
            ' These two keys are written already in upper case. Lookups use the trimmed,
            ' upper-cased column header text.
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
#End Region

#Region "Find Trade "
    Public Function FindTrades(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)

        ' Runs the search. It applies the account prefix, rebuilds the request values (optionally
        ' from the search control), then sends the request. The reply arrives later through
        ' RefreshForm. The lock keeps the shared flag and the value arrays consistent between
        ' concurrent callers.
        SetPrefix(pblnSetPrefix)

        Dim lstrBackOfficeValue As String = ctlSearchControl.SelectedAccount
        SyncLock Me
            ' A non-empty trade number switches RefreshForm to single-trade mode, and the reply is
            ' then appended through AddSingleTrade instead of replacing the list.
            If pstrTrdNum.Length > 0 Then
                mblnisAutoRefresh = True
            Else
                mblnisAutoRefresh = False
            End If
            ' Values are rebuilt when the caller asks for it, or whenever an order number is
            ' given, even if pblnGetValuesFromControl is False.
            If pblnGetValuesFromControl OrElse pstrTrdOrdNum.Length > 0 Then
                SetValueParametersFromControl(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
            End If
            ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
            GetDataByCallingServlet()
        End SyncLock


        ' The list may still hold the previous results at this point, because the new reply is
        ' applied asynchronously.
        If ctlInheritedList.Items.Count > 0 Then
            ctlInheritedList.Focus()
        End If
    End Function
#End Region


#Region "Find Trades"
    Private Sub AutoRefresh(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)


        ' Builds the list text for one trade record. With a local database it queries the local
        ' trade table; otherwise it maps the broadcast fields straight to columns. It then either
        ' replaces the list or adds or updates one row. Any exception is only logged, and the
        ' cursor is always reset.
        SyncLock Me
            Dim lstrAutoRefreshedMessage As String
            Dim lstrWherecondition As String
            Try
                PopulateTradeNameLocationMapColl()
                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl()
                End If
                If gblnLDBAll OrElse gblnLDBSelf Then
                    ' Created lazily so that the screen and its connection handler exist only when
                    ' the local database is in use. The shared name map is attached so the screen
                    ' can place record fields in columns.
                    If mobjTradeScreen Is Nothing Then
                        mobjTradeScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(Constants.ScreenConstants.SCREEN_LIST_TRADES), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjTradeScreen.GetDatabaseConnection, AddressOf GetTradesDbConnection
                        mobjTradeScreen.NameLocationMap = mobjTradeNameLocationMap
                    End If

                    lstrWherecondition = GetWhereClauseForLDB(pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum)
                    mobjTradeScreen.ProcessHeaderData(lstrWherecondition, pobjRecordHelper)
                    lstrAutoRefreshedMessage = mobjTradeScreen.FullData
                Else
                    ' Without a local database, the broadcast record is turned into a one-row list
                    ' message in the list's current column order.
                    lstrAutoRefreshedMessage = CStr(GetListViewRecordFromBroadcastMessage(pobjRecordHelper))
                End If
                ' A record that fails the search filters is dropped here. With no record at all,
                ' the whole list is replaced by the fetched data.
                If pobjRecordHelper IsNot Nothing Then
                    If checkForFilter(pobjRecordHelper) = True Then
                        ' Field 1 of record 0 carries the message code. A modification
                        ' confirmation updates an existing row in place, while any other code
                        ' either adds the trade (when an order number is given) or reloads the
                        ' list.
                        If CDbl(pobjRecordHelper.getField(0, 1)) <> Constants.StockConstants.TRADE_MODIFICATION_CONFIRMATION Then
                            If pstrTrdOrdNum.Length > 0 Then
                                addTrdEntry(lstrAutoRefreshedMessage)
                            Else
                                ClearStatusBar()
                                ctlInheritedList.SetMessage(lstrAutoRefreshedMessage)
                                GetLablelNSetFocus(Nothing)
                            End If
                        Else
                            addTrdEntry(lstrAutoRefreshedMessage, pobjRecordHelper)
                        End If
                    End If
                Else
                    ClearStatusBar()
                    ctlInheritedList.SetMessage(lstrAutoRefreshedMessage)
                    GetLablelNSetFocus(Nothing)
                End If
            Catch objException As Exception
                System.Diagnostics.Debug.WriteLine("Error in frmInstitutionalClients.FindTrades : " & objException.Message)
            Finally
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End Try
        End SyncLock
    End Sub

#End Region

#Region "Get ListView String "



    ''' <summary>
    ''' Builds "0||1|&lt;column count&gt;~&lt;header&gt;~&lt;field&gt;|&lt;field&gt;...". The fields
    ''' follow the list's current column order. Example: columns Symbol, Qty and Broker map to
    ''' fields 36, 9 and -1, giving "0||1|3~&lt;header&gt;~&lt;f36&gt;|&lt;f9&gt;|".
    ''' </summary>
    Private Function GetListViewRecordFromBroadcastMessage(ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lobjStringBuilder As New StringBuilder
        Dim i As Integer
        Dim lintColIndex As Integer
        Dim lintColCount As Integer
        Dim lstrscreenColHeader As String
        Dim llstrArColumns As String()
        lstrscreenColHeader = ctlInheritedList.GetHeaderString
        llstrArColumns = ctlInheritedList.GetColumnHeaders

        lintColCount = llstrArColumns.Length
        lobjStringBuilder.Append("0||1|") '0 for success ,1 for Record help
        lobjStringBuilder.Append(lintColCount)
        lobjStringBuilder.Append("~")
        lobjStringBuilder.Append(lstrscreenColHeader)
        lobjStringBuilder.Append("~")
        For i = 0 To llstrArColumns.Length - 1
            ' A header missing from the map yields Nothing, which CInt turns into 0, so that
            ' column shows field 0 of the record.
            lintColIndex = CInt(mobjTradeNameLocationMap(llstrArColumns(i).Trim.ToUpper))
            If lintColIndex = -1 Then
                lobjStringBuilder.Append("")
            Else
                lobjStringBuilder.Append(pobjRecordHelper.getField(0, lintColIndex))
            End If
            lobjStringBuilder.Append("|")
        Next


        ' Drops the trailing "|" added after the last field. With no columns there is nothing to
        ' drop.
        If lintColCount > 0 Then
            lobjStringBuilder.Remove(lobjStringBuilder.Length - 1, 1)
        End If

        Return lobjStringBuilder.ToString
    End Function


#End Region


#Region "GetData From LDB"
    ''' <summary>
    ''' GetDataFromLDB 
    ''' </summary>
    ''' <param name="pstrListMessage"></param>
    ''' <param name="pobjClassInstance"></param>
    ''' <param name="pobjThreadReference"></param>
    Private Sub GetDataFromLDB(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadReference As System.Threading.Thread)
        ' Runs only once a non-empty result arrives. The handler then detaches itself from the
        ' fetcher so it fires only once, and passes the result to RefreshForm as if it came from
        ' the server.
        If Not pstrListMessage Is Nothing AndAlso pstrListMessage.Trim.Length > 0 Then
            mblnFetching = False
            RemoveHandler pobjClassInstance.ReturnLDBData, AddressOf GetDataFromLDB
            RefreshForm(pstrListMessage)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Try
        Catch objException As System.Exception

        End Try
    End Sub
#End Region


#Region "Checkf For Filter"
    Private Function checkForFilter(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As Boolean
        Dim blnReturnValue As Boolean
        Dim blnFilterMatch As Boolean = True
        Try
            ' A filter slot that is Nothing or empty is not applied. An exchange filter of "ALL"
            ' in any case matches every record. Field 3 holds the exchange (see the name map).
            If Not mstrFilterParam(0) Is Nothing AndAlso mstrFilterParam(0).Length > 0 Then
                If UCase(mstrFilterParam(0)) <> "ALL" Then

                    If pobjRecordHelper.getField(0, 3).Trim.ToUpper = mstrFilterParam(0).Trim.ToUpper Then
                    Else
                        blnFilterMatch = False
                    End If
                End If
            End If
            ' For OWN, BROKER and PRO records, field 32 holds that word instead of a client, so
            ' the account filter is matched against field 17 (USER/ADMIN). For every other record
            ' it is matched against the client id in field 32.
            If pobjRecordHelper.getField(0, 32).Trim.ToUpper = "OWN" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "BROKER" OrElse pobjRecordHelper.getField(0, 32).Trim.ToUpper = "PRO" Then
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If pobjRecordHelper.getField(0, 17).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                    Else
                        blnFilterMatch = False
                    End If
                End If
            Else
                If Not mstrFilterParam(1) Is Nothing AndAlso mstrFilterParam(1).Trim.Length > 0 Then
                    If pobjRecordHelper.getField(0, 32).Trim.ToUpper = mstrFilterParam(1).Trim.ToUpper Then
                    Else
                        blnFilterMatch = False
                    End If
                End If
            End If
            ' The symbol filter is a case-sensitive substring test on field 36. For example,
            ' filter "INF" matches symbol "INFY".
            If Not mstrFilterParam(2) Is Nothing AndAlso mstrFilterParam(2).Length > 0 Then
                If pobjRecordHelper.getField(0, 36).Trim.IndexOf(mstrFilterParam(2)) <> -1 Then
                Else
                    blnFilterMatch = False
                End If
            End If
            If Not mstrFilterParam(3) Is Nothing AndAlso mstrFilterParam(3).Length > 0 Then
                If pobjRecordHelper.getField(0, 38).Trim.ToUpper = mstrFilterParam(3).Trim.ToUpper Then
                Else
                    blnFilterMatch = False
                End If
            End If
            ' A match needs every active filter to pass. Any exception, such as a short record,
            ' leaves the result at its default of False, and the trade is dropped.
            blnReturnValue = blnFilterMatch
        Catch objException As Exception

        End Try

        Return blnReturnValue


    End Function
#End Region

#Region "Add Trd Entry  "
    ''' <summary>
    ''' Adds one trade to the list, or updates the row of a modified trade. The last list row is
    ''' kept as the totals row. Without pobjRecordHelper, pstrMessage is a full list message whose
    ''' record 5 is the trade row. With it, the trade's number and client are read from that
    ''' broadcast record through the name map. All errors are swallowed.
    ''' </summary>
    Private Sub addTrdEntry(ByVal pstrMessage As String, Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing)
        Dim pobjListViewItem As ListViewItem
        Dim lobjDataRecordHelper As RecordSplitter.RecordHelper
        Dim lintTmpRowNum As Integer
        Dim lblnOrdnoExists As Boolean
        Try
            SyncLock Me.ctlInheritedList

                Dim lintcolIndex As Short
                Dim lintColumn As Integer

                Dim lstrModifiedqty As String
                Dim lstrModifiedOrdNo As String
                Dim lstrClientColvalue As String
                Dim lstrTempOrdnumber As String
                Dim lintOrdnoColIndex As Integer
                Dim lintClientColIndex As Integer
                lobjDataRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                If pobjRecordHelper Is Nothing Then
                    ' Only acts when field 0 of record 0 is not 1. Messages with fewer than five
                    ' records carry no trade and are ignored.
                    If CDbl(lobjDataRecordHelper.getField(0, 0)) <> 1 Then
                        Dim lstrCheckIfBlankVal As String

                        If lobjDataRecordHelper.numberOfRecords >= 5 Then

                            ' An empty list, or a list holding only one blank row, is rebuilt from
                            ' the message instead of having a row inserted.
                            If ctlInheritedList.Items.Count = 0 Then
                                If lobjDataRecordHelper.numberOfRecords() = 6 Then
                                    ' Loading the raw message first creates the columns.
                                    ' GetColumnIndex needs those columns below to copy Qty and
                                    ' Value into the totals row.
                                    If Me.ctlInheritedList.Columns.Count = 0 OrElse Not (gblnLDBSelf OrElse gblnLDBAll) Then
                                        lobjDataRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjDataRecordHelper)
                                    End If
                                    If gblnLDBSelf OrElse gblnLDBAll Then
                                        ' Appends an empty record as record 6, which becomes the
                                        ' totals row. It sets fields 2 and 4 of record 0 to 2 and
                                        ' 1, and seeds the totals row's Qty and Value from the
                                        ' single trade. For example, a trade of 50 shares worth
                                        ' 12500 starts the totals row at 50 and 12500.
                                        lobjDataRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjDataRecordHelper))
                                        lobjDataRecordHelper.setField(0, 2, CStr(2))
                                        lobjDataRecordHelper.setField(0, 4, CStr(1))
                                        lobjDataRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Qty"), lobjDataRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Qty")))
                                        lobjDataRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Value"), lobjDataRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Value")))
                                        ctlInheritedList.SetMessage(lobjDataRecordHelper)
                                    End If
                                Else
                                    ctlInheritedList.SetMessage(lobjDataRecordHelper)
                                End If
                                ctlInheritedList.ApplyColorToListView(0)
                                GetLablelNSetFocus(Nothing)
                            ElseIf ctlInheritedList.Items.Count = 1 AndAlso ctlInheritedList.Items(0).Text.Length = 0 Then
                                If lobjDataRecordHelper.numberOfRecords() = 6 Then
                                    If Me.ctlInheritedList.Columns.Count = 0 Then
                                        lobjDataRecordHelper = New RecordSplitter.RecordHelper(pstrMessage)
                                        ctlInheritedList.SetMessage(lobjDataRecordHelper)
                                    End If
                                    lobjDataRecordHelper = New RecordSplitter.RecordHelper(pstrMessage & "~" & ConstructBlankRecord(lobjDataRecordHelper))
                                    lobjDataRecordHelper.setField(0, 2, CStr(2))
                                    lobjDataRecordHelper.setField(0, 4, CStr(1))
                                    lobjDataRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Qty"), lobjDataRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Qty")))
                                    lobjDataRecordHelper.setField(6, ctlInheritedList.GetColumnIndex("Value"), lobjDataRecordHelper.getField(5, ctlInheritedList.GetColumnIndex("Value")))
                                    ctlInheritedList.SetMessage(lobjDataRecordHelper)
                                Else
                                    ctlInheritedList.SetMessage(lobjDataRecordHelper)
                                End If
                                ctlInheritedList.ApplyColorToListView(0)
                                GetLablelNSetFocus(Nothing)
                            Else
                                ' A trade whose first field is empty is not inserted. Otherwise
                                ' the trade goes in at the top (index 0), so the totals row stays
                                ' last.
                                lstrCheckIfBlankVal = lobjDataRecordHelper.getField(5, 0)
                                If lstrCheckIfBlankVal.Length > 0 Then
                                    Try
                                        ctlInheritedList.SuspendLayout()
                                        ctlInheritedList.BeginUpdate()
                                        lintTmpRowNum = 0
                                        Try
                                            ' The insert is tried a second time after a failure.
                                            ' If that also fails, pobjListViewItem stays Nothing,
                                            ' and the sub-item loop below fails into the outer
                                            ' Catch.
                                            pobjListViewItem = ctlInheritedList.Items.Insert(lintTmpRowNum, lstrCheckIfBlankVal)
                                        Catch objException As Exception
                                            Debug.WriteLine("Error in AddTrdEntry" & objException.Message)
                                            Debug.WriteLine("Error in AddTrdEntry" & objException.StackTrace)
                                            Debug.WriteLine("Trying to insert once again ")
                                            Try
                                                pobjListViewItem = ctlInheritedList.Items.Insert(lintTmpRowNum, lstrCheckIfBlankVal)

                                            Catch objex As Exception
                                                Debug.WriteLine("Screwed Up in Trade Book . Tata Bye Bye")
                                            End Try
                                        End Try
                                        ctlInheritedList.stopFlicker = True
                                        ctlInheritedList.ItemToFreeze = pobjListViewItem
                                        ' Field 0 already became the item text, so only fields 1
                                        ' onwards are added as sub-items.
                                        For lintcolIndex = 1 To CShort((lobjDataRecordHelper.getRecord(5)).Length - 1)
                                            ctlInheritedList.Items(lintTmpRowNum).SubItems.Add(lobjDataRecordHelper.getField(5, lintcolIndex))
                                        Next
                                        ctlInheritedList.ApplyColorToListView(CShort(lintTmpRowNum))
                                        ctlInheritedList.ItemToFreeze = Nothing
                                        ctlInheritedList.stopFlicker = False
                                        ' Only the new row's quantity and value are added to the
                                        ' totals. The other rows are not summed again.
                                        CalculateTotals(CShort(lintTmpRowNum))

                                        ' Only when something was selected, the selection and
                                        ' focus move to the new row, so the user sees the newest
                                        ' trade.
                                        If ctlInheritedList.SelectedItems.Count > 0 Then
                                            Dim larrindexes As New ArrayList
                                            Dim lintIndex As Integer
                                            For lintIndex = 0 To ctlInheritedList.SelectedItems.Count - 1
                                                larrindexes.Add(ctlInheritedList.SelectedItems(lintIndex).Index)
                                            Next
                                            For lintIndex = 0 To larrindexes.Count - 1
                                                ctlInheritedList.Items(CInt(larrindexes(lintIndex))).Selected = False
                                                ctlInheritedList.Items(CInt(larrindexes(lintIndex))).Focused = False
                                            Next
                                            ctlInheritedList.Items(lintTmpRowNum).Focused = True
                                            ctlInheritedList.Items(lintTmpRowNum).Selected = True
                                        End If
                                    Catch objException As Exception

                                    Finally
                                        ctlInheritedList.EndUpdate()
                                        ctlInheritedList.ResumeLayout(True)
                                        pobjListViewItem = Nothing
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Else
                    ' The trade number and client id are located in the broadcast record through
                    ' the name map. The matching row is then found by comparing the trimmed "Trd
                    ' No." column text.
                    lstrModifiedOrdNo = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("Trd No.".ToUpper)))
                    lstrModifiedqty = pobjRecordHelper.getField(0, CInt(mobjTradeNameLocationMap("ClientId".ToUpper)))
                    lstrClientColvalue = pobjRecordHelper.getField(0, 2)
                    lintClientColIndex = ctlInheritedList.GetColumnIndex("ClientId")
                    lintOrdnoColIndex = ctlInheritedList.GetColumnIndex("Trd No.")

                    ' Linear scan that stops at the first row whose trade number matches. If no
                    ' row matches, nothing changes.
                    For lintColumn = 0 To ctlInheritedList.Items.Count - 1
                        lstrTempOrdnumber = ctlInheritedList.Items(lintColumn).SubItems(lintOrdnoColIndex).Text.Trim
                        If lstrTempOrdnumber = lstrModifiedOrdNo Then
                            lintTmpRowNum = lintColumn
                            lblnOrdnoExists = True
                            Exit For
                        End If
                    Next
                    If lblnOrdnoExists Then
                        ctlInheritedList.stopFlicker = True
                        ctlInheritedList.ItemToFreeze = ctlInheritedList.Items(lintTmpRowNum)
                        ctlInheritedList.SuspendLayout()
                        ctlInheritedList.BeginUpdate()
                        Try
                            ' Writes the record's client id into the ClientId column and field 2
                            ' of the record into the first column. The row is frozen while this
                            ' happens so the list does not flicker.
                            ctlInheritedList.Items(lintTmpRowNum).SubItems(lintClientColIndex).Text = lstrModifiedqty
                            ctlInheritedList.Items(lintTmpRowNum).SubItems(0).Text = lstrClientColvalue
                        Catch objException As Exception

                        End Try
                        ctlInheritedList.EndUpdate()
                        ctlInheritedList.ResumeLayout(True)
                        ctlInheritedList.ItemToFreeze = Nothing
                        ctlInheritedList.stopFlicker = False
                    End If
                End If
            End SyncLock
        Catch objException As Exception
        End Try

    End Sub
#End Region

#Region "Construct Blank Record "
    ''' <summary>
    ''' Builds one empty field for each column named in field 3 of record 0. For example, a count of
    ''' 3 gives "|||".
    ''' </summary>
    Private Function ConstructBlankRecord(ByVal pobjRecordHelper As RecordSplitter.RecordHelper) As String
        Dim i As Integer
        Dim intColumnsCount As Integer
        Dim lobjStringBuilder As New StringBuilder
        intColumnsCount = CInt(pobjRecordHelper.getField(0, 3))
        For i = 0 To intColumnsCount - 1

            lobjStringBuilder.Append("")
            lobjStringBuilder.Append("|")
        Next
        Return lobjStringBuilder.ToString
    End Function
#End Region

#Region "CalculateTotals "
    ''' <summary>
    ''' To Recalculate Total.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Short)
        ' Adds one newly inserted row to the running totals, without rescanning the whole list.
        ' The totals row's Qty and Value cells are incremented, and the buy or sell status-bar
        ' panels are updated by parsing their current text. Any failure is logged and leaves the
        ' totals as they were.
        Dim lblnbuysell As Boolean
        Dim lTotalBuyValue As Double
        Dim lTotalSellValue As Double

        Try
            Dim lintHighLightedRow As Integer
            Dim lintMarketLot As Integer
            Dim lstrValue As String
            Dim lstrTotalQty As String
            Dim lstrTotalSellQty As String
            Dim lstrAvgSellPrc As String
            Dim lstrAvgBuyPrc As String

            Dim lstrTotalBuyValue As String
            Dim lstrTotalBuyQty As String
            Dim lListQty As Integer
            Dim lListValue As Double
            Dim lstrprice As String
            Dim lstrTotalSellValue As String
            Dim lstrTotalBuyPrice As String
            Dim lstrTotalSellPrice As String
            Dim lintListValueClm As Short
            Dim lintListQtyClm As Short
            ' The value and quantity columns come from the key map's TOTALVALUE and TOTALQTY
            ' entries, not from fixed header names.
            lintListValueClm = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName))
            lintListQtyClm = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName))
            Dim lintSideColIndex As Integer = ctlInheritedList.GetColumnIndex("Buy/Sell")

            Dim lintLotIndex As Integer = ctlInheritedList.GetColumnIndex("MarketLot")
            Dim lintInstTypeIndex As Integer = ctlInheritedList.GetColumnIndex("Inst Type")
            Dim ldblPriceDivisor As Double = 10000
            ' IndexOf must be above 0, so "CUR" has to appear after the first character of the
            ' instrument type. For example, FUTCUR uses the 1000000 divisor, while a type
            ' beginning with CUR keeps 10000.
            If lintInstTypeIndex > -1 AndAlso ctlInheritedList.Items(pintRowNum).SubItems(lintInstTypeIndex).Text.ToUpper.IndexOf("CUR") > 0 Then ldblPriceDivisor = 1000000
            lListValue = 0
            lListQty = 0
            lstrTotalSellQty = ""
            lstrTotalBuyQty = ""
            lstrTotalSellPrice = ""
            lstrTotalBuyPrice = ""
            lstrTotalBuyValue = ""
            lstrTotalSellValue = ""
            lstrAvgBuyPrc = ""
            lstrAvgSellPrc = ""
            lstrprice = ""
            lstrValue = ""
            ' The last item is the totals row. Its index therefore also equals the number of
            ' trades shown in sbpTotal.
            lintHighLightedRow = ctlInheritedList.Items.Count - 1
            lListQty = Integer.Parse(ctlInheritedList.Items(pintRowNum).SubItems(lintListQtyClm).Text)
            lListValue = CDbl(ctlInheritedList.Items(pintRowNum).SubItems(lintListValueClm).Text)
            If lintLotIndex > -1 Then lstrprice = ctlInheritedList.Items(pintRowNum).SubItems(lintLotIndex).Text
            ' An empty Qty cell in the totals row may not be filled yet, so ForceDoEvent is called
            ' before the cell is read.
            If ctlInheritedList.Items(lintHighLightedRow).SubItems(lintListQtyClm).Text.Length = 0 Then ForceDoEvent()
            lstrTotalQty = ctlInheritedList.Items(lintHighLightedRow).SubItems(lintListQtyClm).Text
            lstrValue = ctlInheritedList.Items(lintHighLightedRow).SubItems(lintListValueClm).Text
            ' A non-numeric or empty totals cell is left untouched. For example, a total of 120
            ' plus a row quantity of 30 becomes 150.
            If (lstrTotalQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalQty)) Then
                ctlInheritedList.Items(lintHighLightedRow).SubItems(lintListQtyClm).Text = CStr(CInt(lstrTotalQty) + lListQty)
            End If

            If (lstrValue.Trim.Length > 0 AndAlso IsNumeric(lstrValue)) Then
                ctlInheritedList.Items(lintHighLightedRow).SubItems(lintListValueClm).Text = CStr(CDbl(lstrValue) + lListValue)
            End If

            ' A side other than BUY or SELL leaves lblnbuysell at False, so that row is counted on
            ' the sell side.
            If ctlInheritedList.Items(pintRowNum).SubItems(lintSideColIndex).Text.Trim.ToUpper = "BUY" Then
                lblnbuysell = True
            ElseIf ctlInheritedList.Items(pintRowNum).SubItems(lintSideColIndex).Text.Trim.ToUpper = "SELL" Then
                lblnbuysell = False
            End If
            ' Counting the rows before the totals row: a list of 6 items shows "Tot. No. of Trades
            ' 5".
            sbpTotal.Text = "Tot. No. of Trades " & lintHighLightedRow

            'Condtion added for buy and sell averages
            If lblnbuysell Then
                If sbpTotalBuy.Text.Trim.Length > 0 Then
                    ' Takes the text after "=" as the running total. For example, "Tot.BuyQty =
                    ' 120" gives " 120", which CInt reads as 120.
                    lstrTotalBuyQty = sbpTotalBuy.Text.Substring(sbpTotalBuy.Text.IndexOf("=") + 1, sbpTotalBuy.Text.Length - 1 - sbpTotalBuy.Text.IndexOf("="))
                End If
                If sbpTotalBuyValue.Text.Trim.Length > 0 Then
                    lstrTotalBuyValue = sbpTotalBuyValue.Text.Substring(sbpTotalBuyValue.Text.IndexOf("=") + 1, sbpTotalBuyValue.Text.Length - 1 - sbpTotalBuyValue.Text.IndexOf("="))
                End If
                If sbpBuyAvgPrc.Text.Trim.Length > 0 Then
                    lstrAvgBuyPrc = sbpBuyAvgPrc.Text.Substring(sbpBuyAvgPrc.Text.IndexOf("=") + 1, sbpBuyAvgPrc.Text.Length - 1 - sbpBuyAvgPrc.Text.IndexOf("="))
                End If
                ' The updated buy quantity is kept in lintMarketLot, and the average price below
                ' divides by it.
                If lstrTotalBuyQty IsNot Nothing AndAlso lstrTotalBuyQty.Trim.Length > 0 Then
                    sbpTotalBuy.Text = "Tot.BuyQty = "
                    lintMarketLot = CInt(lstrTotalBuyQty) + lListQty


                    sbpTotalBuy.Text &= lintMarketLot
                End If
                If lstrTotalBuyValue IsNot Nothing AndAlso lstrTotalBuyValue.Trim.Length > 0 Then
                    sbpTotalBuyValue.Text = "Tot.BuyValue = "
                    lTotalBuyValue = CDbl(lstrTotalBuyValue) + lListValue
                    sbpTotalBuyValue.Text &= (CDbl(lstrTotalBuyValue) + lListValue)
                End If
                ' The average is recomputed only if the panel already shows an average, that is,
                ' after SetTotalBuySellQty has filled it once.
                If lstrAvgBuyPrc IsNot Nothing AndAlso lstrAvgBuyPrc.Trim.Length > 0 Then
                    If lstrprice IsNot Nothing AndAlso lstrprice.Trim.Length > 0 AndAlso IsNumeric(lstrprice) Then
                        ' Average = value / qty * lot / divisor (1000000 for currency, 10000
                        ' otherwise), to 4 places. Example: currency value 50000000, qty 10, lot 1
                        ' -> 5. Without a numeric lot the lot factor is left out and 2 places are
                        ' used.
                        lstrTotalBuyPrice = CStr(CDbl(FormatNumber(lTotalBuyValue / lintMarketLot * CInt(lstrprice) / ldblPriceDivisor, 4, , , )))
                    Else
                        ' Without a numeric lot, the average is value divided by quantity divided
                        ' by 1000000, to 2 places. For example, 30000000 / 10 / 1000000 gives 3.
                        lstrTotalBuyPrice = CStr(CDbl(FormatNumber(lTotalBuyValue / lintMarketLot / 1000000, 2, , , )))
                    End If

                    sbpBuyAvgPrc.Text = "BuyAvgPrc = "
                    sbpBuyAvgPrc.Text &= lstrTotalBuyPrice

                End If
            Else
                ' Mirrors the buy branch for sells: the quantity, value and average panels are
                ' parsed, incremented and rewritten.
                If sbpTotalSell.Text.Trim.Length > 0 Then
                    lstrTotalSellQty = sbpTotalSell.Text.Substring(sbpTotalSell.Text.IndexOf("=") + 1, sbpTotalSell.Text.Length - 1 - sbpTotalSell.Text.IndexOf("="))
                End If
                If sbpTotalSellValue.Text.Trim.Length > 0 Then
                    lstrTotalSellValue = sbpTotalSellValue.Text.Substring(sbpTotalSellValue.Text.IndexOf("=") + 1, sbpTotalSellValue.Text.Length - 1 - sbpTotalSellValue.Text.IndexOf("="))
                End If
                If sbpSellAvgPrc.Text.Trim.Length > 0 Then
                    lstrAvgSellPrc = sbpSellAvgPrc.Text.Substring(sbpSellAvgPrc.Text.IndexOf("=") + 1, sbpSellAvgPrc.Text.Length - 1 - sbpSellAvgPrc.Text.IndexOf("="))
                End If
                If lstrTotalSellQty IsNot Nothing AndAlso lstrTotalSellQty.Trim.Length > 0 Then
                    sbpTotalSell.Text = "Tot.SellQty = "
                    lintMarketLot = CInt(lstrTotalSellQty) + lListQty

                    sbpTotalSell.Text &= lintMarketLot
                End If
                If lstrTotalSellValue IsNot Nothing AndAlso lstrTotalSellValue.Trim.Length > 0 Then
                    sbpTotalSellValue.Text = "Tot.SellValue = "
                    lTotalSellValue = CDbl(lstrTotalSellValue) + lListValue
                    sbpTotalSellValue.Text &= lTotalSellValue
                End If
                If lstrAvgSellPrc IsNot Nothing AndAlso lstrAvgSellPrc.Trim.Length > 0 Then
                    If lstrprice IsNot Nothing AndAlso lstrprice.Trim.Length > 0 AndAlso IsNumeric(lstrprice) Then
                        lstrTotalSellPrice = CStr(CDbl(FormatNumber(lTotalSellValue / lintMarketLot * CInt(lstrprice) / ldblPriceDivisor, 4, , , )))
                    Else
                        lstrTotalSellPrice = CStr(CDbl(FormatNumber(lTotalSellValue / lintMarketLot / 1000000, 2, , , )))
                    End If

                    sbpSellAvgPrc.Text = "SellAvgPrc = "
                    sbpSellAvgPrc.Text &= lstrTotalSellPrice
                End If

            End If
            ' Refreshes the total traded value and the VWAP from the updated totals row.
            SetTotalsToStatusBar()

        Catch objException As Exception
            Debug.WriteLine("Error in CalculateTotals " & objException.Message)
        End Try
    End Sub
#End Region

#Region "GetWhere Clause For LDB "
    ''' <summary>
    ''' Turns the current value array into an SQL condition for the local trade table. Each
    ''' non-empty filter is joined with AND. For example, exchange "1" and symbol "AB" give
    ''' "&lt;source&gt; = 1 AND &lt;symbol&gt; LIKE 'AB%'". Any exception returns an empty clause.
    ''' </summary>
    Private Function GetWhereClauseForLDB(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNumber As String = "") As String
        Dim lstrWhereClause As String
        Dim lobjStrBuilder As New StringBuilder
        Dim lstrFullFormattedtime As String
        Try
            ' An exchange or market of "", "0" or "-1" means all, and adds no condition.
            If Not mstrValueParameters(CInt(TradeList.Exchange)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.Exchange)) <> "" AndAlso mstrValueParameters(CInt(TradeList.Exchange)) <> "0" AndAlso mstrValueParameters(CInt(TradeList.Exchange)) <> "-1" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_Source)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.Exchange))))
            End If

            If Not mstrValueParameters(CInt(TradeList.Segment)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.Segment)) <> "" And mstrValueParameters(CInt(TradeList.Segment)) <> "0" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_Segment)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.Segment))))
            End If

            ' The symbol is a prefix match, with single quotes doubled. For example, "AB" becomes
            ' LIKE 'AB%'.
            If Not mstrValueParameters(CInt(TradeList.Symbol)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.Symbol)) <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_Symbol)
                lobjStrBuilder.Append(" LIKE ")
                lobjStrBuilder.Append("'")
                lobjStrBuilder.Append(mstrValueParameters(CInt(TradeList.Symbol)).Replace("'", "''"))
                lobjStrBuilder.Append("%")
                lobjStrBuilder.Append("'")
            End If

            If Not mstrValueParameters(CInt(TradeList.Market)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.Market)) <> "" AndAlso mstrValueParameters(CInt(TradeList.Market)) <> "0" AndAlso mstrValueParameters(CInt(TradeList.Market)) <> "-1" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_Market)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.Market))))
            End If

            If Not mstrValueParameters(CInt(TradeList.Series)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.Series)) <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_Series)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append("'")
                lobjStrBuilder.Append(mstrValueParameters(CInt(TradeList.Series)).ToUpper.Replace("'", "''"))
                lobjStrBuilder.Append("'")
            End If

            If Not mstrValueParameters(CInt(TradeList.InstrumentType)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.InstrumentType)) <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_InstrumentType)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append("'")
                lobjStrBuilder.Append(mstrValueParameters(CInt(TradeList.InstrumentType)).ToUpper.Replace("'", "''"))
                lobjStrBuilder.Append("'")
            End If

            If Not mstrValueParameters(CInt(TradeList.OptionType)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.OptionType)) <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_OptionType)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append("'")
                lobjStrBuilder.Append(mstrValueParameters(CInt(TradeList.OptionType)).ToUpper.Replace("'", "''"))
                lobjStrBuilder.Append("'")
            End If

            ' The account compares against the TRUSID column in upper case.
            If Not (mstrValueParameters(CInt(TradeList.Account))) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.Account)) <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(" TRUSID")
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.Account)).ToUpper))
            End If

            If mstrValueParameters(CInt(TradeList.ExpiryDate)) IsNot Nothing AndAlso mstrValueParameters(CInt(TradeList.ExpiryDate)).Trim <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_ExpiryDate)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.ExpiryDate)).Trim))
            End If

            If mstrValueParameters(CInt(TradeList.OrderNumber)) IsNot Nothing AndAlso mstrValueParameters(CInt(TradeList.OrderNumber)).Trim <> "" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_OrderNumber)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.OrderNumber)).Trim))
            End If

            If Not mstrValueParameters(CInt(TradeList.BuySellIndicator)) Is Nothing AndAlso mstrValueParameters(CInt(TradeList.BuySellIndicator)) <> "" And mstrValueParameters(CInt(TradeList.BuySellIndicator)) <> "0" Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_BuySellindicator)
                lobjStrBuilder.Append(" = ")
                lobjStrBuilder.Append(ToSqlLiteral(mstrValueParameters(CInt(TradeList.BuySellIndicator))))
            End If
            ' The date part is fetched only once and reused. If it is empty, no trade-time bound
            ' is added.
            If mstrFormattedtFortime.Length = 0 Then
                mstrFormattedtFortime = getformattedDate()
            End If
            If mstrFormattedtFortime.Length > 0 Then

                ' The trade time column is turned into a date before it is compared. For sources 7
                ' and 1 it counts seconds from 'Jan 1 1970' plus 19800; for any other source it
                ' counts seconds from 'Jan 1 1980'. The result is compared to the cached date plus
                ' the picker's long time string.
                If dtpTradeTime.Checked Then
                    lstrFullFormattedtime = mstrFormattedtFortime & " " & dtpTradeTime.Value.ToLongTimeString
                    If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                    lobjStrBuilder.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) >= '").Append(lstrFullFormattedtime).Append("'")
                End If
                If dtpToTradeTime.Checked Then
                    lstrFullFormattedtime = mstrFormattedtFortime & " " & dtpToTradeTime.Value.ToLongTimeString
                    If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")

                    lobjStrBuilder.Append(" DATEADD(s,").Append(Constants.TradeBean.f_TradeTime).Append(" + case when trsource = 7 or trsource = 1 then 19800 else 0 end,case when trsource = 7 or trsource = 1 then 'Jan  1 1970' else 'Jan  1 1980' end) <= '").Append(lstrFullFormattedtime).Append("'")
                End If
            End If

            ' A search for one trade adds exact matches on trade number, order number, user id,
            ' source and token. These come from the arguments, not from the value array.
            If pstrTrdNum.Length > 0 Then
                If lobjStrBuilder.Length > 0 Then lobjStrBuilder.Append(" AND ")
                lobjStrBuilder.Append(Constants.TradeBean.f_Number).Append(" = ").Append(ToSqlLiteral(pstrTrdNum))
                lobjStrBuilder.Append(" AND " & Constants.TradeBean.f_OrderNumber).Append(" = ").Append(ToSqlLiteral(pstrTrdOrdNumber))
                lobjStrBuilder.Append(" AND " & Constants.TradeBean.f_UsId).Append(" = ").Append(ToSqlLiteral(pstrUsId.Trim))
                lobjStrBuilder.Append(" AND " & Constants.TradeBean.f_Source).Append(" = ").Append(ToSqlLiteral(pstrExch.Trim))
                lobjStrBuilder.Append(" AND " & Constants.TradeBean.f_Token).Append(" = ").Append(ToSqlLiteral(pstrToken.Trim))
            End If

            lstrWhereClause = lobjStrBuilder.ToString

        Catch objException As Exception
            ' Any failure while building yields "", so the local query runs with no condition
            ' rather than failing.
            lstrWhereClause = ""

        End Try

        Return lstrWhereClause

    End Function

    ''' <summary>
    ''' Returns a plain integer, with an optional sign, unquoted; any other text is quoted with
    ''' single quotes doubled. For example, "42" gives 42, "-7" gives -7, "AB'C" gives 'AB''C', "
    ''' 42" gives ' 42' (spaces are not allowed), and Nothing gives ''.
    ''' </summary>
    Private Function ToSqlLiteral(ByVal pstrValue As String) As String
        Dim llngValue As Long
        If pstrValue Is Nothing Then
            pstrValue = ""
        End If
        If Long.TryParse(pstrValue, Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, llngValue) Then
            Return pstrValue
        End If
        Return "'" & pstrValue.Replace("'", "''") & "'"
    End Function
#End Region

    ''' <summary>
    ''' Connection provider for the local trade screen. It reopens the shared transaction connection
    ''' when it is missing or not open, then hands that same shared connection back.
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


#Region "Get Data By Calling the Servlet "
    ''' <summary>
    ''' The request is sent with RefreshForm as callback. Find stays disabled until RefreshForm
    ''' re-enables it, or until sending the request fails.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            ' Find stays disabled from here until RefreshForm runs, or until sending fails.
            ' AreButtonsDiabled reports this state.
            EnabledDisableButton(False)
            Dim lobjCallBack As HTTPRequestHelper.HTTPHelper.ResponseReturned = AddressOf RefreshForm
            ' The reply is delivered to RefreshForm with the same name and value arrays that
            ' SetTradeBookValues just filled.
            GetDataFromServer(Constants.OrderConstants.URL_LIST_INSTITUTIONAL_TRADE, mstrNameParameters, mstrValueParameters, False, lobjCallBack, False, "")

            Return True
        Catch objException As Exception
            Trace.WriteLine("frmInstitutionalClients GetDataByCallingServlet Exception" & objException.Message)
            ' Only a failure while sending re-enables Find here. A later failure inside the reply
            ' is handled in RefreshForm.
            EnabledDisableButton(True)
            Return False
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try


    End Function
#End Region

#Region "Refresh From Message"
    ''' <summary>
    ''' Callback for the search reply. It parses the reply, shows the server's error or posts the
    ''' new rows to the list, re-enables Find, then posts the status-bar refresh. The list updates
    ''' go through BeginInvoke, so they run later on the form's thread.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)

        Dim objRecord As RecordSplitter.RecordHelper
        Dim lobjResult As IAsyncResult
        Dim lobjDelegate As [Delegate]
        Dim lobjSetListMessage As SetDelegatedMessage
        ' Replies are ignored until Load has finished.
        If mblnLoadComplete Then
            If mblnisAutoRefresh Then
                ' The reply comes on the HTTP thread, so the trade is added on the form's thread.
                Me.BeginInvoke(New AddSingleTradeDelegate(AddressOf AddSingleTrade), New Object() {pstrResult})
            Else


                SyncLock Me
                    Try

                        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                        objRecord = New RecordSplitter.RecordHelper(pstrResult)
                        ClearStatusBar()

                        ' A positive status in field 0 of record 0 is an error. Field 1 then holds
                        ' the message to show, and the list is emptied.
                        If CInt(objRecord.getField(0, 0)) > 0 Then
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            MessageBox.Show(objRecord.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' ClearList, SetMessage and GetLablelNSetFocus are bound by their name
                            ' as a string. Renaming them, or changing them from a single
                            ' RecordHelper parameter, breaks this binding only at run time.
                            lobjDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                            If lobjDelegate IsNot Nothing Then
                                lobjSetListMessage = CType(lobjDelegate, SetDelegatedMessage)
                                lobjResult = BeginInvoke(lobjSetListMessage, New Object() {objRecord})
                            End If

                        Else
                            ' On success the whole list is replaced from the parsed reply, with
                            ' the call posted to the list control.
                            lobjDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me.ctlInheritedList, "SetMessage")
                            If lobjDelegate IsNot Nothing Then
                                lobjSetListMessage = CType(lobjDelegate, SetDelegatedMessage)
                                lobjResult = ctlInheritedList.BeginInvoke(lobjSetListMessage, New Object() {objRecord})
                            End If
                        End If
                        lobjDelegate = Nothing


                    Catch objException As Exception
                        Trace.WriteLine("frmInstitutionalClients RefreshForm Exception : " & objException.Message)
                    Finally

                        Me.Cursor = System.Windows.Forms.Cursors.Default
                        objRecord = Nothing

                        ' Runs on both paths, so Find is enabled again after every reply.
                        EnabledDisableButton(True)
                        ' Posted after the list update, so the totals are read from the new rows.
                        ' objRecord was set to Nothing just above, so this passes Nothing as the
                        ' unused argument.
                        lobjDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "GetLablelNSetFocus")
                        If lobjDelegate IsNot Nothing Then
                            lobjSetListMessage = CType(lobjDelegate, SetDelegatedMessage)
                            lobjResult = BeginInvoke(lobjSetListMessage, New Object() {objRecord})
                        End If
                    End Try
                End SyncLock
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on the form's thread for single-trade replies. It adds the trade, then restores the
    ''' cursor and the Find button, as RefreshForm does for full replies.
    ''' </summary>
    Private Sub AddSingleTrade(ByVal pstrResult As String)
        addTrdEntry(pstrResult)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        EnabledDisableButton(True)
    End Sub
#End Region

#Region "Clear StatusBar"
    ''' <summary>
    ''' Only the count, value and VWAP panels are cleared. The buy and sell panels keep their text,
    ''' which CalculateTotals later parses.
    ''' </summary>
    Private Sub ClearStatusBar()
        sbpTotal.Text = ""
        sbpValue.Text = ""
        sbpVWAP.Text = ""
    End Sub
#End Region

#Region "GetLable NSet Focus "
    ''' <summary>
    ''' Sets the focus
    ''' </summary>
    Private Sub GetLablelNSetFocus(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ' With at least one item, the count excludes the totals row, the totals are recomputed
        ' from scratch, and the first row is selected. The argument is not used.
        If ctlInheritedList.Items.Count > 0 Then
            sbpTotal.Text = "Tot. No. of Trades " & (ctlInheritedList.Items.Count - 1)
            SetTotalsToStatusBar()
            SetTotalBuySellQty()
            ctlInheritedList.Items(0).Selected = True
        End If
    End Sub
#End Region

#Region "SetTotals To StatusBar "
    ''' <summary>
    ''' Shows the totals row's traded value, then the VWAP: total value divided by VWAPTotal, to 4
    ''' places. It is shown only when both totals are non-zero and VWAPTotal is positive. Failures
    ''' are logged only.
    ''' </summary>
    Private Sub SetTotalsToStatusBar()
        Try
            Dim lstrTotalQty As String
            Dim lstrTotalTradedValue As String

            Dim llongVWAPVal As Long

            lstrTotalTradedValue = CType(GetValue(KeyMaps.KeyMapConstants.TOTALVALUE), String)
            lstrTotalQty = CType(GetValue(KeyMaps.KeyMapConstants.TOTALQTY), String)

            sbpValue.Text = "Total Traded Value = " & lstrTotalTradedValue
            ' sbpVWAP is blanked first, so a zero or failed VWAPTotal leaves it empty instead of
            ' showing a stale figure.
            If lstrTotalQty <> "" AndAlso lstrTotalTradedValue <> "" AndAlso CDbl(lstrTotalQty) <> 0 AndAlso CDbl(lstrTotalTradedValue) <> 0 Then
                sbpVWAP.Text = ""
                llongVWAPVal = VWAPTotal()
                If llongVWAPVal > 0 Then
                    sbpVWAP.Text = "VWAP = " & FormatNumber(CDbl(lstrTotalTradedValue) / llongVWAPVal, 4, TriState.True, TriState.UseDefault, TriState.UseDefault)
                End If
            End If

            ForceDoEvent()
        Catch objException As Exception
            Debug.WriteLine("There was as problem while setting the text of status bars." & objException.Message)
        End Try
    End Sub
#End Region

#Region "SetTotal BuySell Qty "
    ''' <summary>
    ''' Rescans every row and rewrites all six buy and sell panels. Unlike CalculateTotals, it does
    ''' not add onto earlier panel text. It needs the Buy/Sell and Qty columns; without either of
    ''' them, the panels are left unchanged.
    ''' </summary>
    Private Sub SetTotalBuySellQty()
        Dim lintSideColIndex As Integer = -1
        Dim lintQtyIndex As Integer = -1
        Dim lintValueIndex As Integer = -1
        Dim lintLotIndex As Integer = -1
        Dim lintInstTypeIndex As Integer = -1

        Dim llongTotalBuyQty As Long
        Dim llongTotalSellQty As Long
        Dim llongTotalBuyValue As Long
        Dim llongTotalSellValue As Long
        Dim lstrTotalSellQty As String
        Dim lstrTotalSellValue As String
        Dim lintLoopVar As Integer
        Dim lstrLotSize As String
        Dim lstrInstrumentype As String
        Try

            lintSideColIndex = ctlInheritedList.GetColumnIndex("Buy/Sell")
            lintQtyIndex = ctlInheritedList.GetColumnIndex("Qty")
            lintValueIndex = ctlInheritedList.GetColumnIndex("Value")
            lintLotIndex = ctlInheritedList.GetColumnIndex("MarketLot")
            lintInstTypeIndex = ctlInheritedList.GetColumnIndex("Inst Type")
            ' Lot size and instrument type come from row 0 only and apply to the averages of all
            ' rows. A hidden column leaves its value empty.
            lstrInstrumentype = ""
            If lintLotIndex > -1 Then lstrLotSize = ctlInheritedList.Items(0).SubItems(lintLotIndex).Text
            If lintInstTypeIndex > -1 Then lstrInstrumentype = ctlInheritedList.Items(0).SubItems(lintInstTypeIndex).Text
            If lintSideColIndex > -1 AndAlso lintQtyIndex > -1 Then

                ' The totals row is included in the scan, but it adds nothing as long as its
                ' Buy/Sell cell is neither BUY nor SELL.
                For lintLoopVar = 0 To ctlInheritedList.Items.Count - 1
                    lstrTotalSellQty = ctlInheritedList.Items(lintLoopVar).SubItems(lintQtyIndex).Text
                    If lintValueIndex > -1 Then
                        lstrTotalSellValue = ctlInheritedList.Items(lintLoopVar).SubItems(lintValueIndex).Text
                    End If
                    If ctlInheritedList.Items(lintLoopVar).SubItems(lintSideColIndex).Text.Trim.ToUpper = "BUY" Then
                        If lstrTotalSellQty IsNot Nothing AndAlso lstrTotalSellQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalSellQty) Then
                            ' CLng rounds each numeric cell to a whole number before it is added.
                            ' Empty or non-numeric cells are skipped.
                            llongTotalBuyQty += CLng(lstrTotalSellQty)
                        End If
                        If lstrTotalSellValue IsNot Nothing AndAlso lstrTotalSellValue.Trim.Length > 0 AndAlso IsNumeric(lstrTotalSellValue) Then
                            llongTotalBuyValue += CLng(lstrTotalSellValue)
                        End If
                    ElseIf ctlInheritedList.Items(lintLoopVar).SubItems(lintSideColIndex).Text.Trim.ToUpper = "SELL" Then
                        If lstrTotalSellQty IsNot Nothing AndAlso lstrTotalSellQty.Trim.Length > 0 AndAlso IsNumeric(lstrTotalSellQty) Then
                            llongTotalSellQty += CLng(lstrTotalSellQty)
                        End If
                        If lstrTotalSellValue IsNot Nothing AndAlso lstrTotalSellValue.Trim.Length > 0 AndAlso IsNumeric(lstrTotalSellValue) Then
                            llongTotalSellValue += CLng(lstrTotalSellValue)
                        End If
                    End If
                Next
                sbpTotalBuy.Text = "Tot.BuyQty = "
                sbpTotalSell.Text = "Tot.SellQty = "
                sbpTotalBuy.Text &= llongTotalBuyQty
                sbpTotalSell.Text &= llongTotalSellQty
                sbpTotalBuyValue.Text = "Tot.BuyValue = "
                sbpTotalSellValue.Text = "Tot.SellValue = "
                sbpTotalBuyValue.Text &= llongTotalBuyValue
                sbpTotalSellValue.Text &= llongTotalSellValue
                sbpBuyAvgPrc.Text = "BuyAvgPrc = "
                sbpSellAvgPrc.Text = "SellAvgPrc = "

                ' With a lot column, average = value / qty * lot / 1000000 to 4 places for CUR
                ' types, or / 10000 to 2 places otherwise. For example, buy value 2500000, qty 10
                ' and lot 1 give 25.00. A side with zero quantity shows 0.
                If lstrLotSize IsNot Nothing AndAlso lstrLotSize.Trim.Length > 0 Then
                    If llongTotalBuyQty > 0 Then
                        If lstrInstrumentype.Trim.Length > 0 AndAlso lstrInstrumentype.ToUpper.IndexOf("CUR") > 0 Then
                            sbpBuyAvgPrc.Text &= FormatNumber(llongTotalBuyValue / llongTotalBuyQty * CInt(lstrLotSize) / 1000000, 4, , , )
                        Else
                            sbpBuyAvgPrc.Text &= FormatNumber(llongTotalBuyValue / llongTotalBuyQty * CInt(lstrLotSize) / 10000, 2, , , )
                        End If

                    Else
                        sbpBuyAvgPrc.Text &= 0
                    End If
                    If llongTotalSellQty > 0 Then
                        If lstrInstrumentype.Trim.Length > 0 AndAlso lstrInstrumentype.ToUpper.IndexOf("CUR") > 0 Then
                            sbpSellAvgPrc.Text &= FormatNumber(llongTotalSellValue / llongTotalSellQty * CInt(lstrLotSize) / 1000000, 4, , , )
                        Else
                            sbpSellAvgPrc.Text &= FormatNumber(llongTotalSellValue / llongTotalSellQty * CInt(lstrLotSize) / 10000, 2, , , )
                        End If

                    Else
                        sbpSellAvgPrc.Text &= 0
                    End If
                Else

                    ' Without a lot column, the average is plain value divided by quantity, to 2
                    ' places. For example, 2500 / 10 gives 250.00.
                    If llongTotalBuyQty > 0 Then
                        sbpBuyAvgPrc.Text &= FormatNumber(llongTotalBuyValue / llongTotalBuyQty, 2, , , )
                    Else
                        sbpBuyAvgPrc.Text &= 0
                    End If
                    If llongTotalSellQty > 0 Then
                        sbpSellAvgPrc.Text &= FormatNumber(llongTotalSellValue / llongTotalSellQty, 2, , , )
                    Else
                        sbpSellAvgPrc.Text &= 0
                    End If

                End If
            End If

        Catch objException As Exception
            Debug.WriteLine(" Error in GetTotalBuySellQty ." & objException.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Sums quantity times lot over every row except the last (the totals row). This gives the
    ''' divisor for VWAP. For example, rows (10, 50) and (4, 50) give 700, and with a total value of
    ''' 1400000 the VWAP is 2000.0000.
    ''' </summary>
    Private Function VWAPTotal() As Long
        Try
            Dim VWAPVal As Double
            Dim Qty As Long

            Dim ListPrice As Long
            Dim lsngarListQtyClm As Short
            Dim lintListvalueIndex As Short
            Dim lintListQtyIndex As Short

            ' lintListvalueIndex holds the TOTALQTY column and lsngarListQtyClm holds the
            ' MARKETLOT column, both taken from the key map.
            lintListvalueIndex = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName))
            lsngarListQtyClm = CShort(ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKETLOT, ""), KeyMaps.FormColumnMap).ActualColumnName))
            ListPrice = 0
            Qty = 0
            VWAPVal = 0
            ' A lot index of -999 skips the sum, and 0 is returned.
            If Not lsngarListQtyClm = -999 Then
                If ctlInheritedList.Items.Count > 1 Then
                    ' A list with only the totals row, or an empty list, sums nothing and returns
                    ' 0.
                    For lintListQtyIndex = 0 To CShort(ctlInheritedList.Items.Count - 2)
                        Qty = CLng(ctlInheritedList.Items(lintListQtyIndex).SubItems(lintListvalueIndex).Text)
                        ListPrice = CLng(ctlInheritedList.Items(lintListQtyIndex).SubItems(lsngarListQtyClm).Text)
                        VWAPVal = VWAPVal + (Qty * ListPrice)
                    Next lintListQtyIndex
                End If

            End If
            Return CLng(VWAPVal)
        Catch objException As Exception
            ' Any non-numeric cell or missing column makes the whole result 0, and
            ' SetTotalsToStatusBar then shows no VWAP.
            Return 0
        End Try
    End Function

#Region "Clear List"
    ''' <summary>
    ''' Error path target for RefreshForm, bound by name. The argument exists only to match
    ''' SetDelegatedMessage.
    ''' </summary>
    Private Sub ClearList(ByVal pobjDumpVariable As RecordSplitter.RecordHelper)
        ctlInheritedList.Items.Clear()
    End Sub
#End Region

#Region "Commandd Find Click "
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' A manual Find always reloads the whole list from the search control and does not apply
        ' the account prefix.
        mblnisAutoRefresh = False
        FindTrades(True, False)
    End Sub
#End Region

#Region "Form Load "
    ''' <summary>
    ''' Prepares the form: book types, permission defaults, search defaults, request names, the
    ''' local-database flag, and the refresh subscription. It runs an initial search only when the
    ''' BookAutoRefresh setting is true, and marks the form loaded at the end.
    ''' </summary>
    Private Sub frmInstitutionalClients_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lintcount As Integer
        Dim loObjAppSettings As System.Configuration.AppSettingsReader

        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            pnlButtons.BackgroundImage = New System.Drawing.Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        ' Length counts every element of the two-column array. 6 / 2 - 1 gives 2, so rows 0 to 2
        ' are listed.
        For lintcount = 0 To CInt(mStrBookType.Length / 2 - 1)
            cboBookType.Items.Add(mStrBookType(lintcount, 1))
        Next
        cboPermission.SelectedIndex = 0
        cboBookType.SelectedIndex = 0
        ' Member type "T" hides approve and reject. cboPermission_SelectedIndexChanged shows them
        ' again only for "C".
        If gstrExchLimitMemType.Trim.ToUpper = "T" Then
            btnAllowTrade.Visible = False
            btnDisAllowTrade.Visible = False
        End If
        ' SetNameParameters, called below, assigns slot 0 again (the Exchange slot), so this name
        ' does not survive.
        mstrNameParameters(0) = Constants.UserConstants.PARAMUSERLOGINID
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_TRADES
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(ctlSearchControl)
        ctlSearchControl.Focus()
        Me.AcceptButton = cmdFind
        SetNameParameters()
        sbarStatusBar.Visible = True
        ' The list's local-database mode is decided per user and back-office id when the form
        ' loads.
        ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        AddHandler Me.txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' A partial download elsewhere triggers a full reload through
        ' HandleTradeBookRefreshAfterPartialDownload.
        AddHandler gfrmMDIMain.RefreshTradeBookAfterPartialDownload, AddressOf HandleTradeBookRefreshAfterPartialDownload

        ShowDockableMsgPnl(Me, pnlSearch, "InstitutionalTradeBook Search.", 3, pnlSearchResult, dockmanger)

        loObjAppSettings = New System.Configuration.AppSettingsReader
        Try
            ' A missing or non-boolean setting throws, is logged, and skips the initial search.
            If CBool(loObjAppSettings.GetValue("BookAutoRefresh", GetType(Boolean))) Then
                FindTrades(True, True)
            End If
        Catch objException As Exception
            Debug.WriteLine("frmInstitutionalClients : " & objException.Message)
        Finally
            loObjAppSettings = Nothing
        End Try
        ' Set after the initial FindTrades. A reply that comes back before this line is ignored by
        ' RefreshForm.
        mblnLoadComplete = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
    End Sub
#End Region

#Region "Columm Resize Position Complete"
    ''' <summary>
    ''' After the columns are resized or moved, the local screen is told about the new settings, and
    ''' the list is fetched again so that field placement matches the new layout.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If (gblnLDBAll OrElse gblnLDBSelf) AndAlso mobjTradeScreen IsNot Nothing Then
            mobjTradeScreen.ColumnSettingChanged()
        End If
        FindTrades(True, True)
    End Sub
#End Region

#Region "Cancle Click"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
#End Region

#Region "frmClosing "
    ''' <summary>
    ''' Closing is cancelled and the form is only hidden, so the same instance and its subscriptions
    ''' live on. It is removed from the pop-up switch list unless the main window itself is closing.
    ''' </summary>
    Private Sub frmInstitutionalClients_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        If Not gblnMDIClosing Then
            gfrmSwitchPopupWinColl.Remove("frmInstitutionalClients")
        End If

        mblnDockpnlstate = False
        ' Cancelling keeps the form alive. The next time it is shown, the search panel starts
        ' collapsed because mblnDockpnlstate was reset.
        e.Cancel = True
    End Sub
#End Region
#Region "Save ClickL"
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Writes the list's current contents to a text file through the list control.
        ctlInheritedList.SaveToTextFile(False)
    End Sub
#End Region
#Region "CheckAuthorityOfUser"
    ''' <summary>
    ''' Fetches the logged-in user's details synchronously, with no callback. Returns True only when
    ''' the USFlags field of record 3 is positive and has the bit given by the mask 536870912 set.
    ''' Every other path falls off the end, and the function returns the default False.
    ''' </summary>
    Private Function CheckAuthorityOfUser() As Boolean
        Dim larrNameParam(3) As String
        Dim larrValuesParam(3) As String
        larrNameParam(0) = Constants.UserBean.f_Id
        larrValuesParam(0) = CStr(gobjUtilityLoginDetails.UserId)
        Dim lstrMessage As String = GetDataFromServer(Constants.UserConstants.SERVLET_GET_USER_DETAILS, larrNameParam, larrValuesParam, False, Nothing, False, "")
        Dim lrechelpTemp As RecordSplitter.RecordHelper
        lrechelpTemp = New RecordSplitter.RecordHelper(lstrMessage)
        If lrechelpTemp.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            Dim lstrUsflag As String
            lstrUsflag = lrechelpTemp.getFieldByName(3, "USFlags")
            If Not lstrUsflag Is Nothing AndAlso lstrUsflag.Trim.Length > 0 AndAlso CDbl(lstrUsflag) > 0 Then
                ' CLng of a value above the Long range throws. This function has no handler for
                ' that.
                If (CLng(lstrUsflag) And 536870912L) <> 0 Then
                    Return True
                End If
            End If
        Else
            Debug.WriteLine("There was some error while fetching user's detail at the time of Trade Modification")
        End If
    End Function
#End Region
#Region "Copy Order Number In ClipBoard "
    ''' <summary>
    ''' Copies the selected row's "Ord. No" cell. If that column is not shown, the user is asked to
    ''' add it.
    ''' </summary>
    Public Sub CopyOrderNumerInClipBoard()
        Dim lintOrdNoIndex As Integer = -1
        Dim lstrordNo As String
        If ctlInheritedList.SelectedItems.Count > 0 Then
            lintOrdNoIndex = ctlInheritedList.GetColumnIndex("Ord. No")
            If lintOrdNoIndex > -1 Then
                lstrordNo = ctlInheritedList.SelectedItems(0).SubItems(lintOrdNoIndex).Text
                If lstrordNo IsNot Nothing AndAlso lstrordNo.Trim.Length > 0 Then
                    Clipboard.SetDataObject(lstrordNo)
                End If
            Else
                MessageBox.Show(" Please select OrderNumber Column from Select Column Option.", " Order Number Column ", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
        Else
            MessageBox.Show(" Please select a Trade Record. ", " No record Selected.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region
#Region "Copy TradeNumer In ClipBoard "
    ''' <summary>
    ''' The trade number is taken from the first column of the first selected row.
    ''' </summary>
    Public Sub CopyTradeNumerInClipBoard()
        Dim lintTradeNum As Integer = -1
        Dim lstrTradeNum As String
        If ctlInheritedList.SelectedItems.Count > 0 Then

            lintTradeNum = 0
            lstrTradeNum = ctlInheritedList.SelectedItems(0).SubItems(lintTradeNum).Text
            If lstrTradeNum IsNot Nothing AndAlso lstrTradeNum.Trim.Length > 0 Then
                Clipboard.SetDataObject(lstrTradeNum)
            End If

        Else
            MessageBox.Show(" Please select a Trade Record. ", " No record Selected.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region
#Region "Enabled And Disable Buttons "
    ''' <summary>
    ''' Only the Find button is toggled. The approve and reject handlers also use it to block a new
    ''' search while they run.
    ''' </summary>
    Private Sub EnabledDisableButton(ByVal pblnEnabled As Boolean)
        cmdFind.Enabled = pblnEnabled

    End Sub
#End Region
    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()

    End Sub

#Region "Are Buttons Diabled"
    ''' <summary>
    ''' True while a search or approval call has Find disabled.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If cmdFind.Enabled = False Then
            Return True
        End If
        Return False
    End Function
#End Region


#Region "Set Name Parameters"
    ''' <summary>
    ''' Fills the request names by TradeList slot. This must run before the first search, because
    ''' GetDataFromServer pairs these names with the values in the same slots.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(CInt(TradeList.Exchange)) = Constants.SearchConstants.PARAMEXCHANGE
        mstrNameParameters(CInt(TradeList.Segment)) = Constants.SearchConstants.PARAMSEGMENT
        mstrNameParameters(CInt(TradeList.Token)) = Constants.SearchConstants.PARAMTOKEN
        mstrNameParameters(CInt(TradeList.Symbol)) = Constants.SearchConstants.PARAMSYMBOL
        mstrNameParameters(CInt(TradeList.Series)) = Constants.SearchConstants.PARAMSERIES
        mstrNameParameters(CInt(TradeList.Market)) = Constants.SearchConstants.PARAMMARKET
        mstrNameParameters(CInt(TradeList.InstrumentType)) = Constants.SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(CInt(TradeList.OptionType)) = Constants.SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(CInt(TradeList.User)) = Constants.SearchConstants.PARAMUSER
        mstrNameParameters(CInt(TradeList.Account)) = Constants.SearchConstants.PARAMACCOUNT
        mstrNameParameters(CInt(TradeList.IntraDay)) = Constants.SearchConstants.PARAMINTRADAY
        mstrNameParameters(CInt(TradeList.BuySellIndicator)) = Constants.SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(CInt(TradeList.Group)) = Constants.SearchConstants.PARAMGROUP
        mstrNameParameters(CInt(TradeList.BookType)) = Constants.TradeBean.f_BookType
        mstrNameParameters(CInt(TradeList.Aggregate)) = Constants.SearchConstants.PARAMAGGREGATE
        mstrNameParameters(CInt(TradeList.ExpiryDate)) = Constants.SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(CInt(TradeList.OrderNumber)) = Constants.SearchConstants.PARAMORDERNUMBER
        mstrNameParameters(CInt(TradeList.TRNumber)) = Constants.TradeBean.f_Number

        mstrNameParameters(CInt(TradeList.TradeTime)) = Constants.SearchConstants.PARAMTRADETIME
        mstrNameParameters(CInt(TradeList.ToTradeTime)) = "ToTradeTime"
        mstrNameParameters(CInt(TradeList.Permission)) = "PERMISSION"
        mstrNameParameters(CInt(TradeList.MemberType)) = "MEMBERTYPE"

    End Sub

#End Region

#Region "Set Value Parameters From Control "
    ''' <summary>
    ''' With a trade number, the passed user id, exchange, token and order number replace the
    ''' account, exchange, token and order values from the search control. Without one, everything
    ''' comes from the controls and txtOrderNumber. Time bounds are sent only when their picker is
    ''' checked.
    ''' </summary>
    Private Sub SetValueParametersFromControl(Optional ByVal pstrTrNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "")
        If pstrTrNum.Length > 0 Then
            ' Expiry and strike are passed as "", and the long expiry date from the search control
            ' is used instead.
            SetTradeBookValues(pstrUsId.Trim, pstrExch.Trim, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, pstrToken, ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, CStr(ctlSearchControl.SelectedLongExpiryDate), pstrTrdOrdNum, pstrTrNum.Trim, CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))
        Else
            SetTradeBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, mStrBookType(cboBookType.SelectedIndex, 0), ctlSearchControl.SelectedAggregate, Nothing, CStr(ctlSearchControl.SelectedLongExpiryDate), txtOrderNumber.Text, "", CStr(IIf(dtpTradeTime.Checked, dtpTradeTime.Value.ToLongTimeString, "")), CStr(IIf(dtpToTradeTime.Checked, dtpToTradeTime.Value.ToLongTimeString, "")))

        End If
        mstrValueParameters(CInt(TradeList.User)) = CStr(gobjUtilityLoginDetails.UserId)  ' set the logged in user

    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the whole value array from the arguments and from the current search-control
    ''' filters. Every slot is emptied first, so values from an earlier search never carry over.
    ''' </summary>
    Private Sub SetTradeBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String, ByVal pstrTrNumber As String, ByVal pstrTradeTime As String, ByVal pstrToTradeTime As String)

        ' These copies drive checkForFilter for broadcast trades. They always come from the search
        ' control, whatever the arguments say.
        mstrFilterParam(0) = ctlSearchControl.selectedExchange
        mstrFilterParam(1) = ctlSearchControl.SelectedAccount
        mstrFilterParam(2) = ctlSearchControl.SelectedSymbol
        mstrFilterParam(3) = ctlSearchControl.SelectedDisplayExpiryDate

        Dim lintCount As Integer
        ' After this loop every slot holds "". The Exchange and Account checks below therefore
        ' always take the argument.
        For lintCount = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(lintCount) = ""
        Next
        ' An empty group defaults to "Y" and an empty aggregate to "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then
            pstrGroup = "Y"
        End If
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then
            pstrAggregate = "N"
        End If
        ' After the clearing loop this slot is always "", so the exchange argument is always
        ' stored.
        If (Not mstrValueParameters(CInt(TradeList.Exchange)) Is Nothing) Then

            If mstrValueParameters(CInt(TradeList.Exchange)).Length = 0 Then
                mstrValueParameters(CInt(TradeList.Exchange)) = pstrExchangeId
            End If
        Else
            mstrValueParameters(CInt(TradeList.Exchange)) = pstrExchangeId
        End If
        mstrValueParameters(CInt(TradeList.Segment)) = pstrSegmentId
        mstrValueParameters(CInt(TradeList.Token)) = pstrToken

        mstrValueParameters(CInt(TradeList.Symbol)) = pstrSymbol
        mstrValueParameters(CInt(TradeList.Series)) = pstrSeries
        mstrValueParameters(CInt(TradeList.Market)) = pstrMarketId
        mstrValueParameters(CInt(TradeList.InstrumentType)) = pstrInstrumentType
        mstrValueParameters(CInt(TradeList.OptionType)) = pstrOptionType

        mstrValueParameters(CInt(TradeList.IntraDay)) = pstrIntraDay
        mstrValueParameters(CInt(TradeList.BuySellIndicator)) = pstrBuySellIndicator
        mstrValueParameters(CInt(TradeList.Group)) = pstrGroup
        mstrValueParameters(CInt(TradeList.BookType)) = pstrBookType
        mstrValueParameters(CInt(TradeList.Aggregate)) = pstrAggregate
        mstrValueParameters(CInt(TradeList.User)) = CStr(gobjUtilityLoginDetails.UserId)  ' set the logged in user

        ' With a local database, a non-empty back-office id becomes a user id. Users without
        ' sub-users use their own id; others look up the sub-user for that back-office id. An
        ' empty back-office id leaves Account as "".
        If gblnLDBSelf OrElse gblnLDBAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then

                    mstrValueParameters(CInt(TradeList.Account)) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(CInt(TradeList.Account)) = LDB.User.GetUserId(gobjUserTransConn, gobjUtilityLoginDetails.UserId, pstrBackOfficeId)
                End If

            End If

        Else
            If Not mstrValueParameters(CInt(TradeList.Account)) Is Nothing Then

                If mstrValueParameters(CInt(TradeList.Account)).Length = 0 Then

                    mstrValueParameters(CInt(TradeList.Account)) = pstrBackOfficeId
                End If
            Else
                mstrValueParameters(CInt(TradeList.Account)) = pstrBackOfficeId
            End If
        End If
        ' A long expiry date of 0 leaves the expiry slot empty, which means any expiry. CDbl
        ' throws on text that is not a number.
        If CDbl(pstrLongExpiryDate) <> 0 Then
            mstrValueParameters(CInt(TradeList.ExpiryDate)) = pstrLongExpiryDate
        End If
        mstrValueParameters(CInt(TradeList.OrderNumber)) = pstrOrderNumber
        mstrValueParameters(CInt(TradeList.TRNumber)) = pstrTrNumber


        mstrValueParameters(CInt(TradeList.TradeTime)) = pstrTradeTime
        mstrValueParameters(CInt(TradeList.ToTradeTime)) = pstrToTradeTime

        ' The three permission texts map to P, A and R. Any other text leaves Permission as "".
        If cboPermission.Text.Trim = "Pending Approval" Then
            mstrValueParameters(CInt(TradeList.Permission)) = "P"
        ElseIf cboPermission.Text.Trim = "Approved" Then
            mstrValueParameters(CInt(TradeList.Permission)) = "A"
        ElseIf cboPermission.Text.Trim = "Rejected" Then
            mstrValueParameters(CInt(TradeList.Permission)) = "R"
        End If

        mstrValueParameters(CInt(TradeList.MemberType)) = gstrExchLimitMemType


    End Sub

#Region "Open Trade Book "
    ''' <summary>
    ''' </summary>
    ''' <Param>pstrBackOfficeId
    ''' pstrExchangeId
    ''' pstrMarketId
    ''' pstrSegmentId
    ''' pstrToken
    ''' pstrSymbol
    ''' pstrSeries
    ''' pstrInstrumentType
    ''' pstrExpiryDate
    ''' pstrStrikePrice
    ''' pstrOptionType
    ''' pstrBuySellIndicator
    ''' pstrIntraDay
    ''' pstrGroup
    ''' pstrBookType
    ''' pstrAggregate
    ''' pstrStatus as Nothing</Param>
    Public Sub OpenTradeBook(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, ByVal pstrSegmentId As String, ByVal pstrToken As String, ByVal pstrSymbol As String, ByVal pstrSeries As String, ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String, ByVal pstrGroup As String, ByVal pstrBookType As String, ByVal pstrAggregate As String, ByVal pstrStatus As String)

        ' Public entry used to open the book with preset filters. Id "0" for exchange, market or
        ' segment selects "ALL". An empty account falls back to the back-office prefix. Both time
        ' bounds are unchecked before the search runs.
        SetSymbol = pstrSymbol
        SetSeries = pstrSeries

        ' Ids other than "0" are turned into display strings, because the search control selects
        ' by display text.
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

        ' When a non-empty id is given, the account is read back from the control after it is set,
        ' so pstrBackOfficeId holds whatever the control accepted.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then
            pstrBackOfficeId = ""
        End If
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If
        ' Unchecking both pickers drops any trade-time bound from the new search.
        dtpToTradeTime.Checked = False
        dtpTradeTime.Checked = False

        SetTradeBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, pstrToken, pstrSymbol, pstrSeries, pstrInstrumentType, pstrExpiryDate, pstrStrikePrice, pstrOptionType, pstrBuySellIndicator, pstrIntraDay, pstrGroup, pstrBookType, pstrAggregate, pstrStatus, CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing, "", "", "")
        ' FindTrades is called with True, so the value array is rebuilt from the search control
        ' settings made above, replacing what SetTradeBookValues just stored.
        FindTrades(True, False)

    End Sub

#End Region

#Region "Handle TradeBook Refresh AfterPartial Download "
    ''' <summary>
    ''' The event may be raised off the form's thread, so the reload is posted with BeginInvoke. If
    ''' posting fails (for example, with no window handle), it is only logged.
    ''' </summary>
    Private Sub HandleTradeBookRefreshAfterPartialDownload()
        Try
            Dim lobjRefreshBook As New RefreshBook(AddressOf RefreshTradeBook)
            BeginInvoke(lobjRefreshBook)
        Catch objException As Exception
            Debug.WriteLine("Error in HandleTradeBookRefreshAfterPartialDownload " & objException.Message)
            Debug.WriteLine("Error in HandleTradeBookRefreshAfterPartialDownload " & objException.StackTrace)
        End Try


    End Sub
#End Region

#Region "Refresh TradeBook "
    Private Sub RefreshTradeBook()
        FindTrades(True, True)
    End Sub
#End Region

#Region "Open TradeBook "
    ''' <summary>
    ''' Opens the book for all exchanges, markets and segments, with no other filter.
    ''' </summary>
    Private Sub OpenTradeBook(ByVal pobjEvents As System.Windows.Forms.KeyEventArgs)
        OpenTradeBook("", "0", "0", "0", "", "", "", "", "", "", "", "", "", "", "", "", "")

    End Sub

#End Region

#Region "Implementation of the IBase Interface"

    ''' <summary>
    ''' Get Value for a particular Key Name
    ''' </summary>
    ''' <param name="pstrName">Name for which value is Required</param>
    ''' <returns>Value of the attribute against a particular key</returns>
    Public Overloads Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        ' Answers key-map lookups for other screens. The key name maps to a column, and that
        ' column's value is read from the selected row. Exchange, market and segment texts are
        ' converted to ids, KEY is built as token^exchange^market, and TOTALVALUE and TOTALQTY
        ' come from the totals row. It returns Nothing for an empty name, no key-map controller,
        ' an unmapped key, or any exception.
        Dim lobjValue As Object = Nothing
        Dim lstrColumnName As String = ""
        Dim lblnFlag As Boolean = False
        Try

            If Not pstrName Is Nothing AndAlso pstrName.Trim.Length > 0 Then
                If Not gobjKeyMapController Is Nothing Then
                    Dim lobjColumnMap As KeyMaps.FormColumnMap = CType(MyBase.GetValue(pstrName, ""), KeyMaps.FormColumnMap)
                    If Not lobjColumnMap Is Nothing Then
                        lstrColumnName = lobjColumnMap.ActualColumnName
                        lblnFlag = True
                    End If
                End If
                If lblnFlag = True Then
                    Select Case pstrName.Trim.ToUpper
                        Case KeyMaps.KeyMapConstants.EXCHANGE.ToUpper
                            Dim lstrExchange As String
                            lstrExchange = CStr(ctlInheritedList.GetSelectedValue(lstrColumnName))
                            lobjValue = gobjUtilityEMS.GetExchangeId(lstrExchange)
                        ' The market id is reached through the segment. The shown text is first
                        ' turned into a segment id, and the market is then looked up from that id.
                        ' An empty segment id yields Nothing.
                        Case KeyMaps.KeyMapConstants.MARKET.ToUpper
                            Dim lstrMarket As String
                            lstrMarket = CStr(ctlInheritedList.GetSelectedValue(lstrColumnName))
                            lstrMarket = gobjUtilityEMS.GetSegmentId(lstrMarket)
                            If Not lstrMarket Is Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                lobjValue = CStr(gobjUtilityEMS.GetMarketIDBasedOnSegmentId(lstrMarket))
                            End If
                        Case KeyMaps.KeyMapConstants.SEGMENT.ToUpper
                            Dim lstrSegment As String
                            lstrSegment = CStr(ctlInheritedList.GetSelectedValue(lstrColumnName))
                            lobjValue = gobjUtilityEMS.GetSegmentId(lstrSegment)
                        Case KeyMaps.KeyMapConstants.TOKEN.ToUpper
                            Dim lstrToken As String
                            lstrToken = CStr(ctlInheritedList.GetSelectedValue(lstrColumnName))
                            lobjValue = lstrToken

                        ' All three parts must be non-empty. For example, token 1234, exchange 1
                        ' and market 2 give "1234^1^2"; if any part is missing, the result is
                        ' Nothing.
                        Case KeyMaps.KeyMapConstants.KEY
                            Dim lstrToken As String = CStr(GetValue(KeyMaps.KeyMapConstants.TOKEN))
                            Dim lstrExchange As String = CStr(GetValue(KeyMaps.KeyMapConstants.EXCHANGE))
                            Dim lstrMarket As String = CStr(GetValue(KeyMaps.KeyMapConstants.MARKET))
                            If lstrToken IsNot Nothing AndAlso lstrToken.Trim.Length > 0 AndAlso lstrExchange IsNot Nothing AndAlso lstrExchange.Trim.Length > 0 AndAlso lstrMarket IsNot Nothing AndAlso lstrMarket.Trim.Length > 0 Then
                                lobjValue = lstrToken & "^" & lstrExchange & "^" & lstrMarket
                            End If

                        ' Reads the totals row (the last item). The result is 0 when the list is
                        ' empty and "" when the column is not shown.
                        Case KeyMaps.KeyMapConstants.TOTALVALUE
                            lobjValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                Dim lintIndex As Integer = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If lintIndex >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintIndex).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case KeyMaps.KeyMapConstants.TOTALQTY
                            lobjValue = 0
                            If ctlInheritedList.Items.Count > 0 Then
                                Dim lintIndex As Integer = ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
                                If lintIndex >= 0 Then
                                    lobjValue = ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(lintIndex).Text
                                Else
                                    lobjValue = ""
                                End If
                            End If

                        Case Else
                            lobjValue = ctlInheritedList.GetSelectedValue(lstrColumnName)
                    End Select
                End If
            End If
        Catch objException As Exception
            Debug.WriteLine("Error in frmInstitutionalClients.GetValue : " & objException.Message)
        End Try

        Return lobjValue
    End Function
#End Region

#Region "Set Active Control "
    ''' <summary>
    ''' When the global flag asks for it, the account filter is blanked on every activation. Focus
    ''' then goes to the list.
    ''' </summary>
    Private Sub frmInstitutionalClients_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If gblnSetBlankBankOfficeId Then
            ctlSearchControl.SelectedAccount = ""

        End If
        ctlInheritedList.Focus()
    End Sub
#End Region

#Region "Open Market Watch "
    ''' <summary>
    ''' Opens a temporary market watch named "Trades" for the selected rows. It only opens when at
    ''' least one row resolves to a scrip.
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

#End Region

#Region "Populate Scrip Coll "
    ''' <summary>
    ''' Reads exchange, market and token from every selected row, converts them to ids and collects
    ''' one scrip for each distinct token^exchange^market key. The result is kept in mobjScripColl,
    ''' which OpenMarketWatch reads.
    ''' </summary>
    Private Function PopulateScripColl() As Utilities.ScriptCollection
        Dim larrAddedKeys As New ArrayList

        Dim lstrFormatString As String
        Dim lstrMarket(), lstrToken() As String
        Dim lstrMarketId As String
        Dim lstrExchId As String
        Dim lstrExchangeId() As String
        Dim lobjScript As Utilities.IScript

        lstrExchangeId = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.EXCHANGE, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrMarket = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.MARKET, ""), KeyMaps.FormColumnMap).ActualColumnName)
        lstrToken = ctlInheritedList.GetAllTheSelectedValues(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOKEN, ""), KeyMaps.FormColumnMap).ActualColumnName)

        mobjScripColl = New Utilities.ScriptCollection

        ' A Nothing in the first element means one of the three columns is not shown. The user is
        ' then told which columns to add.
        If lstrExchangeId(0) IsNot Nothing AndAlso lstrMarket(0) IsNot Nothing AndAlso lstrToken(0) IsNot Nothing Then


            For i As Integer = 0 To lstrExchangeId.Length - 1
                If lstrExchangeId(i).Trim.Length > 0 AndAlso lstrMarket(i).Trim.Length > 0 AndAlso lstrToken(i).Trim.Length > 0 Then
                    lstrExchId = gobjUtilityEMS.GetExchangeId(lstrExchangeId(i).Trim)
                    lstrMarketId = gobjUtilityEMS.GetMarketId(lstrMarket(i).Trim)
                    lstrFormatString = lstrToken(i).Trim & "^" & lstrExchId & "^" & lstrMarketId
                    ' Duplicate selections of the same scrip are added only once. Rows whose scrip
                    ' lookup returns Nothing are skipped.
                    If Not larrAddedKeys.Contains(lstrFormatString) Then
                        larrAddedKeys.Add(lstrFormatString)

                        lobjScript = gobjUtilityScript.GetScript(CInt(lstrExchId), CLng(lstrToken(i).Trim), CInt(lstrMarketId))
                        If Not lobjScript Is Nothing Then
                            mobjScripColl.Add(lobjScript)
                        End If
                    End If
                End If
            Next
        Else
            MessageBox.Show("Please select Exchange,Segment and Token Columns from the SelectColumn option.", MyText, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

#End Region


#Region "frmKeyDown "
    ''' <summary>
    ''' Escape closes (hides) the form only when it has no multi-form owner, or just switches
    ''' windows when books are frozen. Delete does nothing. Ctrl+Tab switches windows, F5 toggles
    ''' the search panel, and every other key goes to the main window.
    ''' </summary>
    Private Sub frmInstitutionalClients_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If (e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing) Then
                If gblnFeezeKeyBooks = False Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)

                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            Call ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' After toggling, focus goes to the exchange field if the panel is now open, or back
            ' to the form if it is closed.
            ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
#End Region

    Private Sub frmInstitutionalClients_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ctlInheritedList.Focus()
    End Sub


#Region "Transfer Position "
    ''' <summary>
    ''' Each button opens the transfer dialog modally, with the buy or sell value constant choosing
    ''' the side.
    ''' </summary>
    Private Sub btnTransferBuyPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransferBuyPosition.Click
        Dim lfrmtransfer As New frmTransferInstitutionalPosition(CInt(Constants.General.BUY_VALUE))
        lfrmtransfer.ShowDialog()
    End Sub
    Private Sub btnTransferSellPosition_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTransferSellPosition.Click
        Dim lfrmtransfer As New frmTransferInstitutionalPosition(CInt(Constants.General.SELL_VALUE))
        lfrmtransfer.ShowDialog()

    End Sub
#End Region

#Region "Allow Trade Model "
    ''' <summary>
    ''' Sends the first-column ids of all checked rows to InstTrades_AppRej with ActionType "A". A
    ''' positive status shows the server's message. The reason is reset, and Find re-enabled, on
    ''' every path.
    ''' </summary>
    Private Sub btnAllowTrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllowTrade.Click
        Dim Counter As Integer
        Dim lstrActionType(5) As String
        Dim lstrActionValue(5) As String
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            If ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a trade for Approval", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            Else
                Dim lstridvalue As String
                Dim lobjstrbuildertransferid As New StringBuilder
                EnabledDisableButton(False)

                ' The ids are joined with commas, and the trailing comma is removed. For example,
                ' 101 and 102 give "101,102".
                For Counter = 0 To ctlInheritedList.CheckedItems.Count - 1
                    lobjstrbuildertransferid.Append(ctlInheritedList.CheckedItems(Counter).SubItems(0).Text.Trim)
                    lobjstrbuildertransferid.Append(",")
                Next Counter
                lobjstrbuildertransferid.Remove(lobjstrbuildertransferid.Length - 1, 1)

                lstrActionType(0) = Constants.TradeBean.f_Id
                lstrActionValue(0) = lobjstrbuildertransferid.ToString
                lstrActionType(1) = "ActionType"
                lstrActionValue(1) = "A"
                ' Called synchronously with no callback, so the form waits for the reply. The list
                ' is not reloaded afterwards.
                lstridvalue = GetDataFromServer("InstTrades_AppRej", lstrActionType, lstrActionValue, False, Nothing, False, "")
                Dim lobjRecordhelper As New RecordSplitter.RecordHelper(lstridvalue)
                If CInt(lobjRecordhelper.getField(0, 0)) > 0 Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MessageBox.Show(lobjRecordhelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch objException As Exception
            Trace.WriteLine("btnAllowTrade_Click Exception = " & objException.Message)
        Finally
            mintReason = 0
            Me.Cursor = System.Windows.Forms.Cursors.Default
            EnabledDisableButton(True)
        End Try

    End Sub

#End Region

#Region "Disallow Trade Model"
    ''' <summary>
    ''' Like approval, but it sends ActionType "R" plus a RejectionId, and it needs a reason chosen
    ''' in a modal dialog first.
    ''' </summary>
    Private Sub btnDisAllowTrade_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDisAllowTrade.Click
        Dim count As Integer
        Dim lstrActionType(4) As String
        Dim lstrActionValue(4) As String
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            If ctlInheritedList.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select a trade for Rejection", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            Else
                Dim lstridvalue As String
                Dim lobjstrbuildertransferid As New StringBuilder

                EnabledDisableButton(False)
                For count = 0 To ctlInheritedList.CheckedItems.Count - 1
                    lobjstrbuildertransferid.Append(ctlInheritedList.CheckedItems(count).SubItems(0).Text.Trim)
                    lobjstrbuildertransferid.Append(",")
                Next count
                lobjstrbuildertransferid.Remove(lobjstrbuildertransferid.Length - 1, 1)

                lstrActionType(0) = Constants.TradeBean.f_Id
                lstrActionValue(0) = lobjstrbuildertransferid.ToString
                lstrActionType(1) = "ActionType"
                lstrActionValue(1) = "R"
                lstrActionType(2) = "RejectionId"

                ' The dialog reports the reason through its Reason event into mintReason. The
                ' handler is removed after the dialog closes, so reopening it does not stack
                ' handlers.
                Dim lfrmReason As New frmInstitutionalReason
                AddHandler lfrmReason.Reason, AddressOf AcceptReason
                lfrmReason.ShowDialog()
                RemoveHandler lfrmReason.Reason, AddressOf AcceptReason

                ' No reason above 0 cancels the rejection. Exit Sub still runs the Finally block,
                ' which restores the cursor and Find.
                If mintReason > 0 Then
                    lstrActionValue(2) = CStr(mintReason)
                Else
                    MessageBox.Show("Mandatory Parameter 'Reason' Missing.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                lstridvalue = GetDataFromServer("InstTrades_AppRej", lstrActionType, lstrActionValue, False, Nothing, False, "")
                Dim lobjRecordhelper As New RecordSplitter.RecordHelper(lstridvalue)
                If CInt(lobjRecordhelper.getField(0, 0)) > 0 Then
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    MessageBox.Show(lobjRecordhelper.getField(0, 1), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If


        Catch objException As Exception
            Trace.WriteLine("btnDisAllowTrade_Click Exception = " & objException.Message)

        Finally
            mintReason = 0
            Me.Cursor = System.Windows.Forms.Cursors.Default
            EnabledDisableButton(True)
        End Try
    End Sub
#End Region
#Region "Accept Reason"
    ''' <summary>
    ''' Reason event handler. It only stores the code for the rejection in progress.
    ''' </summary>
    Private Sub AcceptReason(ByVal pintReason As Integer)
        mintReason = pintReason
    End Sub
#End Region
#Region "Permission Changed Model"
    ''' <summary>
    ''' Approve and reject are shown only when listing pending trades, and only for member type "C".
    ''' Any other choice hides them.
    ''' </summary>
    Private Sub cboPermission_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPermission.SelectedIndexChanged
        If cboPermission.Text = "Pending Approval" Then
            If gstrExchLimitMemType.Trim.ToUpper = "C" Then
                btnAllowTrade.Visible = True
                btnDisAllowTrade.Visible = True
            End If
        Else

            btnAllowTrade.Visible = False
            btnDisAllowTrade.Visible = False
        End If
    End Sub



    ''' <summary>
    ''' Requests the institutional trade files for the chosen exchange, market, account, member type
    ''' and permission. Each entry after the first "~" has the form "name|content". For each entry
    ''' the user picks a save path, and the content is written there. A summary lists the files
    ''' written.
    ''' </summary>
    Private Sub btnDownloadTrades_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownloadTrades.Click
        Dim lblnTradesdownloaded As Boolean
        Dim lstrMessage As String
        Dim lrechTemp As RecordSplitter.RecordHelper
        Dim lstrfilepath As String
        Dim lstrCreateFilename As String
        Dim lstrFileData As String
        Dim lstrflname As String
        Dim lstrTrades As String
        Dim lstrDownloadedFiles As String

        Dim larrnameParam(6) As String
        Dim larrValueParam(6) As String
        lstrfilepath = Application.StartupPath & "\Downloads"
        larrnameParam(0) = Constants.SearchConstants.PARAMEXCHANGE
        larrnameParam(1) = Constants.SearchConstants.PARAMMARKET
        larrnameParam(2) = Constants.SearchConstants.PARAMUSERID
        larrnameParam(3) = "MEMBERTYPE"
        larrnameParam(4) = "PERMISSION"
        larrValueParam(0) = gobjUtilityEMS.GetExchangeId(ctlSearchControl.selectedExchange)
        larrValueParam(1) = gobjUtilityEMS.GetMarketId(ctlSearchControl.selectedMarket)
        larrValueParam(2) = ctlSearchControl.SelectedAccount
        larrValueParam(3) = gstrExchLimitMemType


        ' Same permission mapping as SetTradeBookValues. Any other text leaves this value Nothing.
        If cboPermission.Text.Trim = "Pending Approval" Then
            larrValueParam(4) = "P"
        ElseIf cboPermission.Text.Trim = "Approved" Then
            larrValueParam(4) = "A"
        ElseIf cboPermission.Text.Trim = "Rejected" Then
            larrValueParam(4) = "R"
        End If

        lstrMessage = GetDataFromServer("DownloadInstitutionalTradeFile", larrnameParam, larrValueParam, False, Nothing, False, "")
        lrechTemp = New RecordSplitter.RecordHelper(lstrMessage)
        If lrechTemp.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
            ' Everything after the first "~" is the file list. For example,
            ' "...~A.txt|data1~B.txt|data2" gives two entries. A reply with no "~" shows no
            ' message at all.
            If lstrMessage.IndexOf("~") <> -1 Then
                lstrTrades = lstrMessage.Substring(lstrMessage.IndexOf("~") + 1)
                Dim lstrSplit() As String = lstrTrades.Split(New Char() {"~"c})
                If lstrSplit.Length > 0 Then
                    For count As Integer = 0 To lstrSplit.Length - 1
                        lstrflname = ""
                        lstrCreateFilename = ""
                        ' The position of "|" separates name from content. Entries where "|" is
                        ' missing or comes first are skipped, as are entries whose name is blank.
                        lstrFileData = CStr(lstrSplit(count).IndexOf("|"))
                        If CDbl(lstrFileData) > 0 Then
                            lstrflname = lstrSplit(count).Substring(0, CInt(lstrFileData))
                            If lstrflname.Trim = "" Then
                                Continue For
                            End If
                            lstrCreateFilename = lstrSplit(count).Substring(CInt(CDbl(lstrFileData) + 1))
                            SaveDownLoadTrade.InitialDirectory = lstrfilepath
                            SaveDownLoadTrade.FileName = lstrflname
                            SaveDownLoadTrade.Filter = "All files (*.*)|*.*"
                            ' A cancelled dialog or empty content skips that file. Each file is
                            ' written with WriteLine, so it ends with a line break.
                            If SaveDownLoadTrade.ShowDialog = Windows.Forms.DialogResult.OK Then
                                If Not lstrCreateFilename Is Nothing AndAlso lstrCreateFilename.Trim <> "" Then
                                    Dim lstrmWriter As New System.IO.StreamWriter(SaveDownLoadTrade.FileName)
                                    Try
                                        lstrmWriter.WriteLine(lstrCreateFilename)
                                        lstrmWriter.Flush()
                                    Finally
                                        lstrmWriter.Close()
                                    End Try
                                    lstrmWriter = Nothing
                                    lblnTradesdownloaded = True
                                    lstrDownloadedFiles = lstrDownloadedFiles & SaveDownLoadTrade.FileName & vbCrLf
                                End If
                            End If
                        End If
                    Next
                End If
                If lblnTradesdownloaded = True Then

                    MessageBox.Show("Downloaded the follwing Trade file/files : " & vbCrLf & lstrDownloadedFiles, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Unable to Download data for selected parameters", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        Else
            MessageBox.Show(lrechTemp.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region

End Class
