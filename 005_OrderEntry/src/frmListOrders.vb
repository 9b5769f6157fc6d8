' Shows the order book, and optionally the trade book beneath it, and lets the user cancel one,
' several or all orders or send one for editing. The search control fills the value parameter
' arrays. ListOrders then reads orders from the local database or asks the order list servlet.
' Servlet replies return through GetDataByCallingServlet's callback to RefreshForm on the form's
' thread, which fills the lists and the status bar. The last row of each list holds the totals
' that the status bar and CalculateTotals read. Cancels go over the interactive socket when it is
' connected, otherwise to a servlet.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Text
Imports Constants
Imports GUI
Imports InheritedList
Imports RecordSplitter
Imports Utilities

Partial Public Class frmListOrders
    Inherits cmpForm : Implements IBaseForm

    Friend WithEvents cmdFind As GUI.cmpButton
    Friend WithEvents btnDelete As GUI.cmpButton
    Friend WithEvents ctlInheritedList As InheritedList.InheritedList
    Friend WithEvents btnDeleteAll As GUI.cmpButton
    Friend WithEvents btnEditorder As GUI.cmpButton
    Friend WithEvents ctlSearchControl As SearchControl.SearchControl
    Friend WithEvents cboStatus As GUI.cmpCombobox
    Friend WithEvents ctlTradeInheritedListview As InheritedList.InheritedList
    Private WithEvents sbpQty As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpPendingQty As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpValue As System.Windows.Forms.StatusBarPanel
    Private WithEvents sbpTradedValue As System.Windows.Forms.StatusBarPanel

#Region "Constants"
    ''' <summary>
    ''' Pieces of the cancel message sent over the interactive socket; sentCancelOrdOverTcp appends
    ''' them in a fixed order around the user id and the selected order ids.
    ''' </summary>
    Dim mstrHeader04, mstrHeader58, mstrHeader921, mstrValue08, mstrValue929, mstrValue3045, mstrValue4760, mstrValue62 As String

#End Region
    ''' <summary>
    ''' Raised by EditOrder with the number from column 0 of the chosen row; Load routes it to the
    ''' main window's EditOrder.
    ''' </summary>
    Public Event EditOrderEvent As EditOrderEventEventHandler

#Region "Private Members"

    ''' <summary>
    ''' Parameter names for the order list servlet, filled by SetNameParameters; a name and its
    ''' value in mstrValueParameters share the same index.
    ''' </summary>
    Private mstrNameParameters() As String
    ''' <summary>
    ''' Slot 0 names the order ids and slot 1 the action for the unsent orders servlet; CancelOrder
    ''' and CancelAllOrders write the ids and "cancelunsent" into the matching value slots.
    ''' </summary>
    Private mstrUnsentOrdersNameParameters() As String
    Private mstrUnsentOrdersValueParameters() As String
    ''' <summary>
    ''' Trade list parameter names; the layout differs from the order one (token at 14, trade number
    ''' at 17).
    ''' </summary>
    Private mstrTradeNameParameters() As String
    ''' <summary>
    ''' Built on the first local database load and then reused; it asks for its connection through
    ''' GetOrdersDbConnection.
    ''' </summary>
    Private mobjOrderScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Saves the trade list's column settings when a trade column is resized.
    ''' </summary>
    Private mobjTradeScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Column 0 is the code sent as the order status filter, column 1 the text in cboStatus; the
    ''' combo index is the row. Code 5 (pending orders) makes a cancellation reload the book.
    ''' </summary>
    Public mStrStatus(,) As String = {{"-1", "All"}, {"5", "Pending"}, {"2", "Traded"}, {"3", "Cancelled"}, {"4", "Unsent Orders"}}
    ''' <summary>
    ''' Whether the search panel is open; F5 reads it after ShowHideSearchPnl to choose the focus,
    ''' and hiding the form resets it to False.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
#End Region

    ''' <summary>
    ''' calculate total
    ''' </summary>
    ''' <param name="pintRowNum"></param>
    ''' <param name="pblnRemove"></param>
    Private Const REQUEST_LIST_ORDERS As String = "LISTORDERS"
    Private Const REQUEST_LIST_TRADES As String = "LISTTRADES"
    ''' <summary>
    ''' Signature of RefreshForm, so a servlet reply can be marshalled onto the form's thread with
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub ServletReplyDelegate(ByVal pstrResult As String, ByVal pstrOrderNumber As String, ByVal pstrRequestType As String)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Form Load"
    ''' <summary>
    ''' Sizes the parameter arrays (two spare slots at the end: GetDataFromServer writes the login
    ''' key and the thick client parameter there), fills the book type and status combos and joins
    ''' the order book to the main window's edit and refresh events.
    ''' </summary>
    Private Sub frmListOrders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lintLoop As Integer

        ' With OrderList.SIZE at n the array gets slots 0 to n+1; SetNameParameters writes up to
        ' index 17, so SIZE must be at least 16 (the same holds for TradeList.SIZE).
        ReDim mstrNameParameters(OrderList.SIZE + 1)
        ReDim mstrValueParameters(OrderList.SIZE + 1)
        ReDim mstrTradeNameParameters(TradeList.SIZE + 1)
        ReDim mstrTradeValueParameters(TradeList.SIZE + 1)
        ' Slots 0 to 3; only 0 and 1 are named in SetNameParameters.
        ReDim mstrUnsentOrdersNameParameters(3)
        ReDim mstrUnsentOrdersValueParameters(3)
        ReDim mstrFilterParam(4)

        ' Item i of each combo shows row i of its table; CancelOrder and CancelAllOrders read
        ' mStrStatus(SelectedIndex, 0), which depends on this one-to-one order.
        For lintLoop = 0 To mStrBookType.GetUpperBound(0)
            cboBookType.Items.Add(mStrBookType(lintLoop, 1))
        Next
        cboBookType.SelectedIndex = 0
        For lintLoop = 0 To mStrStatus.GetUpperBound(0)
            cboStatus.Items.Add(mStrStatus(lintLoop, 1))
        Next
        cboStatus.SelectedIndex = 0

        ' The screen ids tie each list to its own saved column layout.
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_ORDER
        ctlTradeInheritedListview.ScreenId = ScreenConstants.SCREEN_LIST_TRADES
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        FillSearchControlDefaults(ctlSearchControl)
        Me.AcceptButton = cmdFind
        ' The tags hold the pending action name (CANCEL, CANCELALL); an empty tag means none is
        ' pending.
        btnDelete.Tag = ""
        btnDeleteAll.Tag = ""

        ' Must run after the ReDims above, since it writes into those arrays.
        SetNameParameters()
        Me.sbarStatusBar.Visible = True
        ' Decided here with the back-office id, while ListOrders decides with the account now
        ' chosen in the search control.
        Me.ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        ' Applies the checkbox's state to the panel layout before any data arrives.
        showCombinedBook(chkShowCombinedBook.Checked)

        AddHandler txtOrderNumber.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Closing hides the form rather than disposing it, so these handlers stay attached while
        ' the form is reused.
        AddHandler EditOrderEvent, AddressOf gfrmMDIMain.EditOrder
        AddHandler gfrmMDIMain.RefreshOrderBookAfterPartialDownload, AddressOf HandleOrderBookRefreshAfterPartialDownload

        ShowDockableMsgPnl(CType(Me, GUI.cmpForm), Me.pnlSearch, "OrderBook Search.", DockStyle.Left, Me.pnlSearchResult, dockmanger)

        ' A missing or unreadable BookAutoRefresh setting throws; it is only logged, and the book
        ' then waits for Find.
        Try
            If CBool(New System.Configuration.AppSettingsReader().GetValue("BookAutoRefresh", GetType(Boolean))) Then
                ' True for pblnSetPrefix copies the back-office account prefix into the search
                ' before the first load.
                ListOrders(True, True, "", "", "", "", "", "", Nothing)
            End If
        Catch ex As Exception
            Debug.WriteLine("frmListOrders : " & ex.Message)
        End Try
        ShowHideSearchPnl(Me.dockmanger, Me.mblnDockpnlstate)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Find reads the search control again but skips the prefix, so the account the user typed
        ' is kept.
        ListOrders(True, False, "", "", "", "", "", "", Nothing)
    End Sub

    Private Sub chkShowCombinedBook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowCombinedBook.CheckedChanged
        showCombinedBook(chkShowCombinedBook.Checked)
    End Sub
#End Region

#Region "Search Methods"
    ''' <summary>
    ''' Each of these setters puts a value into the search control and also makes that field visible
    ''' there.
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
    ''' A blank prefix leaves the chosen account unchanged; passing False skips the prefix entirely.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the executed orders (trade book) under the order list. With it hidden the
    ''' order list takes the whole window.
    ''' </summary>
    Public Sub showCombinedBook(ByVal pblnShowCombinedBook As Boolean)
        ' Setting Checked to the value it already has raises no CheckedChanged, so the call from
        ' that handler does not loop.
        chkShowCombinedBook.Checked = pblnShowCombinedBook
        pnlTrade.Visible = pblnShowCombinedBook
        pnlSeperator.Visible = pblnShowCombinedBook
        SplitterDtls.Visible = pblnShowCombinedBook
        If pblnShowCombinedBook Then
            pnlOrder.Dock = DockStyle.Top
        Else
            ' The traded value and trade count belong to the trade book, so they are blanked while
            ' it is hidden.
            pnlOrder.Dock = DockStyle.Fill
            sbpTradedValue.Text = ""
            sbpTradesTotal.Text = ""
        End If
    End Sub
#End Region

#Region "Fetch Orders"
    ''' <summary>
    ''' Fills the order book, and the executed orders when the combined book is shown. With the
    ''' local database on, the orders come from its Orders table; otherwise from the order list
    ''' servlet (the unsent orders servlet when that status is chosen), the reply arriving in
    ''' RefreshForm. A broadcast order event (order number and record given) reloads the book
    ''' with the current search.
    ''' </summary>
    Public Sub ListOrders(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True, _
        Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", _
        Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", _
        Optional ByVal pobjRecordHelper As RecordHelper = Nothing)

        ' Runs before the lock so the account prefix is already in the control when the values are
        ' read from it.
        SetPrefix(pblnSetPrefix)

        ' Serializes loads, so two calls can't refill the value arrays and the list at the same
        ' time.
        SyncLock Me
            Try
                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl()
                End If

                ' The choice depends on the account now in the search, so changing the account can
                ' switch between the local database and the servlet.
                If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, ctlSearchControl.SelectedAccount) Then
                    If mobjOrderScreen Is Nothing Then
                        mobjOrderScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_LIST_ORDER), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                        AddHandler mobjOrderScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
                    End If
                    ' The where clause is built from mstrValueParameters, so it reflects the
                    ' control only when SetValueParametersFromControl ran above.
                    mobjOrderScreen.ProcessHeaderData(GetWhereClauseForLDB(), Nothing)
                    ' Cleared first so SetMessage shows only this result; the local path fills the
                    ' status bar at once, the servlet path later in RefreshForm.
                    ctlInheritedList.Clear()
                    ctlInheritedList.SetMessage(mobjOrderScreen.FullData)
                    SetOrderBookStatusBar()
                Else
                    ' The status is matched by its text, ignoring case, not by its code.
                    If cboStatus.Text.Trim.ToUpper = "Unsent Orders".ToUpper Then
                        GetDataByCallingServlet(OrderConstants.URL_LIST_UNSENT_ORDERS, mstrNameParameters, mstrValueParameters, False, REQUEST_LIST_ORDERS, "")
                    Else
                        GetDataByCallingServlet(OrderConstants.URL_LIST_ORDER, mstrNameParameters, mstrValueParameters, False, REQUEST_LIST_ORDERS, "")
                    End If
                End If

                ' The trade book always comes from the servlet, even when the orders come from the
                ' local database.
                If chkShowCombinedBook.Checked Then
                    GetDataByCallingServlet(OrderConstants.URL_LIST_TRADE, mstrTradeNameParameters, mstrTradeValueParameters, False, REQUEST_LIST_TRADES, "")
                End If
            Catch ex As Exception
                ' Errors are only logged, and the lists keep what they held.
                Debug.WriteLine("Error in frmListOrders.ListOrders : " & ex.Message)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Only numeric filters are used, so no text goes into the clause.
    ''' </summary>
    Private Function GetWhereClauseForLDB() As String
        ' Example: exchange "1", account "0", token "22", buy/sell "-1" and order number "" give
        ' "<exchange column> = 1 AND <token column> = 22"; with every value filtered out the
        ' result is empty.
        Dim lobjWhereClause As New StringBuilder
        Dim lstrColumns() As String = {OrderBean.f_Exchange, OrderBean.f_UsId, OrderBean.f_Token, OrderBean.f_BuySellIndicator, OrderBean.f_OrderNumber}
        Dim lstrValues() As String = {mstrValueParameters(OrderList.Exchange), mstrValueParameters(OrderList.Account), mstrValueParameters(OrderList.Token), _
            mstrValueParameters(OrderList.BuySellIndicator), mstrValueParameters(OrderList.OrderNumber)}
        Dim lintLoop As Integer

        For lintLoop = 0 To lstrColumns.Length - 1
            ' Blank, "0" and "-1" mean no filter.
            If IsNumeric(lstrValues(lintLoop)) AndAlso CLng(lstrValues(lintLoop)) > 0 Then
                If lobjWhereClause.Length > 0 Then lobjWhereClause.Append(" AND ")
                ' The value is written as a number, so "0022" becomes 22.
                lobjWhereClause.Append(lstrColumns(lintLoop)).Append(" = ").Append(CLng(lstrValues(lintLoop)))
            End If
        Next
        Return lobjWhereClause.ToString
    End Function

    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        ' A missing or closed shared connection is reopened; the same connection object is then
        ' handed back by reference to the screen object.
        If gobjTransactionConn Is Nothing OrElse gobjTransactionConn.State <> ConnectionState.Open Then
            gobjTransactionConn = Nothing
            LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
        End If
        pobjDatabaseConn = gobjTransactionConn
    End Sub

    ''' <summary>
    ''' Sends the request without waiting; the reply comes to RefreshForm with the request type
    ''' (LISTORDERS, LISTTRADES, or the action the caller names: CANCELALL, RELEASEALL, ...). The
    ''' buttons stay disabled until the reply arrives.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrNameParameters() As String, ByVal pstrValueParameters() As String, _
        ByVal pblnSecure As Boolean, ByVal pstrRequestType As String, ByVal pstrOrderNumber As String) As Boolean
        Try
            ' Disabled before sending; RefreshForm re-enables them in its Finally, and a failed
            ' send re-enables them in the Catch below.
            EnabledDisable(False)
            ' The reply comes on the HTTP thread, also while Load runs, when Mono's InvokeRequired
            ' still reads False; so it always goes through BeginInvoke.
            Dim lobjResponseReturned As HTTPRequestHelper.HTTPHelper.ResponseReturnedForOrder = _
                Sub(pstrResult As String, pstrNumber As String) BeginInvoke(New ServletReplyDelegate(AddressOf RefreshForm), New Object() {pstrResult, pstrNumber, pstrRequestType})
            ' The lambda captures pstrRequestType, so each reply is routed with the type of its
            ' own request.
            GetDataFromServer(pstrServletName, pstrNameParameters, pstrValueParameters, pblnSecure, lobjResponseReturned, True, pstrOrderNumber)
            Return True
        Catch ex As Exception
            Trace.WriteLine("frmListOrders GetDataByCallingServlet Exception " & ex.Message)
            EnabledDisable(True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs on the form's thread. A list reply fills its list (an error reply empties it and shows
    ''' the message); any other request reloads the book once it succeeded.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String, ByVal pstrOrderNumber As String, ByVal pstrRequestType As String)
        Dim lobjRecordHelper As RecordHelper
        Try
            ' Field 0 of row 0 is the status flag, and field 1 of row 0 is the message shown on
            ' failure.
            lobjRecordHelper = New RecordHelper(pstrResult)
            If lobjRecordHelper.getField(0, 0) <> General.SUCCESS_FLAG Then
                If pstrRequestType = REQUEST_LIST_ORDERS Then
                    ' Only a failed list request empties a list; a failed cancel leaves both lists
                    ' as they were.
                    ClearList(lobjRecordHelper)
                    ClearStatusBar()
                ElseIf pstrRequestType = REQUEST_LIST_TRADES Then
                    ClearTradeBook(lobjRecordHelper)
                End If
                MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf pstrRequestType = REQUEST_LIST_ORDERS Then
                ctlInheritedList.SetMessage(lobjRecordHelper)
                SetOrderBookStatusBar()
            ElseIf pstrRequestType = REQUEST_LIST_TRADES Then
                ctlTradeInheritedListview.SetMessage(lobjRecordHelper)
                If ctlTradeInheritedListview.Items.Count > 0 Then
                    ' Count - 1 leaves out the totals row at the end; a list of 5 rows shows 4
                    ' trades.
                    sbpTradesTotal.Text = "Tot. No. of Trades = " & CStr(ctlTradeInheritedListview.Items.Count - 1)
                Else
                    sbpTradesTotal.Text = ""
                End If
                SetTradeBookStatusBar()
            Else
                ' Any other request type, such as CANCELALL, reloads the orders with the current
                ' search and without the account prefix.
                ListOrders(True, False, "", "", "", "", "", "", Nothing)
            End If
        Catch ex As Exception
            Trace.WriteLine("frmListOrders RefreshForm Exception " & ex.Message)
        Finally
            ' Runs even when the reply can't be parsed, so every delivered reply re-enables the
            ' buttons.
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the four order book panels; the trade panels are handled by showCombinedBook.
    ''' </summary>
    Private Sub ClearStatusBar()
        sbpTotal.Text = ""
        sbpQty.Text = ""
        sbpPendingQty.Text = ""
        sbpValue.Text = ""
    End Sub

    ''' <summary>
    ''' The totals come from the list's last row (GetValue), the count from the rows holding an
    ''' order.
    ''' </summary>
    Private Sub SetOrderBookStatusBar()
        ' Cleared first, so an empty list leaves the status bar blank.
        ClearStatusBar()
        If ctlInheritedList.Items.Count > 0 Then
            sbpTotal.Text = GetListDetails()
            sbpQty.Text = "Total Qty = " & CStr(GetValue(KeyMaps.KeyMapConstants.TOTALQTY))
            sbpPendingQty.Text = "Total Pending Qty = " & CStr(GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY))
            sbpValue.Text = "Total Order Value = " & CStr(GetValue(KeyMaps.KeyMapConstants.TOTALVALUE))
        End If
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Adds (pblnRemove False) or subtracts (True) row pintRowNum's traded qty, pending qty and
    ''' value to the totals in the last row, then shows them. Example: totals 100, 40, 5000 and a
    ''' row of 10, 5, 600 give 110, 45, 5600 when added. The order count shown is the number of rows
    ''' before the totals row, one fewer on a removal.
    ''' </summary>
    Private Sub CalculateTotals(ByVal pintRowNum As Integer, ByVal pblnRemove As Boolean)
        Try
            Dim intTradedQty, intRowNum As Integer
            Dim dblValue, dblNewValue As Double
            Dim intTemp, intFirstCount As Integer
            Dim intPendingQty As Integer
            Dim dblTemp As Double
            Dim shtPendingQtyIndex, shtTradeQtyIndex, shtValueIndex As Short

            ' Column positions come from the form's key map for the three totals, so they follow
            ' the user's column order.
            shtTradeQtyIndex = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            shtPendingQtyIndex = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALPENDINGQTY, ""), KeyMaps.FormColumnMap).ActualColumnName)
            shtValueIndex = Me.ctlInheritedList.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)

            dblValue = 0
            intTradedQty = 0
            intPendingQty = 0
            dblNewValue = 0.0
            intTemp = 0
            intFirstCount = 0
            dblTemp = 0.0

            ' The last row is the totals row; its index is also the number of order rows above it.
            intRowNum = Me.ctlInheritedList.Items.Count - 1
            ' Parsing fails on blank or non-numeric cells, and the empty Catch then leaves totals
            ' and status bar unchanged.
            intTradedQty = Integer.Parse(ctlInheritedList.Items(pintRowNum).SubItems(shtTradeQtyIndex).Text)
            intPendingQty = Integer.Parse(ctlInheritedList.Items(pintRowNum).SubItems(shtPendingQtyIndex).Text)
            dblValue = CDbl(ctlInheritedList.Items(pintRowNum).SubItems(shtValueIndex).Text)

            intFirstCount = Integer.Parse(ctlInheritedList.Items(intRowNum).SubItems(shtTradeQtyIndex).Text)
            intTemp = Integer.Parse(ctlInheritedList.Items(intRowNum).SubItems(shtPendingQtyIndex).Text)
            dblNewValue = CDbl(ctlInheritedList.Items(intRowNum).SubItems(shtValueIndex).Text)

            If pblnRemove = False Then
                intFirstCount = intFirstCount + intTradedQty
                intTemp = intTemp + intPendingQty
                dblNewValue = dblNewValue + dblValue
                Me.ctlInheritedList.Items.Item(intRowNum).SubItems(shtTradeQtyIndex).Text = CStr(intFirstCount)
                Me.ctlInheritedList.Items.Item(intRowNum).SubItems(shtPendingQtyIndex).Text = CStr(intTemp)
                Me.ctlInheritedList.Items.Item(intRowNum).SubItems(shtValueIndex).Text = CStr(dblNewValue)
            Else
                ' With only the totals row left (index 0) there is nothing to subtract from, so
                ' the list and status bar are emptied instead.
                If intRowNum > 0 Then
                    intFirstCount = intFirstCount - intTradedQty
                    intTemp = intTemp - intPendingQty
                    dblNewValue = dblNewValue - dblValue
                    Me.ctlInheritedList.Items.Item(intRowNum).SubItems(shtTradeQtyIndex).Text = CStr(intFirstCount)
                    Me.ctlInheritedList.Items.Item(intRowNum).SubItems(shtPendingQtyIndex).Text = CStr(intTemp)
                    Me.ctlInheritedList.Items.Item(intRowNum).SubItems(shtValueIndex).Text = CStr(dblNewValue)
                    ' One order fewer, so the count shown drops by one.
                    intRowNum = intRowNum - 1

                Else
                    Me.ctlInheritedList.Items.Clear()
                    ClearStatusBar()
                    Return
                End If
            End If
            Me.sbpTotal.Text = "Tot. No. of Orders = " & CStr(intRowNum)
            Me.sbpQty.Text = "Total Qty = " & CStr(intFirstCount)
            Me.sbpPendingQty.Text = "Total Pending Qty = " & CStr(intTemp)
            Me.sbpValue.Text = "Total Order Value = " & CStr(dblNewValue)


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reads only the traded value, from the trade list's totals row in the column mapped to
    ''' TOTALVALUE; if that column isn't found (index below 0), the text stays as it was.
    ''' </summary>
    Private Sub SetTradeBookStatusBar()
        Dim shtPriceIndex As Integer
        If Me.ctlTradeInheritedListview.Items.Count > 0 Then
            shtPriceIndex = Me.ctlTradeInheritedListview.GetColumnIndex(CType(MyBase.GetValue(KeyMaps.KeyMapConstants.TOTALVALUE, ""), KeyMaps.FormColumnMap).ActualColumnName)
            If ctlTradeInheritedListview.Items.Count > 0 AndAlso shtPriceIndex >= 0 Then
                Me.sbpTradedValue.Text = "Total Traded Value =" & Me.ctlTradeInheritedListview.Items.Item(ctlTradeInheritedListview.Items.Count - 1).SubItems(shtPriceIndex).Text
            End If
        End If
    End Sub
    Private Sub ClearList(ByVal pobjDumpVariable As RecordHelper)
        Me.ctlInheritedList.Items.Clear()
    End Sub
    Private Sub ClearTradeBook(ByVal pobjDumpVariable As RecordHelper)
        Me.ctlTradeInheritedListview.Items.Clear()
    End Sub
    ''' <summary>
    ''' The same cancel is also reachable through the public CancelOrder.
    ''' </summary>
    Private Sub CancelSelectedOrder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        CancelOrder()
    End Sub


    ''' <summary>
    ''' Cancels the checked rows when the list has checkboxes, otherwise the selected rows. With
    ''' pblnIsCalledFromOutSide and nothing chosen it takes the first row after asking. It sends
    ''' over the interactive socket when that is on and connected. Otherwise it sends to the delete
    ''' servlet, on the interactive or normal server, or to the unsent orders servlet when that
    ''' status is shown. The servlet call returns its reply, which is checked here.
    ''' </summary>
    Public Sub CancelOrder(Optional ByVal pblnIsCalledFromOutSide As Boolean = False)
        Dim strResultFromServlet, strReturnValue() As String

        Dim lvwOrderPlacedWin As ListViewItem
        Dim pblnSentUsingTcp As Boolean = False
        Dim pintChkdCnt As Integer
        Dim pnameParameters(5) As String
        Dim pValueParameters(5) As String
        Dim pobjResult As RecordHelper


        If Me.ctlInheritedList.CheckBoxes Then
            pintChkdCnt = Me.ctlInheritedList.CheckedItems.Count
            If Me.ctlInheritedList.CheckedItems.Count > 0 Then
                lvwOrderPlacedWin = Me.ctlInheritedList.CheckedItems(0)
            End If
        Else
            pintChkdCnt = Me.ctlInheritedList.SelectedItems.Count
            If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                lvwOrderPlacedWin = Me.ctlInheritedList.SelectedItems(0)
            End If
        End If
        If pblnIsCalledFromOutSide Then
            If pintChkdCnt = 0 AndAlso Me.ctlInheritedList.Items.Count > 0 Then
                ' If the count is 0 then make the first row as selected row, since we are selecting the first row
                Me.ctlInheritedList.Items.Item(0).Focused = True
                Me.ctlInheritedList.Items.Item(0).Selected = True
                lvwOrderPlacedWin = Me.ctlInheritedList.Items.Item(0)
                pintChkdCnt = 1
                ' This confirmation is asked even when gblnDisableConfirmationPopUp is set, and
                ' the one below may follow it.
                If MessageBox.Show("Are you Sure you want to Cancel selected Order?", Me.Text, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If
        End If

        If pintChkdCnt = 0 Then
            MessageBox.Show("Select Order to Cancel", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        ElseIf lvwOrderPlacedWin.SubItems(0).Text.Trim = "" Then
            MessageBox.Show("There is no Order to Cancel", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        Else
            If gblnDisableConfirmationPopUp = False Then
                If MessageBox.Show("Are you Sure you want to Cancel selected Order?", Me.Text, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If
            ' Marks the pending action; SelectedNodes clears the tag once it has built the id
            ' list.
            btnDelete.Tag = "CANCEL".ToUpper
            EnabledDisable(False)
            Me.Cursor = Cursors.WaitCursor
            If Me.cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then

                If gblnOrdOverTCP Then
                    If Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        ' A send that returns True skips the servlet; otherwise the servlet branch
                        ' below runs.
                        pblnSentUsingTcp = sentCancelOrdOverTcp()
                    End If
                End If
                If pblnSentUsingTcp = False Then
                    pnameParameters(0) = Constants.Orders.OE_ID
                    ' The comma-separated ids of every checked or selected row, from
                    ' SelectedNodes.
                    pValueParameters(0) = SelectedNodes(False)
                    pnameParameters(1) = Constants.Orders.OE_TRANSCODE
                    pValueParameters(1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE)
                    pnameParameters(2) = "OEDestination"
                    pValueParameters(2) = "1"
                    '' getting data from servlet
                    If gblnSendOrderOverInteractiveIP Then
                        strResultFromServlet = GetDataFromInteractiveServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, pnameParameters, pValueParameters, False, Nothing, False, "")
                    Else
                        strResultFromServlet = GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, pnameParameters, pValueParameters, False, Nothing, False, "")
                    End If
                End If
            Else
                ' For unsent orders the ids and the action go into the shared unsent value array
                ' instead.
                mstrUnsentOrdersValueParameters(0) = SelectedNodes(False)
                mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                strResultFromServlet = GetDataFromServer("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, Nothing, False, "")
            End If

            pobjResult = New RecordSplitter.RecordHelper(strResultFromServlet)
            If pobjResult.getField(0, 0) = "0" Then
                Dim strString As Object

                ' The broadcast gets "1" when the Buy/Sell value reads BUY, "2" for any other
                ' value, and "" when there is none.
                If gblnShowOrderSent Then
                    strString = GetValue("Buy/Sell")
                    If Not strString Is Nothing Then
                        If CStr(strString).Trim.ToUpper = "BUY" Then
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation. Time " + System.DateTime.Now.ToString, "1")
                        Else
                            gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation. Time " + System.DateTime.Now.ToString, "2")
                        End If
                    Else
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Order Submitted For Cancellation. Time " + System.DateTime.Now.ToString, "")
                    End If
                End If


                Try
                    If pblnSentUsingTcp = False Then
                        Dim intStatusIndex As Integer = Me.cboStatus.SelectedIndex

                        ' With no status chosen, the Pending row (index 1) is used.
                        If intStatusIndex = -1 Then intStatusIndex = 1
                        ' A bare "0~" reply becomes "0|", so the split below puts the success flag
                        ' in element 0.
                        If Not strResultFromServlet Is Nothing AndAlso strResultFromServlet.Trim.Length > 0 AndAlso strResultFromServlet.Trim = "0~" Then
                            strResultFromServlet = "0|"
                        End If
                        strReturnValue = strResultFromServlet.Split("|"c)
                        If strReturnValue(0) = Constants.General.SUCCESS_FLAG Then
                            ' Only with Pending (code 5) shown is the book reloaded, with the
                            ' account prefix applied.
                            If CDbl(mStrStatus(intStatusIndex, 0)) = 5 Then
                                gfrmMDIMain.OrderSentShowBroadCastMsg("Order Successfully Cancelled. Time " + System.DateTime.Now.ToString, "")
                                ListOrders(True, True, "", "", "", "", "", "", Nothing)
                            End If
                        Else
                            ' On failure, element 1 holds the error text.
                            MessageBox.Show(strReturnValue(1).ToString, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                Catch ex As Exception
                    Trace.WriteLine(" Exception" & ex.Message)
                Finally
                    EnabledDisable(True)
                    Me.Cursor = Cursors.Default
                End Try
            Else
                EnabledDisable(True)
                MessageBox.Show(pobjResult.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Returns True only when TCP orders are on, the socket is connected and send raised no
    ''' exception. Each piece of the message except the user id and the ids comes ready from the
    ''' header and value fields.
    ''' </summary>
    Private Function sentCancelOrdOverTcp() As Boolean
        Try
            Dim lstOrdst As New Text.StringBuilder
            lstOrdst.Append(mstrHeader04)
            lstOrdst.Append(mstrHeader58)
            lstOrdst.Append(mstrHeader921)
            lstOrdst.Append(mstrValue08)
            lstOrdst.Append(mstrValue929)
            lstOrdst.Append(mstrValue3045)
            lstOrdst.Append(CStr(gobjUtilityLoginDetails.UserId) & "|")
            lstOrdst.Append(mstrValue4760)
            lstOrdst.Append(SelectedNodes(False) & "|")
            lstOrdst.Append(mstrValue62)
            If gblnOrdOverTCP Then
                If Not gobjInteractiveSocket Is Nothing AndAlso gobjInteractiveSocket.ConnectedToServer Then
                    gobjInteractiveSocket.send(lstOrdst.ToString)
                    lstOrdst.Length = 0
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Joins the OEID column of the checked or selected rows (pblnAll False) or of every row (True)
    ''' into one comma-separated string, or "" when nothing is chosen. Example: three checked rows
    ''' give strIds slots 0 to 3, and the join covers 0 to 2, so ids 11, 12 and 13 become
    ''' "11,12,13".
    ''' </summary>
    Private Function SelectedNodes(ByVal pblnAll As Boolean) As String
        Dim intRowLastCount As Integer
        Dim objselectedItem As ListViewItem
        Dim SOEID As Short
        Dim i As Integer
        SOEID = -999
        Dim intCheckedCount As Integer
        Dim lvwCheckedItems As Collections.IList

        If Me.ctlInheritedList.CheckBoxes Then
            intCheckedCount = Me.ctlInheritedList.CheckedItems.Count
            lvwCheckedItems = Me.ctlInheritedList.CheckedItems
        Else
            intCheckedCount = Me.ctlInheritedList.SelectedItems.Count
            lvwCheckedItems = Me.ctlInheritedList.SelectedItems
        End If

        Dim strIds(intCheckedCount) As String
        i = 0
        Dim strTempTokenStr As String = ""
        ' -999 is only the starting value; the string is built when GetColumnIndex returns
        ' anything else.
        SOEID = Me.ctlInheritedList.GetColumnIndex("OEID")
        If SOEID <> -999 Then

            If pblnAll = False Then
                If intCheckedCount = 0 Then
                    SelectedNodes = ""
                Else
                    For Each objselectedItem In lvwCheckedItems
                        strIds(i) = objselectedItem.SubItems(SOEID).Text.Trim
                        i = i + 1
                    Next
                    strTempTokenStr = strIds(0)
                    For i = 1 To strIds.GetLength(0) - 2
                        strTempTokenStr = strTempTokenStr + "," + strIds(i)
                    Next i
                    btnDelete.Tag = ""
                    btnDeleteAll.Tag = ""
                    SelectedNodes = strTempTokenStr
                End If
            ElseIf pblnAll = True Then
                ' Sized Count + 1 so the join's upper bound (length - 2) reaches the last row, as
                ' in the branch above.
                Dim strIdsAll(Me.ctlInheritedList.Items.Count) As String
                ''OEID
                For Each objselectedItem In Me.ctlInheritedList.Items
                    strIdsAll(i) = objselectedItem.SubItems(SOEID).Text.Trim
                    i = i + 1
                Next
                strTempTokenStr = strIdsAll(0)
                intRowLastCount = strIdsAll.GetLength(0)
                For i = 1 To intRowLastCount - 2
                    strTempTokenStr = strTempTokenStr + "," + strIdsAll(i)
                Next i
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                SelectedNodes = strTempTokenStr

            End If
        End If
    End Function
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        If gblnLDBAll OrElse gblnLDBSelf Then ' if not condition is used not to save the Column width change as LDB is disabled (if -Ldb=No in Vb.ini)
            mobjOrderScreen.ColumnSettingChanged()
        End If
        ' Every column change in the order list reloads the book with the prefix applied.
        ListOrders(True, True, "", "", "", "", "", "", Nothing)
    End Sub

    Private Sub ctlTradeInheritedListview_ColumnResizePositionComplete() Handles ctlTradeInheritedListview.ColumnResizePositionComplete
        mobjTradeScreen.ColumnSettingChanged()
    End Sub
    ''' <summary>
    ''' Cancels every order row. The ids go into blocks named OEID0, OEID1 and so on, followed by
    ''' the trans code and destination. Only with Pending shown is the send asynchronous, its reply
    ''' reloading the book through RefreshForm; other statuses send and ignore the reply. Unsent
    ''' orders go to the unsent orders servlet with every row's id.
    ''' </summary>
    Private Sub CancelAllOrders(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Try
            If Me.ctlInheritedList.Items.Count > 0 Then
                Dim POEIDIndex As Short = -999

                Dim lngCount As Integer
                Dim shtSubCount As Short
                Dim shtTotalSubBlocks As Short
                Dim pnameParameters() As String
                Dim pValueParameters() As String
                Dim strResultFromServlet As String
                Dim strBuilder As System.Text.StringBuilder

                Me.Cursor = Cursors.WaitCursor
                If gblnDisableConfirmationPopUp = False Then
                    If MessageBox.Show("Are you Sure you want to Cancel All Orders?", Me.Text, _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
                btnDeleteAll.Tag = "CANCELALL".ToUpper
                POEIDIndex = Me.ctlInheritedList.GetColumnIndex("OEID")
                If POEIDIndex <> -999 Then


                    ' Count - 1 leaves out the totals row; the loop below runs over rows 0 to
                    ' lngCount - 1.
                    lngCount = Me.ctlInheritedList.Items.Count() - 1
                    shtTotalSubBlocks = 0
                    ' Example: 150 rows give lngCount 149 and 149 / 100 + 1 = 2.49, stored as 2
                    ' blocks; the arrays then get slots 0 to 6 for the blocks, trans code and
                    ' destination.
                    If lngCount > 100 Then
                        shtTotalSubBlocks = lngCount / 100 + 1
                    Else
                        shtTotalSubBlocks = 1
                    End If

                    ReDim pnameParameters(shtTotalSubBlocks + 4)
                    ReDim pValueParameters(shtTotalSubBlocks + 4)


                    shtSubCount = 0
                    strBuilder = New StringBuilder

                    If Me.cboStatus.Text.Trim.ToUpper <> "Unsent Orders".Trim.ToUpper Then

                        For intCount As Short = 0 To lngCount - 1
                            ' Rows with a blank OEID are skipped and only logged.
                            If Me.ctlInheritedList.Items.Item(intCount).SubItems(POEIDIndex).Text.Trim.Length > 0 Then
                                strBuilder.Append(Me.ctlInheritedList.Items.Item(intCount).SubItems(POEIDIndex).Text).Append(",")
                                If Not intCount = 0 Then
                                    ' Block boundary: rows 0 to 100 make OEID0, then each further
                                    ' hundred rows another block; every id keeps its trailing
                                    ' comma.
                                    If intCount Mod 100 = 0 Then
                                        pnameParameters(shtSubCount) = "OEID" & shtSubCount
                                        pValueParameters(shtSubCount) = strBuilder.ToString
                                        strBuilder.Length = 0
                                        shtSubCount += 1
                                    End If
                                End If
                            Else
                                Debug.WriteLine("Error in CancelALL. OEID Missing ")
                            End If
                        Next intCount

                        ' The last, partial block; the trans code and destination take the two
                        ' slots after it.
                        If strBuilder.Length > 0 Then
                            pnameParameters(shtSubCount) = "OEID" & shtSubCount
                            pValueParameters(shtSubCount) = strBuilder.ToString
                        End If
                        pnameParameters(shtSubCount + 1) = Constants.Orders.OE_TRANSCODE
                        pValueParameters(shtSubCount + 1) = CStr(Constants.Orders.ORDER_CANCELLATION_TRANSCODE)
                        pnameParameters(shtSubCount + 2) = "OEDestination"
                        pValueParameters(shtSubCount + 2) = "1"
                        EnabledDisable(False)
                        Dim intStatusIndex As Integer = Me.cboStatus.SelectedIndex
                        If intStatusIndex = -1 Then intStatusIndex = 1
                        ' Only with Pending (code 5) shown does the reply come back to RefreshForm
                        ' and reload the book.
                        If CDbl(mStrStatus(intStatusIndex, 0)) = 5 Then
                            GetDataByCallingServlet(Constants.Orders.SERVLET_NAME_DELETE_ORDER, pnameParameters, pValueParameters, False, "CANCELALL", "")
                        Else
                            GetDataFromServer(Constants.Orders.SERVLET_NAME_DELETE_ORDER, pnameParameters, pValueParameters, False, Nothing, False, "")
                        End If
                    Else
                        mstrUnsentOrdersValueParameters(0) = SelectedNodes(True)
                        mstrUnsentOrdersValueParameters(1) = "cancelunsent"
                        ' CANCELUNSEND is not a list request type, so a successful reply to it
                        ' makes RefreshForm reload the book.
                        GetDataByCallingServlet("ManageUnSentOrders", mstrUnsentOrdersNameParameters, mstrUnsentOrdersValueParameters, False, "CANCELUNSEND", "")
                    End If

                    If gblnShowOrderSent Then
                        gfrmMDIMain.OrderSentShowBroadCastMsg("Orders Sent To Exchange For Cancellation. Time " + System.DateTime.Now.ToString, "")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub EditOrder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditorder.Click
        EditOrder()
    End Sub
    ''' <summary>
    ''' Raises EditOrderEvent with the number in column 0 of the single checked or selected row;
    ''' with none chosen it takes the first row, and more than one is refused.
    ''' </summary>
    Public Sub EditOrder(Optional ByVal pblnCalledFromOrderEntryForm As Boolean = False)
        Dim lvwOrderPlacedWin As ListViewItem
        Dim pintChkdCnt As Integer
        If Me.ctlInheritedList.CheckBoxes Then
            pintChkdCnt = Me.ctlInheritedList.CheckedItems.Count
            If Me.ctlInheritedList.CheckedItems.Count > 0 Then
                lvwOrderPlacedWin = Me.ctlInheritedList.CheckedItems(0)
            End If
        Else
            pintChkdCnt = Me.ctlInheritedList.SelectedItems.Count
            If Me.ctlInheritedList.SelectedItems.Count > 0 Then
                lvwOrderPlacedWin = Me.ctlInheritedList.SelectedItems(0)
            End If
        End If
        If pintChkdCnt = 0 AndAlso Me.ctlInheritedList.Items.Count > 0 Then
            ' If the count is 0 then make the first row as selected row, since we are selecting the first row
            Me.ctlInheritedList.Items.Item(0).Focused = True
            Me.ctlInheritedList.Items.Item(0).Selected = True
            lvwOrderPlacedWin = Me.ctlInheritedList.Items.Item(0)
            pintChkdCnt = 1
        End If

        If pintChkdCnt = 0 Then
            MessageBox.Show("Please Select an Order/Auction to modify", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If pintChkdCnt > 1 Then
                MessageBox.Show("Single order can be modified at a time", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Column 0 is converted with CLng, so it must hold a whole number.
                If lvwOrderPlacedWin.SubItems(0).Text.Trim <> "" Then
                    'if the frmListOrders is opend form OrderEntryForm then raise the event
                    RaiseEvent EditOrderEvent(CLng(lvwOrderPlacedWin.SubItems(0).Text.Trim))
                Else
                    MessageBox.Show("There is no Order/Auction to modify", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

        End If
    End Sub

    Private Sub frmListOrders_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Delete lands in this branch and does nothing, so it never reaches the main window's key
        ' handler.
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape Then
                ' Escape closes only a form with no multi-form owner; with the keyboard frozen it
                ' moves to the next popup instead.
                If Me.SetMultiFrmOnwer Is Nothing Then
                    If gblnFeezeKeyBooks = False Then
                        Me.Close()
                        ShiftBetweenPopupWindowsOnEscape(True)
                    Else
                        'call this when the keyboard is freeze
                        ShiftBetweenPopupWindows(True)
                    End If
                End If
            End If
        ElseIf e.Control = True AndAlso e.KeyCode = Keys.Tab Then
            ShiftBetweenPopupWindows(True)
        ElseIf e.KeyCode = Keys.F5 Then
            ' F5 toggles the search panel and puts the focus on its exchange field when the panel
            ' is open.
            ShowHideSearchPnl(Me.dockmanger, mblnDockpnlstate)
            If mblnDockpnlstate Then
                Me.ctlSearchControl.setFocusOnExchange()
            Else
                Me.Activate()
            End If
        Else
            ' Every other key goes to the main window's handler.
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
    Private Sub frmListOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The close is cancelled and the form only hidden, so its lists and handlers stay for
        ' reuse; it is also removed from the popup window collection.
        Me.Hide()
        gfrmSwitchPopupWinColl.Remove("frmListOrders")
        mblnDockpnlstate = False
        e.Cancel = True
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Turns the four action buttons on or off together; AreButtonsDiabled returns True when any of
    ''' them is off.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        btnDelete.Enabled = pblnEnabled
        btnDeleteAll.Enabled = pblnEnabled
        cmdFind.Enabled = pblnEnabled
        btnEditorder.Enabled = pblnEnabled
    End Sub

    Public Sub RefreshControls()
        Me.ctlSearchControl.RefreshControls()
    End Sub
    Private Function AreButtonsDiabled() As Boolean
        If Not Me.btnDelete.Enabled Or Not Me.btnDeleteAll.Enabled Or _
                Not Me.cmdFind.Enabled Or Not Me.btnEditorder.Enabled Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' A name and its value share an index in the paired arrays; the order list puts token at 15
    ''' and order number at 17, the trade list token at 14, order number at 16 and trade number at
    ''' 17.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(15) = SearchConstants.PARAMTOKEN
        mstrNameParameters(3) = SearchConstants.PARAMMARKET
        mstrNameParameters(4) = SearchConstants.PARAMSERIES
        mstrNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(7) = SearchConstants.PARAMUSER
        mstrNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(11) = SearchConstants.PARAMGROUP
        mstrNameParameters(12) = OrderBean.f_BookType
        mstrNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(14) = OrderBean.f_Status
        mstrNameParameters(16) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(17) = SearchConstants.PARAMORDERNUMBER
        ' Lowercase names for the unsent orders servlet; slots 2 and 3 stay empty.
        mstrUnsentOrdersNameParameters(0) = "oeid"
        mstrUnsentOrdersNameParameters(1) = "whattodo"

        '' create Name paramete array for trade Order
        mstrTradeNameParameters(0) = SearchConstants.PARAMEXCHANGE
        mstrTradeNameParameters(1) = SearchConstants.PARAMSEGMENT
        mstrTradeNameParameters(14) = SearchConstants.PARAMTOKEN
        mstrTradeNameParameters(2) = SearchConstants.PARAMSYMBOL
        mstrTradeNameParameters(4) = SearchConstants.PARAMSERIES
        mstrTradeNameParameters(3) = SearchConstants.PARAMMARKET
        mstrTradeNameParameters(5) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrTradeNameParameters(6) = SearchConstants.PARAMOPTIONTYPE
        mstrTradeNameParameters(7) = SearchConstants.PARAMUSER
        mstrTradeNameParameters(8) = SearchConstants.PARAMACCOUNT
        mstrTradeNameParameters(9) = SearchConstants.PARAMINTRADAY
        mstrTradeNameParameters(10) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrTradeNameParameters(11) = SearchConstants.PARAMGROUP
        mstrTradeNameParameters(12) = TradeBean.f_BookType
        mstrTradeNameParameters(13) = SearchConstants.PARAMAGGREGATE
        mstrTradeNameParameters(15) = SearchConstants.PARAMEXPIRYDATE
        mstrTradeNameParameters(16) = SearchConstants.PARAMORDERNUMBER
        mstrTradeNameParameters(17) = TradeBean.f_Number
    End Sub

#End Region
End Class
