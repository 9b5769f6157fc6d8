' Lists a user's unsent orders and lets the user cancel either the checked ones or every listed
' one. The list comes from one of two sources. One is a local database, where a SQL where clause
' is built from the search control and handed to a cached ScreenSQL object. The other is an
' asynchronous server request whose reply RefreshForm loads into the list. To cancel, the code
' posts comma-joined order ids to a delete servlet; the button Tag values tell SelectedNodes which
' rows to gather and are cleared after each use. The enabled state of the three action buttons
' doubles as a busy flag, and closing the form only hides it, so one instance and its cached state
' are reused.
Option Strict Off
Option Explicit On 
Imports Constants
Imports Utilities

Public Class frmCancelUnsentOrders

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Called from GUI Dll "
    ''' <summary>
    ''' Clears both button tags so that SelectedNodes starts with neither the single-cancel nor the
    ''' cancel-all mode selected.
    ''' </summary>
    Private Sub IntializeComponent_Custom()
        btnDelete.Tag = ""
        btnDeleteAll.Tag = ""
    End Sub

#End Region

#Region " Enum "
    ''' <summary>
    ''' Gives each search parameter its slot in the parallel name and value arrays used by
    ''' GetDataByCallingServlet. SIZE follows the last real entry, so its value is the number of
    ''' parameters, 12.
    ''' </summary>
    Public Enum ListOrderParameters
        'including index to get the size
        Exchange
        Segment
        Symbol
        Market
        Series
        InstrumentName
        OptionType
        UserIds
        Account
        Day
        BuySell
        Group
        SIZE
    End Enum

    ''' <summary>
    ''' Names the positions of the id, transaction code and destination triple that both delete
    ''' handlers fill at indexes 0, 1 and 2. SIZE evaluates to 3.
    ''' </summary>
    Public Enum FetchParameter
        'including index to get the size
        Id
        Cancellation_Transcode
        Destination
        SIZE
    End Enum
#End Region

#Region " Private Variables "
    ''' <summary>
    ''' Holds the parameter names, and the next array holds the matching values, at the same
    ''' ListOrderParameters index. Both are refilled on every servlet listing.
    ''' </summary>
    Private mstrListOrderParameters(14) As String
    Private mstrListOrderValues(14) As String
    ''' <summary>
    ''' Created lazily on the first local-database listing and kept for the life of the form,
    ''' because closing only hides the form.
    ''' </summary>
    Private mobjOrderScreen As LocalDb.ScreenSQL
#End Region

#Region " Event Handlers "
    Private Sub frmCancelUnsentOrders_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Pressing Enter anywhere on the form runs the search.
        Me.AcceptButton = cmdFind
        ctlInheritedList.ScreenId = ScreenConstants.SCREEN_LIST_ORDER
        ShowDockableMsgPnl(Me, pnlSearch, "CancelUnsentOrders Search.", 3, ctlInheritedList, Me.dockmanger)
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ListOrders()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lstrMyResultArray() As String
        Dim lstrResult As String
        Dim lstrParameters(5) As String
        Dim lstrValues(5) As String

        Me.Cursor = Cursors.WaitCursor

        ' With nothing checked there is nothing to cancel, so the method restores the cursor and
        ' leaves before building any request.
        If ctlInheritedList.CheckedItems.Count = 0 Then
            MessageBox.Show("Select Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' A checked row whose first column is blank carries no order id, so it is treated the same
        ' as an empty selection.
        If ctlInheritedList.CheckedItems(0).SubItems(0).Text = "" Then
            MessageBox.Show("There is no Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If MessageBox.Show("Are you Sure you want to Cancel selected Order?", gstrMyTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            ' The tag must be set before SelectedNodes is called, because SelectedNodes decides
            ' from this tag to join only the checked rows. SelectedNodes then clears both tags
            ' again.
            btnDelete.Tag = "CANCEL".ToUpper()
            lstrParameters(0) = Orders.OE_ID
            lstrValues(0) = SelectedNodes()
            lstrParameters(1) = Orders.OE_TRANSCODE
            lstrValues(1) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)
            ' Destination is always sent as "1" and the transaction code as the cancellation code,
            ' so the servlet receives the three values id, transcode and destination.
            lstrParameters(2) = "OEDestination"
            lstrValues(2) = "1"

            Try
                ' Disabling the buttons blocks a second cancel, and stops Activated from reloading
                ' the list while the call runs.
                EnabledDisable(False)

                lstrResult = GetDataFromServer(Orders.SERVLET_NAME_DELETE_UNSENTORDER, lstrParameters, lstrValues, False, Nothing, False, "")
                ' Arms the timer so that one list refresh follows the cancel. The Tick handler
                ' turns the timer off after that single reload.
                tmrRefresh.Enabled = True

                ' The reply is pipe-separated, with a status first and a message second. For
                ' example, a reply of "X|Order not found" shows "Order not found" whenever X
                ' differs from the success flag.
                lstrMyResultArray = lstrResult.Split("|"c)
                If lstrMyResultArray(0) <> General.SUCCESS_FLAG Then
                    MessageBox.Show(lstrMyResultArray(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                Trace.WriteLine(" Exception" & ex.Message)
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs on success, on a server error and on an exception alike, so the buttons and
                ' the cursor are always restored.
                EnabledDisable(True)
                Me.Cursor = Cursors.Default
            End Try
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAll.Click
        Dim lstrMyResultArray() As String
        Dim lstrResult As String
        Dim lstrParameters(5) As String
        Dim lstrValues(5) As String

        Me.Cursor = Cursors.WaitCursor

        ' Checks the whole list rather than the checked items, since cancel-all sends every row.
        ' An empty list, or a first row with a blank id, means there is nothing to cancel.
        If ctlInheritedList.Items.Count = 0 OrElse ctlInheritedList.Items(0).SubItems(0).Text = "" Then
            MessageBox.Show("There is no Order to Cancel", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        If MessageBox.Show("Are you Sure you want to Cancel All Orders?", gstrMyTitle, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
            ' Puts SelectedNodes into cancel-all mode, which joins the id of every row. This
            ' branch is reached only while btnDelete.Tag is not "CANCEL", because SelectedNodes
            ' tests that tag first.
            btnDeleteAll.Tag = "CANCELALL".ToUpper()
            lstrParameters(0) = Orders.OE_ID
            lstrValues(0) = SelectedNodes()
            lstrParameters(1) = Orders.OE_TRANSCODE
            lstrValues(1) = CStr(Orders.ORDER_CANCELLATION_TRANSCODE)
            lstrParameters(2) = "OEDestination"
            lstrValues(2) = "1"

            Try
                EnabledDisable(False)
                lstrResult = GetDataFromServer(Orders.SERVLET_NAME_DELETE_UNSENTORDER, lstrParameters, lstrValues, False, Nothing, False, "")

                lstrMyResultArray = lstrResult.Split("|"c)
                If lstrMyResultArray(0) <> General.SUCCESS_FLAG Then
                    MessageBox.Show(lstrMyResultArray(1).ToString, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Catch ex As Exception
                Trace.WriteLine("Exception " & ex.Message)
                MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' When the request throws, the timer still schedules one reload, so the list shows
                ' what the server now holds.
                tmrRefresh.Enabled = True
            Finally
                EnabledDisable(True)
                Me.Cursor = Cursors.Default
            End Try
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Fires once after it is armed: it reloads the list and then disables itself, so the refresh
    ''' does not repeat.
    ''' </summary>
    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrRefresh.Tick
        ListOrders()
        tmrRefresh.Enabled = False
    End Sub

    ''' <summary>
    ''' Cancelling the close keeps the form alive and only hides it. Escape, the Cancel button and
    ''' the window's close box all end up here.
    ''' </summary>
    Private Sub frmCancelUnsentOrders_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Hide()
        e.Cancel = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reloads the list when the form comes to the front, but only once an account is selected.
    ''' Disabled buttons mean a request is still pending, so a second one is not started.
    ''' </summary>
    Private Sub frmCancelUnsentOrders_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If ctlSearchControl.SelectedAccount <> "" Then
            If AreButtonsDiabled() Then Exit Sub
            ListOrders()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list after the user finishes resizing or moving a column.
    ''' </summary>
    Private Sub ctlInheritedList_ColumnResizePositionComplete() Handles ctlInheritedList.ColumnResizePositionComplete
        ListOrders()
    End Sub

#End Region

#Region " Private Methods "
    Private Function ListOrders() As Boolean
        Dim lstrAccount As String = ctlSearchControl.SelectedAccount
        Dim lstrResult As String

        ' Takes one of two routes. One reads the local database synchronously and fills the list
        ' at once. The other sends a server request whose reply reaches the list later, through
        ' RefreshForm.
        If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrAccount) Then
            Try
                ' The handler is attached only when the object is first created, so repeated
                ' listings do not subscribe GetOrdersDbConnection more than once.
                If mobjOrderScreen Is Nothing Then
                    mobjOrderScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_LIST_ORDER), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                    AddHandler mobjOrderScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
                End If
                mobjOrderScreen.ProcessHeaderData(GetWhereClauseForLDB(), Nothing)
                lstrResult = mobjOrderScreen.FullData
                ' The list is cleared before the new data is set, so rows from an earlier search
                ' are not left behind.
                ctlInheritedList.Clear()
                ctlInheritedList.SetMessage(lstrResult)
            Catch e As Exception
                Debug.WriteLine("Error in frmCancelUnsentOrders.ListOrders : " & e.Message)
                MessageBox.Show("Error While Retrieving from Local Database : " & lstrResult)
            End Try
        Else
            GetDataByCallingServlet()
        End If

    End Function

    ''' <summary>
    ''' Builds the base filter: order id in the locally stored id list, a transaction code among
    ''' four confirmation or mirage codes, and volume remaining above zero. With ids 5 and 7 the
    ''' clause begins " &lt;id field&gt; IN ( 5,7) AND ...". On any error it returns " 1 = 0 ",
    ''' which matches no rows.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Dim lstrSelectString As New System.Text.StringBuilder
        Dim lobjOrder As LDB.Order
        Dim lobjOrderIdList As String

        lobjOrderIdList = Nothing
        Try
            lobjOrder = New LDB.Order
            ' The order table must be opened on the transaction connection before
            ' GetOrderIdsToBeDisplayed can read the ids from it.
            LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, System.Windows.Forms.Application.StartupPath(), False)
            lobjOrderIdList = LDB.Order.GetOrderIdsToBeDisplayed(gobjTransactionConn)
            lstrSelectString.Append(" ")
            lstrSelectString.Append(OrderBean.f_Id)
            lstrSelectString.Append(" IN ( ").Append(lobjOrderIdList).Append(")")
            lstrSelectString.Append(" AND ")
            lstrSelectString.Append(OrderBean.f_TransactionCode)
            lstrSelectString.Append(" IN ( ")
            lstrSelectString.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
            lstrSelectString.Append(", ")
            lstrSelectString.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
            lstrSelectString.Append(", ")
            lstrSelectString.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
            lstrSelectString.Append(", ")
            lstrSelectString.Append(StockConstants.ORDER_MIRAGE)
            lstrSelectString.Append(" ) ")
            lstrSelectString.Append(" AND ")
            lstrSelectString.Append(OrderBean.f_VolumeRemaining)
            lstrSelectString.Append(" > 0 ")
            GetOrdersToDisplay = lstrSelectString.ToString
        Catch ex As Exception
            GetOrdersToDisplay = " 1 = 0 "
        End Try
    End Function

    ''' <summary>
    ''' Appends one AND term for each search field that is filled in. If the base clause is empty,
    ''' no leading AND is written. On any exception it returns an empty string.
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB() As String
        Dim lstrWhereClause As New System.Text.StringBuilder
        Try
            lstrWhereClause.Append(GetOrdersToDisplay())
            ' An empty id or "0" means no filter is applied. Ids are appended without quotes, as
            ' numeric literals.
            If ctlSearchControl.SelectedExchangeId <> "" AndAlso ctlSearchControl.SelectedExchangeId <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Exchange)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ctlSearchControl.SelectedExchangeId)
            End If
            If ctlSearchControl.SelectedSegmentId <> "" AndAlso ctlSearchControl.SelectedSegmentId <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Segment)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ctlSearchControl.SelectedSegmentId)
            End If
            If ctlSearchControl.SelectedSymbol <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Symbol)
                lstrWhereClause.Append(" LIKE ")
                lstrWhereClause.Append("'")
                ' Text filters are upper-cased and have single quotes doubled so that they stay
                ' inside the SQL literal. The trailing % makes a prefix match, so a symbol ab'c
                ' becomes LIKE 'AB''C%'.
                lstrWhereClause.Append(ctlSearchControl.SelectedSymbol.ToUpper().Replace("'", "''"))
                lstrWhereClause.Append("%")
                lstrWhereClause.Append("'")
            End If
            If ctlSearchControl.SelectedMarketId <> "" AndAlso ctlSearchControl.SelectedMarketId <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Market)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ctlSearchControl.SelectedMarketId)
            End If
            If ctlSearchControl.SelectedSeries <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Series)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(ctlSearchControl.SelectedSeries.ToUpper().Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If
            If ctlSearchControl.SelectedInstrumentName <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_InstrumentType)
                lstrWhereClause.Append(" LIKE ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(ctlSearchControl.SelectedInstrumentName.ToUpper().Replace("'", "''"))
                lstrWhereClause.Append("%")
                lstrWhereClause.Append("'")
            End If
            If ctlSearchControl.SelectedOptionType <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_OptionType)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                ' Unlike symbol, series and instrument, option type, account and day are compared
                ' without upper-casing, so their case must match what is stored.
                lstrWhereClause.Append(ctlSearchControl.SelectedOptionType.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If
            If ctlSearchControl.SelectedAccount <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_USBackOfficeId)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(ctlSearchControl.SelectedAccount.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If
            If ctlSearchControl.SelectDay <> "" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_Field3)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append("'")
                lstrWhereClause.Append(ctlSearchControl.SelectDay.Replace("'", "''"))
                lstrWhereClause.Append("'")
            End If
            If ctlSearchControl.SelectedBuySell <> "" AndAlso ctlSearchControl.SelectedBuySell <> "0" Then
                If lstrWhereClause.Length > 0 Then lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(OrderBean.f_BuySellIndicator)
                lstrWhereClause.Append(" = ")
                lstrWhereClause.Append(ctlSearchControl.SelectedBuySell)
            End If
            GetWhereClauseForLDB = lstrWhereClause.ToString()
        Catch e As Exception
            GetWhereClauseForLDB = ""
            'Ignore
        End Try
    End Function

    ''' <summary>
    ''' Answers ScreenSQL's request for a connection. If the shared order transaction connection is
    ''' not open, it reopens it for the current user from the startup folder. It then returns that
    ''' shared connection through the ByRef argument.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If Not gobjOrdTransactionConn Is Nothing Then gobjOrdTransactionConn = Nothing
            LocalDbUtilitySQL.OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath(), "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub

    ''' <summary>
    ''' Fills the parallel arrays from the search control, then starts an asynchronous request for
    ''' unsent orders. True means only that the request was sent, not that any data has arrived.
    ''' </summary>
    Private Function GetDataByCallingServlet() As Boolean
        Try
            mstrListOrderParameters(ListOrderParameters.Exchange) = SearchConstants.PARAMEXCHANGE
            mstrListOrderValues(ListOrderParameters.Exchange) = ctlSearchControl.SelectedExchangeId
            mstrListOrderParameters(ListOrderParameters.Segment) = SearchConstants.PARAMSEGMENT
            mstrListOrderValues(ListOrderParameters.Segment) = ctlSearchControl.SelectedSegmentId
            mstrListOrderParameters(ListOrderParameters.Symbol) = SearchConstants.PARAMSYMBOL
            mstrListOrderValues(ListOrderParameters.Symbol) = ctlSearchControl.SelectedSymbol
            mstrListOrderParameters(ListOrderParameters.Market) = SearchConstants.PARAMMARKET
            mstrListOrderValues(ListOrderParameters.Market) = ctlSearchControl.SelectedMarketId
            mstrListOrderParameters(ListOrderParameters.Series) = SearchConstants.PARAMSERIES
            mstrListOrderValues(ListOrderParameters.Series) = ctlSearchControl.SelectedSeries
            mstrListOrderParameters(ListOrderParameters.InstrumentName) = SearchConstants.PARAMINSTRUMENTTYPE
            mstrListOrderValues(ListOrderParameters.InstrumentName) = ctlSearchControl.SelectedInstrumentName
            mstrListOrderParameters(ListOrderParameters.OptionType) = SearchConstants.PARAMOPTIONTYPE
            mstrListOrderValues(ListOrderParameters.OptionType) = ctlSearchControl.SelectedOptionType
            mstrListOrderParameters(ListOrderParameters.UserIds) = SearchConstants.PARAMUSER
            mstrListOrderValues(ListOrderParameters.UserIds) = CStr(gobjUtilityLoginDetails.UserId)
            mstrListOrderParameters(ListOrderParameters.Account) = SearchConstants.PARAMACCOUNT
            mstrListOrderValues(ListOrderParameters.Account) = ctlSearchControl.SelectedAccount
            mstrListOrderParameters(ListOrderParameters.Day) = SearchConstants.PARAMINTRADAY
            mstrListOrderValues(ListOrderParameters.Day) = ctlSearchControl.SelectDay
            mstrListOrderParameters(ListOrderParameters.BuySell) = SearchConstants.PARAMBUYSELLINDICATOR
            mstrListOrderValues(ListOrderParameters.BuySell) = ctlSearchControl.SelectedBuySell
            mstrListOrderParameters(ListOrderParameters.Group) = SearchConstants.PARAMGROUP
            mstrListOrderValues(ListOrderParameters.Group) = ctlSearchControl.SelectedGroup

            ' Buttons are disabled until RefreshForm runs. Once the request has started, that
            ' callback is the only place on this path that re-enables them.
            EnabledDisable(False)
            ' The server helper calls RefreshForm with the raw reply text once the request
            ' completes.
            Dim lobjCallBack As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf RefreshForm)
            Me.Cursor = Cursors.WaitCursor
            modMDI.GetDataFromServer(OrderConstants.URL_LIST_UNSENT_ORDERS, mstrListOrderParameters, mstrListOrderValues, False, lobjCallBack, False, "")
            Return True
        Catch ex As Exception
            Trace.WriteLine("frmOrderList GetDataByCallingServlet Exception " & ex.Message)
            EnabledDisable(True)
            Me.Cursor = Cursors.Default
            Return False
        Finally
            ' While the request is pending, the wait cursor is left on after returning. RefreshForm
            ' restores the default cursor when the reply arrives.
            If AreButtonsDiabled() Then Me.Cursor = Cursors.WaitCursor
        End Try
    End Function
    ''' <summary>
    ''' SyncLock serialises overlapping replies so that two responses do not fill the list at once.
    ''' The Finally block also runs on the early Exit Sub, so the cursor and buttons are restored on
    ''' every path.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResult As String)
        SyncLock Me
            Try
                Dim lobjRecordHelper As RecordSplitter.RecordHelper
                lobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
                ' The first field of the first record is a status number. A value above zero means
                ' an error, and field 1 then holds the message to show.
                If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                    Me.Cursor = Cursors.Default
                    System.Windows.Forms.MessageBox.Show(lobjRecordHelper.getField(0, 1), gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ctlInheritedList.SetMessage(lobjRecordHelper)
            Catch e As Exception
                Trace.WriteLine("frmOrderList RefreshForm Exception" & e.Message)
            Finally
                Me.Cursor = Cursors.Default
                EnabledDisable(True)
            End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Returns the first-column ids joined by commas: the checked rows in cancel mode, or all rows
    ''' in cancel-all mode. It returns Nothing if neither tag is set.
    ''' </summary>
    Private Function SelectedNodes() As String
        Dim lintLoopCounter As Integer
        Dim lobjNode As ListViewItem
        Dim lstrResultString As String
        ' VB array bounds are upper limits, so each array has one slot more than there are items.
        ' For that reason the join loops below stop at GetLength minus 2.
        Dim lstrNodeArray(ctlInheritedList.CheckedItems.Count) As String
        Dim lstrNodeArrayWithNoOfCols(ctlInheritedList.Items.Count) As String
        lintLoopCounter = 0
        Dim lstrSelectedNode As String = ""
        If btnDelete.Tag = "CANCEL".ToUpper Then
            If ctlInheritedList.CheckedItems.Count = 0 Then
                lstrResultString = ""
            Else
                For Each lobjNode In ctlInheritedList.CheckedItems
                    lstrNodeArray(lintLoopCounter) = lobjNode.SubItems(0).Text.Trim
                    lintLoopCounter = lintLoopCounter + 1
                Next
                lstrSelectedNode = lstrNodeArray(0)
                ' With 3 checked rows the array has length 4, so this loop covers indexes 1 to 2.
                ' Together with index 0, that gives "id0,id1,id2".
                For lintLoopCounter = 1 To lstrNodeArray.GetLength(0) - 2
                    lstrSelectedNode = lstrSelectedNode & "," & lstrNodeArray(lintLoopCounter)
                Next
                ' Both tags are cleared here, so the next click must set its own tag again before
                ' calling this method.
                btnDelete.Tag = ""
                btnDeleteAll.Tag = ""
                lstrResultString = lstrSelectedNode
            End If
        ElseIf btnDeleteAll.Tag = "CANCELALL".ToUpper Then
            For Each lobjNode In ctlInheritedList.Items
                lstrNodeArrayWithNoOfCols(lintLoopCounter) = lobjNode.SubItems(0).Text.Trim
                lintLoopCounter = lintLoopCounter + 1
            Next
            lstrSelectedNode = lstrNodeArrayWithNoOfCols(0)
            For lintLoopCounter = 1 To lstrNodeArrayWithNoOfCols.GetLength(0) - 2
                lstrSelectedNode = lstrSelectedNode & "," & lstrNodeArrayWithNoOfCols(lintLoopCounter)
            Next
            btnDelete.Tag = ""
            btnDeleteAll.Tag = ""
            lstrResultString = lstrSelectedNode
        End If
        Return lstrResultString
    End Function

    ''' <summary>
    ''' Toggles all three action buttons together. AreButtonsDiabled reads these same three buttons
    ''' to detect a request in progress.
    ''' </summary>
    Private Sub EnabledDisable(ByVal pblnEnabled As Boolean)
        btnDelete.Enabled = pblnEnabled
        btnDeleteAll.Enabled = pblnEnabled
        cmdFind.Enabled = pblnEnabled
    End Sub

    ''' <summary>
    ''' Returns True if any one of the three buttons is disabled, which is the form's sign that a
    ''' server call is still pending.
    ''' </summary>
    Private Function AreButtonsDiabled() As Boolean
        If Not btnDelete.Enabled Then Return True
        If Not btnDeleteAll.Enabled Then Return True
        If Not cmdFind.Enabled Then Return True

        Return False

    End Function
#End Region

    Private Sub frmCancelUnsentOrders_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Character code 27 is Escape. Marking the key handled and calling Close hides the form
        ' through the Closing handler.
        If AscW(e.KeyChar) = 27 Then
            e.Handled = True
            Me.Close()
        End If
    End Sub
End Class
