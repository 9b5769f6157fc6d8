' Shows an order and trade summary list, filtered by exchange, market, segment, symbol, account
' and other criteria taken from a search control. A search goes one of two ways, chosen by
' FetchFromLocalDatabase. One way sends the name and value parameter arrays to a servlet, and the
' asynchronous RefreshForm callback fills the list. The other builds a SQL WHERE clause from the
' same value array and reads rows through a lazily created LocalDb.ScreenSQL. The two arrays are
' indexed by the OrderList enum. Load fills the names once, and SetOrderBookValues rewrites the
' values before each search. After data arrives, GetLablelNSetFocus reads the totals row at the
' end of the list into the status bar.
Imports RecordSplitter
Imports GUI
Imports GUI.GUIUtilities
Imports GUI.GUIUtilities.General
Imports Constants
Imports HTTPRequestHelper
Imports Utilities.LocalDbUtilitySQL
Imports System.ComponentModel

Partial Class frmOrdTrdSummary
    Implements IBaseForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Everything touched by the property setters and the Load handler is created by
    ''' InitializeComponent, so no control may be used before this call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region "CONTROL LIST -- Add additional fields to the Screen_Control_List table your screen"
    ''' <summary>
    ''' Each member is an index into mstrNameParameters and mstrValueParameters. SIZE is one past
    ''' the last used index, 17. The arrays themselves have 23 slots, and only slots 0 to 17 receive
    ''' names.
    ''' </summary>
    Public Enum OrderList
        Exchange = 0
        Segment = 1
        Symbol = 2
        Market = 3
        Series = 4
        InstrumentType = 5
        OptionType = 6
        User = 7
        Account = 8
        IntraDay = 9
        BuySellIndicator = 10
        Group = 11
        BookType = 12
        Aggregate = 13
        Status = 14
        Token = 15
        ExpiryDate = 16
        OrderNumber = 17
        SIZE = 18
    End Enum

#End Region

#Region " Local variables and Enumerator declarations "

    ''' <summary>
    ''' Request parameter names sent to the servlet, filled once by SetNameParameters during Load.
    ''' </summary>
    Private mstrNameParameters(22) As String
    ''' <summary>
    ''' Request values parallel to mstrNameParameters. SetOrderBookValues resets and refills them,
    ''' and GetWhereClauseForLDB reads them for the local database path.
    ''' </summary>
    Private mstrValueParameters(22) As String
    ''' <summary>
    ''' Created on the first local-database search in ListOrdTrdSummary; stays Nothing while only
    ''' the servlet path has been used.
    ''' </summary>
    Private mobjOrdTrdScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Passed to ShowHideSearchPnl on Load and F5; reset to False when the form is hidden on close.
    ''' </summary>
    Private mblnDockpnlstate As Boolean
    ''' <summary>
    ''' RefreshForm ignores every server response until Load has set this to True.
    ''' </summary>
    Private mblnLoadComplete As Boolean

#End Region

#Region " Properties "
#Region " Order parameter properties "
    'Symbol property
    WriteOnly Property SetSymbol() As String
        Set(ByVal Value As String)
            ' Assigning a symbol also makes the symbol field visible on the search control; the
            ' series and instrument setters below follow the same pattern.
            ctlSearchControl.SelectedSymbol = Value
            ctlSearchControl.ShowSymbol = True
        End Set
    End Property

    WriteOnly Property SetSeries() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedSeries = Value
            ctlSearchControl.ShowSeries = True
        End Set
    End Property
    WriteOnly Property SetInstrumentName() As String
        Set(ByVal Value As String)
            ctlSearchControl.SelectedInstrumentName = Value
            ctlSearchControl.ShowInstrumentType = True
        End Set
    End Property

    Public Function GetValue(ByVal pstrName As String) As Object Implements IBaseForm.GetValue
        Dim objReturn As Object

    End Function
#End Region

#End Region

#Region " Menu calls "
    '----------------------------------------------------------------------------------------------
    Public Sub OpenOrdTrdSummary(ByVal pobjEvents As KeyEventArgs)
        ' Opens the screen unfiltered: "0" for exchange, market and segment is turned into "ALL"
        ' by OpenOrderTradeSummary, and every other filter is empty. The key arguments are not
        ' used.
        OpenOrderTradeSummary("", "0", "0", "0", "", "", "", "", "", "", "", "", "")
    End Sub
    ''' <summary>
    ''' Seeds the search control and the value array from the caller's parameters, shows the form,
    ''' then searches. The search passes False for both flags, so the values just stored are used as
    ''' they are rather than re-read from the control.
    ''' </summary>
    Public Sub OpenOrderTradeSummary(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, ByVal pstrMarketId As String, _
                                    ByVal pstrSegmentId As String, ByVal pstrToken As String, _
                                    ByVal pstrSymbol As String, ByVal pstrSeries As String, _
                                    ByVal pstrInstrumentType As String, ByVal pstrExpiryDate As String, _
                                    ByVal pstrStrikePrice As String, ByVal pstrOptionType As String, _
                                    ByVal pstrBuySellIndicator As String, ByVal pstrIntraDay As String)

        SetSymbol = pstrSymbol
        SetSeries = pstrSeries
        ' An id of "0" means no filter and shows "ALL"; any other id is converted to its display
        ' text by gobjUtilityEMS. Market and segment follow the same rule.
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
        ' Normalises Nothing or blank to "" so the Trim calls below cannot fail on a null string.
        If pstrBackOfficeId Is Nothing OrElse pstrBackOfficeId.Trim.Length = 0 Then pstrBackOfficeId = ""
        ctlSearchControl.SelectedAccount = pstrBackOfficeId
        ' With no account given, only the control shows the login account prefix, and
        ' pstrBackOfficeId stays "". With an account given, the value is read back from the
        ' control so the array holds exactly what the control accepted.
        If pstrBackOfficeId.Trim.Length = 0 Then
            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        Else
            pstrBackOfficeId = ctlSearchControl.SelectedAccount
        End If
        ' Group, book type, aggregate and status are passed empty, so SetOrderBookValues
        ' substitutes "Y" for group and "N" for aggregate. The expiry comes from the control's
        ' long form, not from pstrExpiryDate.
        SetOrderBookValues(pstrBackOfficeId, pstrExchangeId, pstrMarketId, pstrSegmentId, _
                           pstrToken, pstrSymbol, pstrSeries, _
                           pstrInstrumentType, pstrExpiryDate, _
                           pstrStrikePrice, pstrOptionType, _
                           pstrBuySellIndicator, pstrIntraDay, "", "", "", "", CStr(ctlSearchControl.SelectedLongExpiryDate), Nothing)
        ' The first time the form becomes visible, Load runs, which fills the parameter names and
        ' sets mblnLoadComplete before the search below. DoEvents lets the form paint first.
        Me.Visible = True
        Application.DoEvents()
        ListOrdTrdSummary(False, False) ' the prefix has to be set only once

    End Sub
#End Region

#Region " Form Events "
    ''' <summary>
    ''' Prepares the form on first show: Enter triggers Find, the list is tied to this screen's id
    ''' and local-database mode, and the search panel is made dockable. Column resizing or
    ''' reordering triggers a fresh search.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(Application.StartupPath & "\ColumnHeader.gif") Then
            plnSearchControlExtraControls.BackgroundImage = New Bitmap(Application.StartupPath & "\ColumnHeader.gif")
        End If
        Me.AcceptButton = cmdFind
        ctlSearchControl.LoginDetails = gobjUtilityLoginDetails
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY
        ctlInheritedList.FetchNSaveToLDB = FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId)
        ShowDockableMsgPnl(Me, pnlSearch, "Order Trade Summary.", 3, pnlSearchResult, dockmanger)
        ' Set before the panel and name setup; RefreshForm discards responses while this is False.
        mblnLoadComplete = True
        ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
        SetNameParameters()
        AddHandler ctlInheritedList.ColumnResizePositionComplete, AddressOf onColoPositonsChanged
    End Sub

    ''' <summary>
    ''' After a column resize or move, local-database mode first tells the screen object that its
    ''' column settings changed. The search is then rerun with default arguments, so the control's
    ''' current values and the account prefix are applied again.
    ''' </summary>
    Private Sub onColoPositonsChanged()
        If gblnLDBAll OrElse gblnLDBSelf Then
            mobjOrdTrdScreen.ColumnSettingChanged()
        End If
        ListOrdTrdSummary()
    End Sub

    ''' <summary>
    ''' Maps each OrderList slot to its request parameter name. BookType and Status use OrderBean
    ''' field names, and the other slots use SearchConstants names.
    ''' </summary>
    Private Sub SetNameParameters()
        mstrNameParameters(OrderList.Exchange) = SearchConstants.PARAMEXCHANGE
        mstrNameParameters(OrderList.Segment) = SearchConstants.PARAMSEGMENT
        mstrNameParameters(OrderList.Symbol) = SearchConstants.PARAMSYMBOL
        mstrNameParameters(OrderList.Token) = SearchConstants.PARAMTOKEN
        mstrNameParameters(OrderList.Market) = SearchConstants.PARAMMARKET
        mstrNameParameters(OrderList.Series) = SearchConstants.PARAMSERIES
        mstrNameParameters(OrderList.InstrumentType) = SearchConstants.PARAMINSTRUMENTTYPE
        mstrNameParameters(OrderList.OptionType) = SearchConstants.PARAMOPTIONTYPE
        mstrNameParameters(OrderList.User) = SearchConstants.PARAMUSER
        mstrNameParameters(OrderList.Account) = SearchConstants.PARAMACCOUNT
        mstrNameParameters(OrderList.IntraDay) = SearchConstants.PARAMINTRADAY
        mstrNameParameters(OrderList.BuySellIndicator) = SearchConstants.PARAMBUYSELLINDICATOR
        mstrNameParameters(OrderList.Group) = SearchConstants.PARAMGROUP
        mstrNameParameters(OrderList.BookType) = OrderBean.f_BookType
        mstrNameParameters(OrderList.Aggregate) = SearchConstants.PARAMAGGREGATE
        mstrNameParameters(OrderList.Status) = OrderBean.f_Status
        mstrNameParameters(OrderList.ExpiryDate) = SearchConstants.PARAMEXPIRYDATE
        mstrNameParameters(OrderList.OrderNumber) = SearchConstants.PARAMORDERNUMBER

    End Sub

    ''' <summary>
    ''' Cleared before every search because GetLablelNSetFocus writes totals only when the list has
    ''' rows, so an empty result would otherwise keep the previous totals.
    ''' </summary>
    Private Sub ClearStatusBar()

        sbpPendingQty.Text = ""
        sbpExecQty.Text = ""
        sbpTotal.Text = ""
    End Sub
#End Region

#Region " User define functions and subs "

    ''' <summary>
    ''' Runs one search. The path is chosen from the login user and the account currently in the
    ''' control. The servlet path returns before data arrives; the local path fills the list and the
    ''' totals on the calling thread.
    ''' </summary>
    Public Function ListOrdTrdSummary(Optional ByVal pblnGetValuesFromControl As Boolean = True, Optional ByVal pblnSetPrefix As Boolean = True)
        ' Runs before the account is read on the next line, so with the default True, a non-empty
        ' login prefix replaces whatever account the control held.
        SetPrefix(pblnSetPrefix)
        ClearStatusBar()

        Dim lstrData As String
        Dim lstrBackOfficeId As String = ctlSearchControl.SelectedAccount
        If Not FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, lstrBackOfficeId) Then
            ' Locks the same object as RefreshForm, so the value array is not refilled while a
            ' response is being handled.
            SyncLock Me

                If pblnGetValuesFromControl Then
                    SetValueParametersFromControl()
                End If
                ' Asynchronous: the list and totals are updated later by RefreshForm, and Find
                ' stays disabled until then.
                GetDataByCallingServlet(Constants.OrderConstants.URL_ORDER_TRADE_SUMMARY, mstrNameParameters, mstrValueParameters)
            End SyncLock
        Else
            ' Created once and reused. Its GetDatabaseConnection event is answered by
            ' GetOrdersDbConnection, which opens the connection on demand.
            If mobjOrdTrdScreen Is Nothing Then
                mobjOrdTrdScreen = New LocalDb.ScreenSQL(gobjUtilityLoginDetails.UserId, CInt(ScreenConstants.SCREEN_ORDER_TRADE_SUMMARY), gobjSQLScreensConn, gobjUserScreenFieldsConn)
                AddHandler mobjOrdTrdScreen.GetDatabaseConnection, AddressOf GetOrdersDbConnection
            End If

            ' This path never re-reads the control, so the clause reflects whatever
            ' SetOrderBookValues last stored.
            Dim lstrWhereClause As String = GetWhereClauseForLDB()

            mobjOrdTrdScreen.ProcessHeaderData(lstrWhereClause, Nothing)
            lstrData = mobjOrdTrdScreen.FullData

            ctlInheritedList.SetMessage(lstrData)
            GetLablelNSetFocus()
        End If
    End Function
    ''' <summary>
    ''' Builds a filter that keeps, for each order number, only its latest row, and only when that
    ''' row is a confirmation. The inner query ignores modification and cancellation requests and
    ''' rejections before taking Max(Id). Example: order rows Id 5 entry confirmation, Id 7
    ''' modification request, Id 9 modification confirmation give Max 9, which is kept. Without Id
    ''' 9, Max is 5, which is also kept.
    ''' </summary>
    Public Overridable Function GetOrdersToDisplay() As String
        Const NOT_CLAUSE As String = " NOT IN "
        Dim strBuilder As New System.Text.StringBuilder
        Try
            SyncLock gobjTransactionConn
                Dim lstrInsideSQL As New System.Text.StringBuilder()
                lstrInsideSQL.Append("SELECT Max(").Append(OrderBean.f_Id).Append(")")
                lstrInsideSQL.Append(" FROM ").Append(General.TABLE_ORDERS).Append(" WHERE ").Append(OrderBean.f_TransactionCode).Append(NOT_CLAUSE & "( ")
                lstrInsideSQL.Append(StockConstants.ORDER_MODIFICATION_REQUEST).Append(", ").Append(StockConstants.ORDER_MODIFICATION_REJECTION).Append(", ").Append(StockConstants.ORDER_CANCELLATION_REQUEST).Append(", ")
                lstrInsideSQL.Append(StockConstants.ORDER_CANCELLATION_REJECTION).Append(" ) GROUP BY ").Append(OrderBean.f_OrderNumber)
                ' Leading space keeps the clause separate from any text the caller puts in front
                ' of it.
                strBuilder.Append(" ")
                strBuilder.Append(OrderBean.f_Id)
                strBuilder.Append(" IN ( ").Append(lstrInsideSQL.ToString).Append(")")
                strBuilder.Append(" AND ")
                strBuilder.Append(OrderBean.f_TransactionCode)
                strBuilder.Append(" IN ( ")
                strBuilder.Append(StockConstants.ORDER_ENTRY_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_PRICE_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_MODIFICATION_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_CANCELLATION_CONFIRMATION)
                strBuilder.Append(", ")
                strBuilder.Append(StockConstants.ORDER_MIRAGE)
                strBuilder.Append(" ) ")
            End SyncLock
            Return strBuilder.ToString()
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Joins the order filter from GetOrdersToDisplay with one AND term per non-empty value slot.
    ''' For exchange and market, "0" and "-1" mean no filter; for segment and buy/sell, "0" does.
    ''' Any exception yields an empty clause.
    ''' </summary>
    Public Overridable Function GetWhereClauseForLDB() As String
        Dim strbuilder As New System.Text.StringBuilder
        Try
            strbuilder.Append(GetOrdersToDisplay)
            If mstrValueParameters(OrderList.Exchange) IsNot Nothing Then
                If mstrValueParameters(OrderList.Exchange).Trim <> "" AndAlso mstrValueParameters(OrderList.Exchange).Trim <> "0" AndAlso mstrValueParameters(OrderList.Exchange).Trim <> "-1" Then
                    ' An AND is written only when something already precedes it, so the clause
                    ' never begins with AND.
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_Source)
                    strbuilder.Append(" = ")
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.Exchange).Trim))
                End If
            End If
            If mstrValueParameters(OrderList.Segment) IsNot Nothing Then
                If mstrValueParameters(OrderList.Segment).Trim <> "" AndAlso mstrValueParameters(OrderList.Segment).Trim <> "0" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_Segment)
                    strbuilder.Append(" = ")
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.Segment).Trim))
                End If
            End If
            If mstrValueParameters(OrderList.Symbol) IsNot Nothing Then
                If mstrValueParameters(OrderList.Symbol).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_Symbol)
                    strbuilder.Append(" LIKE ")
                    strbuilder.Append("'")
                    ' Prefix match on the uppercased symbol: " abc " becomes LIKE 'ABC%'.
                    strbuilder.Append(SqlText(mstrValueParameters(OrderList.Symbol).Trim.ToUpper))
                    strbuilder.Append("%")
                    strbuilder.Append("'")
                End If
            End If
            If mstrValueParameters(OrderList.Market) IsNot Nothing Then
                If mstrValueParameters(OrderList.Market).Trim <> "" AndAlso mstrValueParameters(OrderList.Market).Trim <> "0" AndAlso mstrValueParameters(OrderList.Market).Trim <> "-1" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_Market)
                    strbuilder.Append(" = ")
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.Market).Trim))
                End If
            End If

            If mstrValueParameters(OrderList.Series) IsNot Nothing Then
                If mstrValueParameters(OrderList.Series).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_Series)
                    strbuilder.Append(" = ")
                    strbuilder.Append("'")
                    strbuilder.Append(SqlText(mstrValueParameters(OrderList.Series).Trim))
                    strbuilder.Append("'")
                End If
            End If
            If mstrValueParameters(OrderList.InstrumentType) IsNot Nothing Then
                If mstrValueParameters(OrderList.InstrumentType).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_InstrumentType)
                    strbuilder.Append(" = ")
                    strbuilder.Append("'")
                    strbuilder.Append(SqlText(mstrValueParameters(OrderList.InstrumentType).Trim.ToUpper))
                    strbuilder.Append("'")
                End If
            End If
            If mstrValueParameters(OrderList.OptionType) IsNot Nothing Then
                If mstrValueParameters(OrderList.OptionType).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_OptionType)
                    strbuilder.Append(" = ")
                    strbuilder.Append("'")
                    strbuilder.Append(SqlText(mstrValueParameters(OrderList.OptionType).Trim.ToUpper))
                    strbuilder.Append("'")
                End If
            End If
            If mstrValueParameters(OrderList.Account) IsNot Nothing Then
                If mstrValueParameters(OrderList.Account).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    ' In local-database mode, SetOrderBookValues stores a user id in the Account
                    ' slot, and it is compared here with the OEUSID column.
                    strbuilder.Append(" OEUSID ")
                    strbuilder.Append(" = ")
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.Account).Trim.ToUpper))
                End If
            End If
            If mstrValueParameters(OrderList.IntraDay) IsNot Nothing Then
                If mstrValueParameters(OrderList.IntraDay).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    ' The intraday flag is matched against OrderBean.f_Field3 as quoted text.
                    strbuilder.Append(OrderBean.f_Field3)
                    strbuilder.Append(" = ")
                    strbuilder.Append("'")
                    strbuilder.Append(SqlText(mstrValueParameters(OrderList.IntraDay).Trim))
                    strbuilder.Append("'")
                End If
            End If
            If mstrValueParameters(OrderList.ExpiryDate) IsNot Nothing Then
                If mstrValueParameters(OrderList.ExpiryDate).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_ExpiryDate)
                    strbuilder.Append(" = ")
                    ' This slot holds the long expiry value, which SetOrderBookValues stores only
                    ' when it is non-zero.
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.ExpiryDate).Trim))
                End If
            End If

            If mstrValueParameters(OrderList.OrderNumber) IsNot Nothing Then
                If mstrValueParameters(OrderList.OrderNumber).Trim <> "" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_OrderNumber)
                    strbuilder.Append(" = ")
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.OrderNumber).Trim))
                End If
            End If

            If mstrValueParameters(OrderList.BuySellIndicator) IsNot Nothing Then
                If mstrValueParameters(OrderList.BuySellIndicator).Trim <> "" AndAlso mstrValueParameters(OrderList.BuySellIndicator).Trim <> "0" Then
                    If strbuilder.Length > 0 Then strbuilder.Append(" AND ")
                    strbuilder.Append(OrderBean.f_BuySellIndicator)
                    strbuilder.Append(" = ")
                    strbuilder.Append(SqlNumber(mstrValueParameters(OrderList.BuySellIndicator).Trim))
                End If
            End If

            Return strbuilder.ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil. Callers add the outer quotes themselves.
    ''' </summary>
    Private Function SqlText(ByVal pstrValue As String) As String
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Values that look like plain decimals go in unquoted, and anything else becomes a quoted,
    ''' escaped literal. Examples: "12" gives 12, "-3.5" gives -3.5, "1e5" gives '1e5'.
    ''' </summary>
    Private Function SqlNumber(ByVal pstrValue As String) As String
        If System.Text.RegularExpressions.Regex.IsMatch(pstrValue, "^-?\d+(\.\d+)?$") Then Return pstrValue
        Return "'" & SqlText(pstrValue) & "'"
    End Function

    ''' <summary>
    ''' Handler for ScreenSQL's connection request. It reopens the shared orders connection when it
    ''' is missing or not open, then hands it back through the ByRef argument.
    ''' </summary>
    Private Sub GetOrdersDbConnection(ByRef pobjDatabaseConn As System.Data.SqlClient.SqlConnection, ByVal pintScreenId As Integer)
        If gobjOrdTransactionConn Is Nothing OrElse gobjOrdTransactionConn.State <> ConnectionState.Open Then
            If gobjOrdTransactionConn IsNot Nothing Then gobjOrdTransactionConn = Nothing
            OpenUserSpecificDatabase(gobjOrdTransactionConn, gobjUtilityLoginDetails.UserId, General.DATABASE_TRANSACTION, Application.StartupPath, "")
        End If
        pobjDatabaseConn = gobjOrdTransactionConn
    End Sub

    ''' <summary>
    ''' Reads every filter from the search control. Token, short expiry, strike, book type and
    ''' status are passed empty; group and aggregate get their defaults if blank.
    ''' </summary>
    Private Sub SetValueParametersFromControl()
        SetOrderBookValues(ctlSearchControl.SelectedAccount, ctlSearchControl.SelectedExchangeId, ctlSearchControl.SelectedMarketId, ctlSearchControl.SelectedSegmentId, "", ctlSearchControl.SelectedSymbol, ctlSearchControl.SelectedSeries, ctlSearchControl.SelectedInstrumentName, "", "", ctlSearchControl.SelectedOptionType, ctlSearchControl.SelectedBuySell, ctlSearchControl.SelectDay, ctlSearchControl.SelectedGroup, "", ctlSearchControl.SelectedAggregate, "", CStr(ctlSearchControl.SelectedLongExpiryDate), "")
    End Sub

    ''' <summary>
    ''' Disables Find until RefreshForm's Finally block turns it back on, so only one request is
    ''' pending from this button.
    ''' </summary>
    Private Function GetDataByCallingServlet(ByVal pstrServletName As String, ByVal pstrParameterNames() As String, ByVal pstrParameterValues() As String) As Boolean
        Dim bLastChunk As Boolean = False
        Dim bLastRecord As Boolean = False
        Try
            cmdFind.Enabled = False
            GetDataFromServer(pstrServletName, pstrParameterNames, pstrParameterValues, _
                                    False, New HTTPHelper.ResponseReturned(AddressOf RefreshForm), False, "")


        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Passes the refresh straight to the search control.
    ''' </summary>
    Public Sub RefreshControls()
        ctlSearchControl.RefreshControls()
    End Sub

    ''' <summary>
    ''' Signature shared by this form's ClearList and the list's SetMessage. RefreshForm binds to
    ''' them by name at run time.
    ''' </summary>
    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)


    ''' <summary>
    ''' Server callback. Field (0,0) of the response is treated as a status: above zero, field (0,1)
    ''' is shown as an error and ClearList is queued. Otherwise the RecordHelper is queued to the
    ''' list's SetMessage. List updates go through BeginInvoke rather than being made directly.
    ''' </summary>
    Private Sub RefreshForm(ByVal pstrResponse As String)

        If mblnLoadComplete Then
            Dim lobjRecordHelper As RecordHelper
            Dim lobjDelegate As [Delegate]
            SyncLock Me
                Try
                    lobjRecordHelper = New RecordHelper((pstrResponse))

                    If CInt(lobjRecordHelper.getField(0, 0)) > 0 Then
                        Cursor = Cursors.Default
                        MessageBox.Show(lobjRecordHelper.getField(0, 1), Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Binding by method name fails with an exception if ClearList is renamed
                        ' or its signature changes; the Catch below would then only trace it.
                        lobjDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), Me, "ClearList")
                        If lobjDelegate IsNot Nothing Then
                            Dim lobjSetDelegatedMessage As SetDelegatedMessage = CType(lobjDelegate, SetDelegatedMessage)
                            BeginInvoke(lobjSetDelegatedMessage, New Object() {lobjRecordHelper})
                        End If
                    Else
                        lobjDelegate = [Delegate].CreateDelegate(GetType(SetDelegatedMessage), ctlInheritedList, "SetMessage")
                        If lobjDelegate IsNot Nothing Then
                            Dim lobjSetDelegatedMessage As SetDelegatedMessage = CType(lobjDelegate, SetDelegatedMessage)
                            ctlInheritedList.BeginInvoke(lobjSetDelegatedMessage, New Object() {lobjRecordHelper})
                        End If
                    End If
                    ' Queued behind the list's SetMessage, so the totals row is there when read.
                    BeginInvoke(New MethodInvoker(AddressOf GetLablelNSetFocus))
                    ' Finally restores the cursor and re-enables Find, whether parsing succeeded
                    ' or not.
                    lobjDelegate = Nothing
                Catch ex As Exception

                    Trace.WriteLine("frmListOrders RefreshForm Exception" & ex.Message)
                Finally
                    Cursor = Cursors.Default
                    lobjRecordHelper = Nothing
                    cmdFind.Enabled = True

                End Try
            End SyncLock
        End If

    End Sub

    ''' <summary>
    ''' The last list row is a totals row, so the order count excludes it. For example, 11 rows give
    ''' 10 orders, and the executed and pending totals come from row 11's "EXECUTED QTY" and
    ''' "PENDING QTY" columns. The first row is then selected. Any exception leaves the status bar
    ''' as ClearStatusBar left it.
    ''' </summary>
    Private Sub GetLablelNSetFocus()
        Try
            If ctlInheritedList.Items.Count > 0 Then
                sbpTotal.Text = "Tot. No. of Orders = " & CStr(ctlInheritedList.Items.Count - 1)

                Dim intExecQty As Short = ctlInheritedList.GetColumnIndex("EXECUTED QTY")
                Dim intPendingQty As Short = ctlInheritedList.GetColumnIndex("PENDING QTY")

                sbpExecQty.Text = "Total Executed Qty = " & ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(intExecQty).Text
                sbpPendingQty.Text = "Total Pending Qty = " & ctlInheritedList.Items(ctlInheritedList.Items.Count - 1).SubItems(intPendingQty).Text

                ctlInheritedList.Items.Item(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole value array from the given arguments; slots that receive no argument are
    ''' left empty.
    ''' </summary>
    Private Sub SetOrderBookValues(ByVal pstrBackOfficeId As String, ByVal pstrExchangeId As String, _
                                      ByVal pstrMarketId As String, ByVal pstrSegmentId As String, _
                                      ByVal pstrToken As String, ByVal pstrSymbol As String, _
                                      ByVal pstrSeries As String, ByVal pstrInstrumentType As String, _
                                      ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, _
                                      ByVal pstrOptionType As String, ByVal pstrBuySellIndicator As String, _
                                      ByVal pstrIntraDay As String, ByVal pstrGroup As String, _
                                      ByVal pstrBookType As String, ByVal pstrAggregate As String, _
                                      ByVal pstrStatus As String, ByVal pstrLongExpiryDate As String, ByVal pstrOrderNumber As String)
        ' Every slot is reset to "", so the Nothing checks for Exchange and Account below always
        ' take the path that assigns the passed value.
        Dim intCounter As Integer : For intCounter = 0 To mstrValueParameters.Length - 1
            mstrValueParameters(intCounter) = ""
        Next
        ' Blank group defaults to "Y" and blank aggregate to "N".
        If pstrGroup Is Nothing OrElse pstrGroup.Trim.Length = 0 Then pstrGroup = "Y"
        If pstrAggregate Is Nothing OrElse pstrAggregate.Trim.Length = 0 Then pstrAggregate = "N"

        If Not mstrValueParameters(OrderList.Exchange) Is Nothing Then
            If mstrValueParameters(OrderList.Exchange).Length = 0 Then mstrValueParameters(OrderList.Exchange) = pstrExchangeId
        Else
            mstrValueParameters(OrderList.Exchange) = pstrExchangeId
        End If

        mstrValueParameters(OrderList.Segment) = pstrSegmentId
        mstrValueParameters(OrderList.Symbol) = pstrSymbol
        mstrValueParameters(OrderList.Token) = pstrToken
        mstrValueParameters(OrderList.Market) = pstrMarketId
        mstrValueParameters(OrderList.Series) = pstrSeries
        mstrValueParameters(OrderList.InstrumentType) = pstrInstrumentType

        ' In local-database mode, the Account slot holds a user id: the login user's own id when
        ' there are no sub-users, otherwise the id looked up for the back-office id. A blank
        ' back-office id leaves it empty. In server mode, it holds the back-office id itself.
        If gblnLDBSelf OrElse gblnLDBAll Then
            If Not pstrBackOfficeId Is Nothing AndAlso pstrBackOfficeId.Trim.Length > 0 Then
                If Not gobjUtilityLoginDetails.HasSubUsers Then
                    mstrValueParameters(OrderList.Account) = CStr(gobjUtilityLoginDetails.UserId)
                Else
                    mstrValueParameters(OrderList.Account) = CStr(LDB.User.GetUserId(gobjUserTransConn, gobjUtilityLoginDetails.UserId, pstrBackOfficeId))
                End If
            End If
        Else
            If Not mstrValueParameters(OrderList.Account) Is Nothing Then
                If mstrValueParameters(OrderList.Account).Length = 0 Then mstrValueParameters(OrderList.Account) = pstrBackOfficeId
            Else
                mstrValueParameters(OrderList.Account) = pstrBackOfficeId
            End If
        End If
        mstrValueParameters(OrderList.IntraDay) = pstrIntraDay
        mstrValueParameters(OrderList.BuySellIndicator) = pstrBuySellIndicator
        mstrValueParameters(OrderList.Group) = pstrGroup
        mstrValueParameters(OrderList.BookType) = pstrBookType
        mstrValueParameters(OrderList.Aggregate) = pstrAggregate
        mstrValueParameters(OrderList.Status) = pstrStatus
        ' A long expiry of zero leaves the slot empty, so GetWhereClauseForLDB adds no expiry
        ' filter.
        If CDbl(pstrLongExpiryDate) <> 0 Then
            mstrValueParameters(OrderList.ExpiryDate) = pstrLongExpiryDate
        End If
        mstrValueParameters(OrderList.OrderNumber) = pstrOrderNumber
        ' The User slot is always the login user, whatever account is searched.
        mstrValueParameters(OrderList.User) = CStr(gobjUtilityLoginDetails.UserId)

    End Sub

    ''' <summary>
    ''' When asked, replaces the control's account with the login prefix, but only if that prefix is
    ''' non-blank.
    ''' </summary>
    Public Sub SetPrefix(Optional ByVal pblnSetPrefix As Boolean = True)
        If pblnSetPrefix Then

            If LoginBackOfficeIdControl.BackOffice.AccountPrefix.Trim.Length > 0 Then
                ctlSearchControl.SelectedAccount = LoginBackOfficeIdControl.BackOffice.AccountPrefix
            End If
        End If
    End Sub

#End Region

#Region " Control Events "

    ''' <summary>
    ''' Default arguments: values are re-read from the control, and the account prefix is applied
    ''' first.
    ''' </summary>
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ListOrdTrdSummary()
    End Sub
    ''' <summary>
    ''' Closing is cancelled and the form only hidden, so the same instance and its loaded state are
    ''' reused on the next open.
    ''' </summary>
    Private Sub frmOrdTrdSummary_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Hide()
        mblnDockpnlstate = False
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Escape closes the form, which only hides it, unless a multi-form owner is set. While key
    ''' books are frozen, Escape switches popups instead. Delete is swallowed, Ctrl+Tab switches
    ''' popups, and F5 toggles the search panel, focusing the exchange field when it is shown. Every
    ''' other key goes to the MDI main form.
    ''' </summary>
    Private Sub frmOrdTrdSummary_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Delete Then
            If e.KeyCode = Keys.Escape AndAlso SetMultiFrmOnwer Is Nothing Then

                If Not gblnFeezeKeyBooks Then
                    Me.Close()
                    ShiftBetweenPopupWindowsOnEscape(True)
                Else
                    ShiftBetweenPopupWindows(True)
                End If
            End If
        Else
            If e.Control AndAlso e.KeyCode = Keys.Tab Then
                ShiftBetweenPopupWindows(True)
            ElseIf e.KeyCode = Keys.F5 Then
                ShowHideSearchPnl(dockmanger, mblnDockpnlstate)
                If mblnDockpnlstate Then
                    ctlSearchControl.setFocusOnExchange()
                Else
                    Me.Activate()
                End If
            Else
                gfrmMDIMain.frmMDI_KeyDown(sender, e)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Goes through Close so the Closing handler hides the form instead of disposing it.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

End Class
