''' <summary>
''' A search window that lets the user pick an exchange and market, filter by symbol and other
''' fields, list matching contracts or equity securities, and hand the chosen rows back to whoever
''' opened it. The LDB flag chooses the data store: a local SQLite masters file reached through the
''' shared BusinessLogic object, or a SQL Server masters connection reached through UtilityScritSql.
''' A search builds a SELECT text in GetContracts or GetSecurities, runs it in
''' AssignContractToListView or AssignSecuritiesToListView, and fills a list view whose columns
''' FillListViewHeaders has just laid out. Adding reloads each selected row by its Id, stamps the
''' exchange and market on it, and raises both selection events with the collection; closing raises
''' them with Nothing and only hides the form. BusinessLogic and the LDB flag must be set before the
''' form loads, and ExchangeId and MarketId before FindScrip is called.
''' </summary>
Public Class frmSearchContracts
    Inherits GUI.cmpForm
    Implements ISearchedScriptSearchForm


    Private Enum Contracts
        Id
        Token
        Symbol
        SecurityId
        ExchangeId
        MarketId
        InstrumentName
        ExpiryDate
        DisplayExpiryDate
        Name
        ExcerciseStartDate
        ExcerciseEndDate
        StrikePrice
        OptionType
        BoardLotQuantity
        TickSize
        Position
        PQFactor
        TradingUnit
    End Enum

    ''' <summary>
    ''' Members are in the same order as the thirteen equity list view columns built in
    ''' FillListViewHeaders, so each member's value equals that column's index.
    ''' </summary>
    Private Enum Securities
        Id
        Symbol
        Series
        CompanyName
        BSEToken
        NORVEVOToken
        BSEBoardLotQuantity
        NORVEVOBoardLotQuantity
        BSETickSize
        NORVEVOTickSize
        BSEScriptId
        BSEScriptName
        BSEGroupName
    End Enum

    ''' <summary>
    ''' Win32 call that returns nonzero when mouse or keyboard input is waiting in the calling
    ''' thread's queue; the search methods use it to pump messages only when the user has input
    ''' pending.
    ''' </summary>
    Public Declare Function GetInputState Lib "user32" () As Integer
    ''' <summary>
    ''' Shared by every instance of this form. The Load handler and nearly every lookup dereference
    ''' it, so BusinessLogic must be assigned before the first instance loads.
    ''' </summary>
    Private Shared mobjBusinessLogic As Utilities.BusinessLogic
    ''' <summary>
    ''' Shared SQL Server helper, fetched in Load only when the LDB flag is set; every use of it in
    ''' this class sits in a branch taken only when that flag is True.
    ''' </summary>
    Private Shared mobjUtilityScripSQL As Utilities.UtilitiesHelper.UtilityScritSql
    Private mintUserId As Int32
    ''' <summary>
    ''' Exchange and market ids set through ExchangeId and MarketId; FindScrip reads these, not the
    ''' combo boxes.
    ''' </summary>
    Private mintExchangeID As Integer
    Private mintMarketID As Integer
    ''' <summary>
    ''' Contracts gathered from the selected rows; AddToSelectedContracts replaces it with a new
    ''' collection on each add, and btnAdd clears it after raising the events.
    ''' </summary>
    Private mobjContracts As New Utilities.ScriptCollection
    ''' <summary>
    ''' Securities gathered from the selected rows. AddToSelectedSecurities appends to it, so
    ''' clearing it in btnAdd after the events is what keeps one add from carrying rows into the
    ''' next.
    ''' </summary>
    Private mobjSecurities As New Utilities.ScriptCollection
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mblnMultiSelect As Boolean
    ''' <summary>
    ''' Expiry dates as last given through the ExpiryDates property.
    ''' </summary>
    Public mstrExpiryDates() As String
    Public mstrLongExpiryDates() As String
    ''' <summary>
    ''' Passed unchanged into every SearchEventArgs together with mstrReceiveFunctionName.
    ''' </summary>
    Private mobjCaller As Object
    ''' <summary>
    ''' SQLite masters connection, opened lazily by ConnectToSQLLite and kept open between searches
    ''' until DisConnectSQLLite drops it.
    ''' </summary>
    Private mobjSQLLiteCon As Finisar.SQLite.SQLiteConnection
    ''' <summary>
    ''' SQL Server masters connection taken from UtilityScritSql in Load when the LDB flag is set.
    ''' AssignSecuritiesToListView opens it if it is closed, while AssignContractToListView uses it
    ''' as it is.
    ''' </summary>
    Private mobjSQLConnection As SqlClient.SqlConnection
    ''' <summary>
    ''' Chooses the data source for every lookup and query: False uses SQLite and the BusinessLogic
    ''' script details, True uses SQL Server and UtilityScritSql. It is set only through ISLDB, and
    ''' Load reads it once to fetch the SQL helper, so it must be set before the form is first
    ''' shown.
    ''' </summary>
    Private mblnIsLDB As Boolean

    Public Delegate Sub SelectionDone(ByVal sender As Object, ByVal e As ISearchEventArgs)
    ''' <summary>
    ''' This public event and the interface event below are raised with the same arguments on every
    ''' add and every close, so a listener subscribed to both receives each result twice.
    ''' </summary>
    Public Event SelectionFinished As SelectionDone
    Private Event SelectionFinishedOnInterface As ISearchedScriptSearchForm.SelectionDoneEventHandler Implements ISearchedScriptSearchForm.SelectionDone

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One assignment serves every instance of the form, because the backing field is shared; it
    ''' must come before the first instance loads.
    ''' </summary>
    Public Shared Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            mobjBusinessLogic = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the exchange and market combos and makes Enter run a search. With the LDB flag set it
    ''' also fetches the shared SQL helper and its masters connection before any lookup needs them.
    ''' </summary>
    Private Sub frmSearchContracts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
        mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
        ' Enter runs a search until a search that returns rows switches it to Add in RefreshForm.
        Me.AcceptButton = btnRefresh
        txtSymbol.Text = ""
        cboExchange.Focus()
        If mblnIsLDB Then
            mobjUtilityScripSQL = Utilities.UtilitiesHelper.UtilityScritSql.GetInstance
            mobjSQLConnection = Utilities.UtilitiesHelper.UtilityScritSql.MastersConnection
        End If
    End Sub


    ''' <summary>
    ''' Turns any window close into the Close button path: listeners get a Nothing selection and the
    ''' form is hidden. Setting Cancel keeps the instance alive so it can be shown again.
    ''' </summary>
    Private Sub frmSearchContracts_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        btnClose.PerformClick()
        e.Cancel = True
    End Sub

    'Function to get the option types for the selected exchange
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        ' Reloads the lookup lists for a newly chosen exchange and market. The symbol choices are
        ' always refreshed; non-equity markets also get expiry dates, instrument names and option
        ' types, while the equity market gets company names and a series list.
        If Not mblnIsLDB Then
            txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId, "", "")
        Else
            txtSymbol.Choices = mobjUtilityScripSQL.GetScriptSymbols(pintExchangeId, pintMarketId, "", "")
        End If


        ' The constant is converted with CDbl, so the Integer id is compared with it numerically.
        If pintMarketId <> CDbl(Constants.General.MKT_EQUITY_VALUE) Then

            ' Cleared before AddRange so that switching markets does not pile the instrument names
            ' of both markets into one list.
            cboInstType.Items.Clear()
            If Not mblnIsLDB Then
                ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                cboInstType.Items.AddRange(mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId, 0))
            Else
                ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.FetchScriptExpiryDates(CStr(pintExchangeId), CStr(pintMarketId))
                cboInstType.Items.AddRange(mobjUtilityScripSQL.FetchInstrumentNames(pintExchangeId, pintMarketId, 0))
            End If
            ' Option types are filled using whatever instrument text the combo holds right after
            ' the refill.
            mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, CStr(pintExchangeId), cboInstType.Text, True, False)
        Else
            If Not mblnIsLDB Then
                txtCompany.Choices = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(pintExchangeId, pintMarketId, "")
            Else
                txtCompany.Choices = mobjUtilityScripSQL.GetScriptCompanyName(pintExchangeId, pintMarketId, "")
            End If

            ' BSE offers only the EQ series; any other exchange offers EQ and BE.
            If pintExchangeId = CDbl(Constants.General.EX_BSE_VALUE) Then
                cboSeries.Items.Clear()
                cboSeries.Items.Add("EQ")
            Else
                cboSeries.Items.Clear()
                cboSeries.Items.Add("EQ")
                cboSeries.Items.Add("BE")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows the equity fields (series, company, and for BSE only the group name) or the derivative
    ''' fields (instrument, expiry, option type) for the chosen market. Here the ids are compared
    ''' with the constants as strings.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If pstrMarketId = Constants.General.MKT_EQUITY_VALUE Then
            ' An equity search never reads the instrument, expiry or option fields, so they are
            ' emptied and disabled rather than left holding stale values.
            cboInstType.Items.Clear()
            cboInstType.Enabled = False
            ctlExpiryDate.ExpiryDate = ""
            ctlExpiryDate.Enabled = False
            cboOptionType.Enabled = False
            cboSeries.Enabled = True
            cboSeries.Visible = True
            lblSeries.Visible = True
            lblCompany.Visible = True
            txtCompany.Visible = True
            ' The group name filter is offered only for BSE.
            If pstrExchangeId = Constants.General.EX_BSE_VALUE Then
                lblGroupName.Visible = True
                txtGroupName.Enabled = True
                txtGroupName.Visible = True
            Else
                txtGroupName.Enabled = False
                lblGroupName.Visible = False
                txtGroupName.Visible = False
            End If
        Else
            cboInstType.Enabled = True
            ctlExpiryDate.Enabled = True
            cboOptionType.Enabled = True
            cboSeries.Enabled = False
            cboSeries.Visible = False
            lblSeries.Visible = False
            lblGroupName.Visible = False
            txtGroupName.Enabled = False
            txtGroupName.Visible = False
            lblCompany.Visible = False
            txtCompany.Visible = False
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Handles both the Add button and a double-click on the list. The market combo's text,
    ''' compared without case or surrounding spaces against the equity market name, decides whether
    ''' the selected rows are read as securities or contracts. Each selected row is reloaded by its
    ''' Id, the collection is sent to both events, then emptied, and the form is hidden.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lvwSearchedContracts.DoubleClick
        If lvwSearchedContracts.SelectedItems.Count > 0 Then
            Cursor = Cursors.WaitCursor
            If (cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.Trim.ToUpper) Then
                AddToSelectedSecurities()
                If mobjSecurities.Count > 0 Then
                    ' The event args carry the collection, the caller object and the
                    ' receive-function name that the opener supplied.
                    Dim lobjEventArgs As New SearchEventArgs(mobjSecurities, mobjCaller, mstrReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, lobjEventArgs)
                    RaiseEvent SelectionFinishedOnInterface(Me, lobjEventArgs)
                    ' Cleared after the events are raised, so the next add starts from an empty
                    ' collection.
                    mobjSecurities.Clear()
                    ' The form is hidden directly. The Nothing notification raised by btnClose is
                    ' meant only for a window closed without a selection.
                    Cursor = Cursors.Default
                    Me.Hide()
                Else
                    MessageBox.Show("Select a Security", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

            Else
                ' A contract selection that loads no rows leaves the form open without a message.
                AddToSelectedContracts()
                If mobjContracts.Count > 0 Then
                    Dim lobjEventArgs As New SearchEventArgs(mobjContracts, mobjCaller, mstrReceiveFunctionName)
                    RaiseEvent SelectionFinished(Me, lobjEventArgs)
                    RaiseEvent SelectionFinishedOnInterface(Me, lobjEventArgs)
                    mobjContracts.Clear()
                    Cursor = Cursors.Default
                    Me.Hide()
                End If
            End If
            ' The symbol filter is emptied after any add attempt, including one that found no
            ' rows.
            txtSymbol.Text = ""
        Else
            MessageBox.Show("Please Select a Contract Or Security To Add", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Clear()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' A Nothing collection tells listeners the window closed without a selection; both events
        ' receive it before the form hides.
        Dim lobjEventArgs As New SearchEventArgs(Nothing, mobjCaller, mstrReceiveFunctionName)
        RaiseEvent SelectionFinished(Me, lobjEventArgs)
        RaiseEvent SelectionFinishedOnInterface(Me, lobjEventArgs)
        Me.Hide()
    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Lets the business logic repopulate the market combo for the chosen exchange, then picks
        ' the first market. When that changes the index, cboMarket_SelectedIndexChanged sets up
        ' the fields and lookup lists.
        mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing)
        cboMarket.SelectedIndex = 0
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' The ids are looked up from the combo texts, not from the stored mintExchangeID and
        ' mintMarketID. Field visibility is set before the lists are loaded, and for equity the
        ' instrument list is emptied during that step.
        Dim lintExchangeId As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lintMarketId As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
        EnableDisableControlsBasedOnMarket(CStr(lintExchangeId), CStr(lintMarketId))
        FillControlsOnMarketChange(lintExchangeId, lintMarketId)
    End Sub

    ''' <summary>
    ''' Lays out the security columns, lets pending input be handled, builds the Securities query
    ''' and fills the list. The list is focused afterwards so that the arrow keys and Enter act on
    ''' the results.
    ''' </summary>
    Private Sub SearchSecurities(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String, Optional ByVal pstrBSEGroupName As String = "", Optional ByVal pstrCompanyName As String = "")
        Me.Cursor = Cursors.WaitCursor
        FillListViewHeaders(pintExchangeID, pintMarketID)

        ' DoEvents runs only when input is pending, so a repaint or a click queued before the
        ' query is handled without pumping messages on every search.
        If GetInputState() <> 0 Then
            Application.DoEvents()
        End If

        Dim lstrSecuritiesQuery As String = GetSecurities(pintExchangeID, pstrSymbol, pstrSeries, pstrBSEGroupName, pstrCompanyName)
        AssignSecuritiesToListView(pintExchangeID, lstrSecuritiesQuery, mintMarketID)
        Me.Cursor = Cursors.Default
        lvwSearchedContracts.Select()
    End Sub

    ''' <summary>
    ''' Runs only when both ids are positive; otherwise the list and its headers are left untouched.
    ''' Any exception is swallowed, and the Finally block restores the cursor.
    ''' </summary>
    Private Sub SearchContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentType As String, ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String)
        Try
            Me.Cursor = Cursors.WaitCursor

            If pintExchangeID > 0 AndAlso pintMarketId > 0 Then
                FillListViewHeaders(pintExchangeID, pintMarketId)

                If GetInputState() <> 0 Then
                    Application.DoEvents()
                End If

                ' GetContracts takes the market id as a string, so it is converted here.
                Dim lstrContractsQuery As String = GetContracts(pintExchangeID, CStr(pintMarketId), pstrInstrumentType, pstrOptionType, pstrExpiryDate, pstrSymbol)
                AssignContractToListView(pintExchangeID, lstrContractsQuery, pintMarketId)

                Me.Cursor = Cursors.Default
                lvwSearchedContracts.Select()
            End If
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that a value can sit inside a quoted SQL literal; for example
    ''' A'B becomes A''B. Nothing yields an empty string.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return ""
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Builds the contract SELECT for one exchange and market. The table and column names come from
    ''' MyContractFieldNameColl for that pair; if no mapping exists, or the table is missing from
    ''' the active store, Nothing is returned. Each non-blank filter adds one AND clause after WHERE
    ''' 1=1, which lets every clause start with AND whether or not others came before it.
    ''' </summary>
    Private Function GetContracts(ByVal pintExchangeID As Integer, ByVal pintMarketId As String, ByVal pstrInstType As String, ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String) As String
        Dim lblnIsTableExists As Boolean
        Dim lobjFieldName As Utilities.MyContractFieldName
        Dim lstrSelect As New Text.StringBuilder
        Dim lstrWhere As New Text.StringBuilder

        ' The SQLite path connects lazily here because the table check below needs an open
        ' connection.
        If Not mblnIsLDB Then
            If mobjSQLLiteCon Is Nothing Then
                ConnectToSQLLite()
            End If
            ' The mapping gives the table and its column names for this exchange and market;
            ' Nothing is treated the same as a missing table.
            lobjFieldName = mobjBusinessLogic.ScriptDetails.MyContractFieldNameColl(pintExchangeID, CInt(pintMarketId))
            If (Not lobjFieldName Is Nothing) Then
                If Utilities.LocalDbUtility.DoesTableExist(lobjFieldName.TableName, mobjSQLLiteCon) Then lblnIsTableExists = True

            Else
                lblnIsTableExists = False
            End If
        Else
            lobjFieldName = mobjUtilityScripSQL.MyContractFieldNameColl(pintExchangeID, CInt(pintMarketId))
            If (Not lobjFieldName Is Nothing) Then
                If Utilities.LocalDbUtilitySQL.DoesTableExist(lobjFieldName.TableName, mobjSQLConnection) Then lblnIsTableExists = True

            Else
                lblnIsTableExists = False
            End If
        End If

        ' Example with instrument X1, no option type or expiry, and symbol AB: SELECT * FROM  T
        ' WHERE 1=1  AND I  = 'X1'  AND S  LIKE 'AB%'  order by  S , E , P desc, where T, I, S, E
        ' and P are the mapped table, instrument, symbol, expiry and strike names.
        If lblnIsTableExists Then
            lstrSelect.Append("SELECT * FROM  " & lobjFieldName.TableName & " WHERE 1=1 ")

            If pstrInstType.Trim.Length > 0 AndAlso pstrInstType.Trim <> "" Then
                lstrWhere.Append(" AND ")
                lstrWhere.Append(lobjFieldName.InstrumentName)
                lstrWhere.Append("  = '" & EscapeSql(pstrInstType) & "' ")
            End If

            If pstrOptionType.Trim.Length > 0 AndAlso pstrOptionType.Trim <> "" Then
                lstrWhere.Append(" AND ")
                lstrWhere.Append(lobjFieldName.OptionType)

                ''Added for extreemme buying of DJ options 
                'Where We Canceled The Extreme Buy Buy selecting the options that are not DJ or MCX options
                'We should handle such entries that are having Option Types as Blank in the SQL where condition, hence include the blank option type also 
                If pstrOptionType.Trim.ToUpper = "XX" Then
                    ' Example: option type XX gives O  IN ( 'XX', ''), while any other value such
                    ' as Y gives O  = 'Y' .
                    lstrWhere.Append("  IN ( '" & EscapeSql(pstrOptionType) & "', '') ")
                Else
                    lstrWhere.Append("  = '" & EscapeSql(pstrOptionType) & "' ")
                End If
            End If

            If pstrExpiryDate.Trim.Length > 0 AndAlso pstrExpiryDate.Trim <> "" Then
                lstrWhere.Append(" AND ")
                lstrWhere.Append(lobjFieldName.ExpiryDate)
                ' The chosen expiry is turned into its stored long form by the active store and
                ' appended without quotes, so the comparison uses whatever form
                ' GetLongExpiryDateForScript returns.
                If Not mblnIsLDB Then
                    lstrWhere.Append(" = " & mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(pintExchangeID, pstrExpiryDate.Trim, pintMarketId))
                Else
                    lstrWhere.Append(" = " & mobjUtilityScripSQL.GetLongExpiryDateForScript(pintExchangeID, pstrExpiryDate.Trim, pintMarketId))
                End If
            End If

            If pstrSymbol.Trim.Length > 0 AndAlso pstrSymbol.Trim <> "" Then
                lstrWhere.Append(" AND ")
                lstrWhere.Append(lobjFieldName.Symbol)
                ' The symbol is a prefix match, so AB finds both AB and ABC.
                lstrWhere.Append("  LIKE '" & EscapeSql(pstrSymbol) & "%' ")
            End If
            lstrSelect.Append(lstrWhere)
            ' Rows come back ordered by symbol, then expiry, then strike price highest first.
            lstrSelect.Append(" order by  " & lobjFieldName.Symbol & " , " & lobjFieldName.ExpiryDate & " , " & lobjFieldName.StrikePrice & " desc")
            Return lstrSelect.ToString
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds the SELECT over the Securities table. Company and symbol each add a bracketed prefix
    ''' match, each paired with the group prefix when a group is given, followed by series and then
    ''' the exchange conditions. Because WHERE 1=1 keeps the builder non-empty, every length check
    ''' passes and each later clause is preceded by AND, or by OR for the final scrip code branch.
    ''' </summary>
    Private Function GetSecurities(ByVal pintExchangeID As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String, Optional ByVal pstrBSEGroupName As String = "", Optional ByVal pstrCompanyName As String = "") As String
        Dim lblnIsTableExists As Boolean
        Dim lstrSelect As New Text.StringBuilder
        Dim lstrWhere As New Text.StringBuilder

        If Not mblnIsLDB Then
            If mobjSQLLiteCon Is Nothing Then
                ConnectToSQLLite()
            End If
            ' The table name is the same for every exchange; the exchange only changes the
            ' conditions added further down.
            If Utilities.LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteCon) Then lblnIsTableExists = True
        Else
            If Utilities.LocalDbUtilitySQL.DoesTableExist("Securities", mobjSQLConnection) Then lblnIsTableExists = True
        End If

        ' If building fails, the Catch only writes a debug line and the function falls off its
        ' end, which in Visual Basic returns Nothing, the same value as for a missing table.
        Try
            If lblnIsTableExists Then
                lstrSelect.Append("SELECT * FROM Securities  ")
                lstrWhere.Append(" WHERE 1=1 ")

                If pstrCompanyName.Trim.Length > 0 Then
                    If lstrWhere.ToString.Trim.Length > 0 Then
                        lstrWhere.Append(" AND ")
                    End If
                    lstrWhere.Append(" ( ")
                    lstrWhere.Append(Constants.SecurityBean.f_CompanyName & " LIKE '" & EscapeSql(pstrCompanyName) & "%'")

                    If pstrBSEGroupName.Trim.Length > 0 Then
                        If lstrWhere.ToString.Trim.Length > 0 Then
                            lstrWhere.Append(" AND ")
                        End If
                        lstrWhere.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeSql(pstrBSEGroupName) & "%'")
                    End If
                    lstrWhere.Append(" ) ")
                End If

                If pstrSymbol.Trim.Length > 0 Then
                    If lstrWhere.ToString.Trim.Length > 0 Then
                        lstrWhere.Append(" AND ")
                    End If
                    lstrWhere.Append(" ( ")
                    lstrWhere.Append(Constants.SecurityBean.f_Symbol & " LIKE '" & EscapeSql(pstrSymbol) & "%'")

                    If pstrBSEGroupName.Trim.Length > 0 Then
                        If lstrWhere.ToString.Trim.Length > 0 Then
                            lstrWhere.Append(" AND ")
                        End If
                        lstrWhere.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeSql(pstrBSEGroupName) & "%'")
                    End If
                    lstrWhere.Append(" ) ")
                End If

                ' Series is also a prefix match, so E finds EQ.
                If pstrSeries.Trim.Length > 0 Then
                    If lstrWhere.ToString.Trim.Length > 0 Then
                        lstrWhere.Append(" AND ")
                    End If
                    lstrWhere.Append(Constants.SecurityBean.f_Series & " LIKE '" & EscapeSql(pstrSeries) & "%'")
                End If


                ' For BSE, rows whose script code is -1 are left out, and the group name filter is
                ' applied again. For NORVEVO, rows whose NORVEVO token is -1 are left out. Exchange id 0
                ' adds neither condition.
                If pintExchangeID <> 0 Then
                    If pintExchangeID = CDbl(Constants.General.EX_BSE_VALUE) Then
                        If lstrWhere.ToString.Trim.Length > 0 Then
                            lstrWhere.Append(" AND ")
                        End If
                        lstrWhere.Append(Constants.SearchConstants.PARAMSCRIPTCODE & " <> -1 ")
                        If pstrBSEGroupName.Trim.Length > 0 Then
                            If lstrWhere.ToString.Trim.Length > 0 Then
                                lstrWhere.Append(" AND ")
                            End If
                            lstrWhere.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeSql(pstrBSEGroupName) & "%'")
                        End If
                    ElseIf pintExchangeID = CDbl(Constants.General.EX_NORVEVO_VALUE) Then
                        If lstrWhere.ToString.Trim.Length > 0 Then
                            lstrWhere.Append(" AND ")
                        End If
                        lstrWhere.Append(Constants.NORVEVOSecurityBean.f_Token & " <> -1 ")
                    End If
                End If

                ' When a symbol is given, an OR branch matching the BscScripCode column by the
                ' same prefix is appended last. SQL gives AND higher precedence than OR, so
                ' everything before it forms one alternative and this bracket forms the other: a
                ' row whose scrip code starts with the symbol is returned whatever the earlier
                ' filters say.
                If pstrSymbol.Trim.Length > 0 Then
                    If lstrWhere.ToString.Trim.Length > 0 Then
                        lstrWhere.Append(" OR ")
                    End If
                    lstrWhere.Append(" ( ")
                    lstrWhere.Append(" BscScripCode LIKE '" & EscapeSql(pstrSymbol) & "%' ")
                    If pstrBSEGroupName.Trim.Length > 0 Then
                        If lstrWhere.ToString.Trim.Length > 0 Then
                            lstrWhere.Append(" AND ")
                        End If
                        lstrWhere.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeSql(pstrBSEGroupName) & "%'")
                    End If
                    lstrWhere.Append(" ) ")
                End If

                ' Example with exchange BSE, company AC, group B, and empty symbol and series:
                ' WHERE 1=1 AND ( C LIKE 'AC%' AND G LIKE 'B%' ) AND K <> -1 AND G LIKE 'B%',
                ' where C, G and K are the company, group and script code column names.
                lstrSelect.Append(lstrWhere)

                Return lstrSelect.ToString
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while building query for fetching Securities.")
        End Try

    End Function


    ''' <summary>
    ''' Runs a contract query against the active store and adds one row per record. The item text
    ''' holds the Id, which btnAdd reads back, and the subitems follow the remaining eight contract
    ''' columns from FillListViewHeaders in order. Each null becomes an empty string so that later
    ''' cells do not shift left. Errors are shown in a message box, and the reader is closed in
    ''' Finally.
    ''' </summary>
    Private Sub AssignContractToListView(ByVal pintExchangeID As Integer, ByVal pstrQuery As String, ByVal pintMarketId As Integer)
        If Not mblnIsLDB Then
            Dim lobjSqlLiteDataReader As Finisar.SQLite.SQLiteDataReader
            Dim lobjListViewItem As ListViewItem
            Dim lobjSqlLiteCmd As Finisar.SQLite.SQLiteCommand
            Try
                If mobjSQLLiteCon Is Nothing Then
                    ConnectToSQLLite()
                End If
                lobjSqlLiteCmd = New Finisar.SQLite.SQLiteCommand
                lobjSqlLiteCmd.Connection = mobjSQLLiteCon
                lobjSqlLiteCmd.CommandText = pstrQuery.Trim
                lobjSqlLiteDataReader = lobjSqlLiteCmd.ExecuteReader

                ' Column names are looked up from the same exchange and market mapping that
                ' GetContracts used, so the reader's field names match the columns of the built
                ' query.
                Dim lobjFieldName As Utilities.MyContractFieldName = mobjBusinessLogic.ScriptDetails.MyContractFieldNameColl(pintExchangeID, pintMarketId)

                While lobjSqlLiteDataReader.Read
                    lobjListViewItem = New ListViewItem
                    lobjListViewItem.Text = lobjSqlLiteDataReader.Item(lobjFieldName.Id)

                    'Now Add further Subitems which contain the corresponding values for the Added columns headers given above
                    If Not IsDBNull(lobjSqlLiteDataReader(lobjFieldName.Token)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader(lobjFieldName.Token))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader(lobjFieldName.InstrumentName)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader(lobjFieldName.InstrumentName))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader(lobjFieldName.Symbol)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader(lobjFieldName.Symbol))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    'Do not add the column "Name" For mcx stock
                    If lobjFieldName.Name <> "0" Then
                        If Not IsDBNull(lobjSqlLiteDataReader(lobjFieldName.Name)) Then
                            lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader(lobjFieldName.Name))
                        Else
                            lobjListViewItem.SubItems.Add("")
                        End If
                    Else
                        ' A mapped name of 0 means the table has no such column; an empty cell is
                        ' added anyway so that Expiry Date stays in its own column.
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(lobjFieldName.DisplayExpiryDate)) Then
                        ' The display expiry is read as text and reformatted by the helper before
                        ' it is shown.
                        lobjListViewItem.SubItems.Add(Utilities.UtilitiesHelper.UtilityScript.GetFormatedExpiryDate(CStr(lobjSqlLiteDataReader.Item(lobjFieldName.DisplayExpiryDate))))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(lobjFieldName.StrikePrice)) Then
                        ' The stored strike is divided by 100 before display, so a stored 250050
                        ' shows as 2500.5.
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(lobjFieldName.StrikePrice) / 100)
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(lobjFieldName.OptionType)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(lobjFieldName.OptionType))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    'Do not add the column "Series" For mcx stock
                    If lobjFieldName.Series <> "0" Then
                        If Not IsDBNull(lobjSqlLiteDataReader(lobjFieldName.Series)) Then
                            lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader(lobjFieldName.Series))
                        Else
                            lobjListViewItem.SubItems.Add("")
                        End If
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    lvwSearchedContracts.Items.Add(lobjListViewItem)
                End While
            Catch ex As Exception
                ' An error stops the loop but keeps the rows already added to the list.
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If Not lobjSqlLiteDataReader Is Nothing Then
                    lobjSqlLiteDataReader.Close()
                    lobjSqlLiteDataReader = Nothing
                End If
            End Try
        Else
            ' Mirrors the SQLite branch, but uses the connection as set in Load without opening
            ' it, and takes column names and expiry formatting from UtilityScritSql.
            Dim lobjSQLDataReader As SqlClient.SqlDataReader
            Dim lobjListViewItem As ListViewItem
            Dim lobjSQLCmd As SqlClient.SqlCommand
            Try
                lobjSQLCmd = New SqlClient.SqlCommand
                lobjSQLCmd.Connection = mobjSQLConnection
                lobjSQLCmd.CommandText = pstrQuery.Trim
                lobjSQLDataReader = lobjSQLCmd.ExecuteReader

                Dim lobjFieldName As Utilities.MyContractFieldName = mobjUtilityScripSQL.MyContractFieldNameColl(pintExchangeID, pintMarketId)

                While lobjSQLDataReader.Read
                    lobjListViewItem = New ListViewItem
                    lobjListViewItem.Text = lobjSQLDataReader.Item(lobjFieldName.Id)

                    'Now Add further Subitems which contain the corresponding values for the Added columns headers given above
                    If Not IsDBNull(lobjSQLDataReader(lobjFieldName.Token)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader(lobjFieldName.Token))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader(lobjFieldName.InstrumentName)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader(lobjFieldName.InstrumentName))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader(lobjFieldName.Symbol)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader(lobjFieldName.Symbol))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    'Do not add the column "Name" For mcx stock
                    If lobjFieldName.Name <> "0" Then
                        If Not IsDBNull(lobjSQLDataReader(lobjFieldName.Name)) Then
                            lobjListViewItem.SubItems.Add(lobjSQLDataReader(lobjFieldName.Name))
                        Else
                            lobjListViewItem.SubItems.Add("")
                        End If
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjFieldName.DisplayExpiryDate)) Then
                        lobjListViewItem.SubItems.Add(Utilities.UtilitiesHelper.UtilityScritSql.GetFormatedExpiryDate(CStr(lobjSQLDataReader.Item(lobjFieldName.DisplayExpiryDate))))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjFieldName.StrikePrice)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(lobjFieldName.StrikePrice) / 100)
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(lobjFieldName.OptionType)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(lobjFieldName.OptionType))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    'Do not add the column "Series" For mcx stock
                    If lobjFieldName.Series <> "0" Then
                        If Not IsDBNull(lobjSQLDataReader(lobjFieldName.Series)) Then
                            lobjListViewItem.SubItems.Add(lobjSQLDataReader(lobjFieldName.Series))
                        Else
                            lobjListViewItem.SubItems.Add("")
                        End If
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    lvwSearchedContracts.Items.Add(lobjListViewItem)
                End While

            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If Not lobjSQLDataReader Is Nothing Then
                    lobjSQLDataReader.Close()
                    lobjSQLDataReader = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs a securities query and adds one row per record in the thirteen-column equity layout:
    ''' the Id as the item text, then symbol, series, company, the two exchange tokens, board lots,
    ''' tick sizes, and the BSE script id, name and group. Null fields become empty strings so that
    ''' every cell keeps its column.
    ''' </summary>
    Private Sub AssignSecuritiesToListView(ByVal pintExchangeId As Integer, ByVal pstrQuery As String, ByVal pintMarketId As Integer)
        If Not mblnIsLDB Then
            Dim lobjSqlLiteDataReader As Finisar.SQLite.SQLiteDataReader
            Dim lobjListViewItem As ListViewItem
            Dim lobjSqlLiteCmd As Finisar.SQLite.SQLiteCommand
            Try
                ' Opens the connection directly, relying on GetSecurities having created it
                ' through ConnectToSQLLite.
                If mobjSQLLiteCon.State = ConnectionState.Closed Then mobjSQLLiteCon.Open()
                lobjSqlLiteCmd = New Finisar.SQLite.SQLiteCommand
                lobjSqlLiteCmd.Connection = mobjSQLLiteCon
                lobjSqlLiteCmd.CommandType = CommandType.Text
                lobjSqlLiteCmd.CommandText = pstrQuery
                lobjSqlLiteDataReader = lobjSqlLiteCmd.ExecuteReader
                While lobjSqlLiteDataReader.Read
                    lobjListViewItem = New ListViewItem
                    ' The item text is the Id, which btnAdd later parses back with CLng.
                    lobjListViewItem.Text = lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_Id)

                    'Now Add further Subitems which contain the corresponding values for the Added columns headers given above

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_Symbol)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_Symbol))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_Series)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_Series))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_CompanyName)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(Constants.SecurityBean.f_CompanyName))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    ' The BSE values come from fixed column names rather than constants; they fill
                    ' the BSETOKEN, BSEBoardLot, BseTickSize, BSEScriptId, BSEScriptName and
                    ' BSEGroupName columns in turn.
                    If Not IsDBNull(lobjSqlLiteDataReader.Item("BSCScripCode")) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item("BSCScripCode"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    ' The NORVEVO token fills the column headed NSETOKEN.
                    If Not IsDBNull(lobjSqlLiteDataReader.Item(Constants.NORVEVOSecurityBean.f_Token)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(Constants.NORVEVOSecurityBean.f_Token))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item("BSCBoardLot")) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item("BSCBoardLot"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If


                    If Not IsDBNull(lobjSqlLiteDataReader.Item(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(Constants.NORVEVOSecurityBean.f_BoardLotQuantity))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item("BSCTickSize")) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item("BSCTickSize"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item(Constants.NORVEVOSecurityBean.f_TickSize)) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item(Constants.NORVEVOSecurityBean.f_TickSize))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item("BSCScriptId")) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item("BSCScriptId"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item("BSCScriptName")) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item("BSCScriptName"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSqlLiteDataReader.Item("BSCGroupName")) Then
                        lobjListViewItem.SubItems.Add(lobjSqlLiteDataReader.Item("BSCGroupName"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    lvwSearchedContracts.Items.Add(lobjListViewItem)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If Not lobjSqlLiteDataReader Is Nothing Then
                    lobjSqlLiteDataReader.Close()
                    lobjSqlLiteDataReader = Nothing
                End If
            End Try
        Else

            ' Same column mapping as the SQLite branch, read through the SQL Server connection,
            ' which is opened here if it is closed.
            Dim lobjSQLDataReader As SqlClient.SqlDataReader
            Dim lobjListViewItem As ListViewItem
            Dim lobjSQLCmd As SqlClient.SqlCommand
            Try
                If mobjSQLConnection.State = ConnectionState.Closed Then mobjSQLConnection.Open()
                lobjSQLCmd = New SqlClient.SqlCommand
                lobjSQLCmd.Connection = mobjSQLConnection
                lobjSQLCmd.CommandType = CommandType.Text
                lobjSQLCmd.CommandText = pstrQuery
                lobjSQLDataReader = lobjSQLCmd.ExecuteReader

                While lobjSQLDataReader.Read
                    lobjListViewItem = New ListViewItem
                    lobjListViewItem.Text = lobjSQLDataReader.Item(Constants.SecurityBean.f_Id)

                    'Now Add further Subitems which contain the corresponding values for the Added columns headers given above

                    If Not IsDBNull(lobjSQLDataReader.Item(Constants.SecurityBean.f_Symbol)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(Constants.SecurityBean.f_Symbol))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(Constants.SecurityBean.f_Series)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(Constants.SecurityBean.f_Series))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(Constants.SecurityBean.f_CompanyName)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(Constants.SecurityBean.f_CompanyName))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item("BSCScripCode")) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item("BSCScripCode"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(Constants.NORVEVOSecurityBean.f_Token)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(Constants.NORVEVOSecurityBean.f_Token))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item("BSCBoardLot")) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item("BSCBoardLot"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If


                    If Not IsDBNull(lobjSQLDataReader.Item(Constants.NORVEVOSecurityBean.f_BoardLotQuantity)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(Constants.NORVEVOSecurityBean.f_BoardLotQuantity))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item("BSCTickSize")) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item("BSCTickSize"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item(Constants.NORVEVOSecurityBean.f_TickSize)) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item(Constants.NORVEVOSecurityBean.f_TickSize))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item("BSCScriptId")) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item("BSCScriptId"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item("BSCScriptName")) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item("BSCScriptName"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(lobjSQLDataReader.Item("BSCGroupName")) Then
                        lobjListViewItem.SubItems.Add(lobjSQLDataReader.Item("BSCGroupName"))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    lvwSearchedContracts.Items.Add(lobjListViewItem)
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If Not lobjSQLDataReader Is Nothing Then
                    lobjSQLDataReader.Close()
                    lobjSQLDataReader = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the list and lays out the header for the market: ids above the equity value get the
    ''' nine contract columns, all others the thirteen security columns. Zero-width columns keep the
    ''' Id and the tokens hidden but present, and the column order must match the subitem order in
    ''' the two Assign methods.
    ''' </summary>
    Private Function FillListViewHeaders(ByVal lintExchangeID As Integer, ByVal pintMarketID As Integer) As Text.StringBuilder
        'Clear the Listview
        lvwSearchedContracts.Clear()

        If pintMarketID > CDbl(Constants.General.MKT_EQUITY_VALUE) Then
            With lvwSearchedContracts
                ' ListView.Clear removes columns as well as items, so the header is rebuilt on
                ' every search.
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .MultiSelect = True
                .Visible = True
                .Enabled = True
                ' Id must stay the first column, because its value is the item text that
                ' AddToSelectedContracts and AddToSelectedSecurities parse with CLng.
                .Columns.Add("Id", 0, HorizontalAlignment.Right)
                .Columns.Add("Token", 0, HorizontalAlignment.Right)
                .Columns.Add("Instrument Name", 100, HorizontalAlignment.Left)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Name", 280, HorizontalAlignment.Left)
                .Columns.Add("Expiry Date", 100, HorizontalAlignment.Left)
                .Columns.Add("Strike Price", 100, HorizontalAlignment.Right)
                .Columns.Add("Option Type", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 140, HorizontalAlignment.Left)
            End With
        Else
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .MultiSelect = True
                .Enabled = True
                .Columns.Add("Id", 0, HorizontalAlignment.Right)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 100, HorizontalAlignment.Left)
                .Columns.Add("Name", 100, HorizontalAlignment.Center)
                .Columns.Add("BSETOKEN", 0, HorizontalAlignment.Right)
                .Columns.Add("NSETOKEN", 0, HorizontalAlignment.Right)
                .Columns.Add("BSEBoardLot", 100, HorizontalAlignment.Right)
                .Columns.Add("NORVEVOBoardLot", 100, HorizontalAlignment.Right)
                .Columns.Add("BseTickSize(Paise)", 100, HorizontalAlignment.Right)
                .Columns.Add("NorvevoTickSize(Paise)", 100, HorizontalAlignment.Right)
                .Columns.Add("BSEScriptId", 0, HorizontalAlignment.Center)
                .Columns.Add("BSEScriptName", 100, HorizontalAlignment.Left)
                .Columns.Add("BSEGroupName", 100, HorizontalAlignment.Left)
            End With
        End If
    End Function

    ''' <summary>
    ''' Loads each selected row as a security by its Id for the exchange and market shown in the
    ''' combos, stamps those ids on it and appends it to mobjSecurities. Rows whose lookup returns
    ''' Nothing are skipped, which can leave the collection empty. An Id that is not a whole number
    ''' makes CLng throw.
    ''' </summary>
    Private Sub AddToSelectedSecurities()
        Dim lobjContract As New Utilities.Contract
        Dim lintExchangeID As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lintMarketID As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
        For Each lobjItem As ListViewItem In lvwSearchedContracts.SelectedItems
            Dim lstrScriptId As String = lobjItem.Text.Trim
            Dim lobjNewSecurity As New Utilities.Security
            If Not mblnIsLDB Then
                ' GetScript returns the record for this id, and the returned object replaces the
                ' Security created just above.
                lobjNewSecurity = mobjBusinessLogic.ScriptDetails.GetScript(lintExchangeID, CLng(lstrScriptId), lintMarketID)
            Else
                lobjNewSecurity = mobjUtilityScripSQL.GetScript(lintExchangeID, CLng(lstrScriptId), lintMarketID)
            End If

            If Not lobjNewSecurity Is Nothing Then
                lobjNewSecurity.ExchangeId = lintExchangeID
                lobjNewSecurity.MarketId = lintMarketID
                mobjSecurities.Add(lobjNewSecurity)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like AddToSelectedSecurities for contracts, except that mobjContracts is replaced with
    ''' a new collection first, so only the rows from this add are sent.
    ''' </summary>
    Private Sub AddToSelectedContracts()
        Dim lobjContract As New Utilities.Contract
        Dim lintExchangeID As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lintMarketID As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

        mobjContracts = New Utilities.ScriptCollection
        For Each lobjItem As ListViewItem In lvwSearchedContracts.SelectedItems
            Dim lstrScriptId As String = lobjItem.Text.Trim
            lobjContract = New Utilities.Contract
            If Not mblnIsLDB Then
                lobjContract = mobjBusinessLogic.ScriptDetails.GetScript(lintExchangeID, CLng(lstrScriptId), lintMarketID)
            Else
                lobjContract = mobjUtilityScripSQL.GetScript(lintExchangeID, CLng(lstrScriptId), lintMarketID)
            End If

            If Not lobjContract Is Nothing Then
                lobjContract.ExchangeId = lintExchangeID
                lobjContract.MarketId = lintMarketID
                mobjContracts.Add(lobjContract)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks that an exchange and a market are chosen, then searches with the equity or contract
    ''' filters from the current controls. When rows come back, the first is selected and Add
    ''' becomes the accept button, so Enter adds it; the list's LostFocus handler switches Enter
    ''' back to Refresh.
    ''' </summary>
    Private Sub RefreshForm() Implements ISearchedScriptSearchForm.RefreshForm
        If cboExchange.SelectedIndex < 0 Then
            MessageBox.Show("Please Select An Exchange", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        ElseIf cboMarket.SelectedIndex < 0 Then
            MessageBox.Show("Please Select A Market", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lintExchangeId As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lintMarketId As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

        Try
            If lintMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                SearchSecurities(lintExchangeId, lintMarketId, txtSymbol.Text, _
                cboSeries.Text, txtGroupName.Text, txtCompany.Text)
            Else
                SearchContract(lintExchangeId, lintMarketId, cboInstType.Text, _
                cboOptionType.Text, ctlExpiryDate.ExpiryDate, txtSymbol.Text)
            End If

            If lvwSearchedContracts.Items.Count > 0 Then
                lvwSearchedContracts.Items.Item(0).Selected = True
                Me.AcceptButton = btnAdd
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Prefills the form from a caller's request and can also search. It relies on mintExchangeID
    ''' and mintMarketID having been set through ExchangeId and MarketId. Setting the combo texts
    ''' can select matching items and so run their SelectedIndexChanged handlers, which reload the
    ''' lookup lists before the filter fields below are written.
    ''' </summary>
    Public Sub FindScrip(Optional ByVal pstrSymbol As String = "", Optional ByVal pstrInstrumentName As String = "", Optional ByVal pstrOptionType As String = "", Optional ByVal pstrExpiryDate As String = "", Optional ByVal pstrSeries As String = "", Optional ByVal pblnAutoRefresh As Boolean = True) Implements ISearchedScriptSearchForm.FindScrip
        Dim lstrExchangeString As String = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID)
        Dim lstrMarketString As String = mobjBusinessLogic.EMS.GetMarketString(CStr(mintMarketID)).ToString.Trim

        ' The symbol is shown in upper case, but the automatic search below uses the argument as
        ' given.
        txtSymbol.Text = pstrSymbol.Trim.ToUpper
        cboExchange.Text = lstrExchangeString
        cboMarket.Text = lstrMarketString

        If mintMarketID = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
            cboSeries.Text = pstrSeries
        Else
            cboInstType.Text = pstrInstrumentName
            'Handle The Case for Extreme selection, Where We Do not fill the option types and select All Entries, i.e. For the Extreme selection the OptionType is ""
            If mintExchangeID = CDbl(Constants.General.EX_MCX_VALUE) OrElse mintExchangeID = CDbl(Constants.General.EX_NMCE_VALUE) OrElse mintExchangeID = CDbl(Constants.General.EX_GBOT_VALUE) Then
                pstrOptionType = ""
            End If

            cboOptionType.Text = pstrOptionType
            ctlExpiryDate.ExpiryDate = pstrExpiryDate
        End If

        ' The automatic search uses the arguments directly rather than the controls; the equity
        ' search receives only symbol and series, without group or company filters.
        If pblnAutoRefresh Then
            If mintMarketID = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
                SearchSecurities(mintExchangeID, mintMarketID, pstrSymbol, pstrSeries)
            Else
                SearchContract(mintExchangeID, mintMarketID, pstrInstrumentName, pstrOptionType, pstrExpiryDate, pstrSymbol)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects the SQL Server store when True. Set it before the form loads, because Load fetches
    ''' the SQL helper only at that point.
    ''' </summary>
    Public WriteOnly Property ISLDB() As Boolean Implements ISearchedScriptSearchForm.ISLDB
        Set(ByVal Value As Boolean)
            mblnIsLDB = Value
        End Set
    End Property

    Public Property ExchangeId() As Integer Implements ISearchedScriptSearchForm.ExchangeId
        Get
            Return mintExchangeID
        End Get
        Set(ByVal Value As Integer)
            ' Stores the id and shows its name in the exchange combo, which can in turn run that
            ' combo's change handler and reset the market.
            mintExchangeID = Value
            cboExchange.Text = mobjBusinessLogic.EMS.GetExchangeString(mintExchangeID)
        End Set
    End Property

    Public Property MarketId() As Integer Implements ISearchedScriptSearchForm.MarketId
        Get
            Return mintMarketID
        End Get
        Set(ByVal Value As Integer)
            ' Stores the id and shows its name in the market combo, which can run
            ' cboMarket_SelectedIndexChanged and reload the lookup lists.
            mintMarketID = Value
            cboMarket.Text = mobjBusinessLogic.EMS.GetMarketString(CStr(mintMarketID))
        End Set
    End Property


    Public WriteOnly Property LongExpiryDates() As String() Implements ISearchedScriptSearchForm.LongExpiryDates
        Set(ByVal value As String())
            mstrLongExpiryDates = value
        End Set
    End Property

    Public WriteOnly Property ExpiryDates() As String() Implements ISearchedScriptSearchForm.ExpiryDates
        Set(ByVal Value As String())
            ' Stores the array in mstrExpiryDates and pushes the list into the expiry control at
            ' once.
            mstrExpiryDates = Value
            ctlExpiryDate.ExpiryDates = Value
        End Set
    End Property


    Public Property MultiSelect() As Boolean Implements ISearchedScriptSearchForm.MultiSelect
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            ' Records the flag and forwards it to ctlFoundList when that control exists; the
            ' results list view is made multi-select by FillListViewHeaders regardless of this
            ' flag.
            mblnMultiSelect = Value
            If Not ctlFoundList Is Nothing Then
                ctlFoundList.MultiSelect = Value
            End If
        End Set
    End Property

    Public Shadows Property MdiParent() As System.Windows.Forms.Form Implements ISearchedScriptSearchForm.MdiParent
        Get
            ' Reads and writes go straight to the base form's MdiParent, giving the interface
            ' member an implementation.
            Return MyBase.MdiParent
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            MyBase.MdiParent = Value
        End Set
    End Property

    'This object is supposed to take a class instance
    Public Property Caller() As Object Implements ISearchedScriptSearchForm.Caller
        Get
            Return mobjCaller
        End Get
        Set(ByVal Value As Object)
            mobjCaller = Value
        End Set
    End Property

    ''' <summary>
    ''' Resets the wait cursor before closing. Closing is then cancelled and the form
    ''' hidden.
    ''' </summary>
    Public Shadows Sub Close() Implements ISearchedScriptSearchForm.Close
        Cursor = Cursors.Default
        MyBase.Close()
    End Sub

    Public Shadows Sub Show() Implements ISearchedScriptSearchForm.Show
        MyBase.Show()
    End Sub

    Public Overloads Function Focus() As Boolean Implements ISearchedScriptSearchForm.Focus
        Return MyBase.Focus()
    End Function

    ''' <summary>
    ''' Resets the exchange, instrument, option and symbol filters, the expiry and the result rows.
    ''' The market, series, company and group fields and the column layout are left as they are.
    ''' </summary>
    Public Sub Clear() Implements ISearchedScriptSearchForm.Clear
        cboInstType.SelectedIndex = -1
        cboInstType.Text = ""
        cboExchange.SelectedIndex = -1
        cboExchange.Text = ""
        cboOptionType.SelectedIndex = -1
        cboOptionType.Text = ""
        txtSymbol.Text = ""
        ctlExpiryDate.ExpiryDate = ""
        ctlExpiryDate.Text = ""
        lvwSearchedContracts.Items.Clear()
    End Sub

    ''' <summary>
    ''' Opens the masters file next to the executable on first use and reopens a closed connection
    ''' on later calls. Any failure, or a connection that still is not open, drops the reference so
    ''' that the next call starts afresh.
    ''' </summary>
    Private Function ConnectToSQLLite() As Boolean Implements ISearchedScriptSearchForm.ConnectToSQLLite
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New Finisar.SQLite.SQLiteConnection
                ' New=False makes the provider open an existing database file instead of creating
                ' a new one.
                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & ".db;New=False;Synchronous=False"
                mobjSQLLiteCon.Open()
            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Open()
                End If

                If mobjSQLLiteCon.State <> ConnectionState.Open Then
                    mobjSQLLiteCon = Nothing
                    ' Returning Nothing from a Boolean function yields False.
                    Return Nothing
                End If

            End If
            Return True
        Catch Ex As Exception
            mobjSQLLiteCon = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes and drops the SQLite connection; the next contract or securities query recreates it
    ''' through ConnectToSQLLite.
    ''' </summary>
    Public Function DisConnectSQLLite() As Boolean Implements ISearchedScriptSearchForm.DisConnectSQLLite
        Try
            If Not mobjSQLLiteCon Is Nothing Then
                If Not mobjSQLLiteCon.State = ConnectionState.Closed Then
                    mobjSQLLiteCon.Close()
                End If
                mobjSQLLiteCon = Nothing
            End If
            Return True
        Catch Ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passed with mobjCaller into every SearchEventArgs; this form only stores it.
    ''' </summary>
    Private mstrReceiveFunctionName As String
    Public Property ReceiveFunctionName() As String Implements ISearchedScriptSearchForm.ReceiveFunctionName
        Get
            Return mstrReceiveFunctionName
        End Get
        Set(ByVal Value As String)
            mstrReceiveFunctionName = Value
        End Set
    End Property

    ''' <summary>
    ''' Narrows the symbol choices to the chosen instrument and refills the option types for it,
    ''' reading the ids from the combo texts.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged
        If Not mblnIsLDB Then
            txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), cboInstType.Text, "")
        Else
            txtSymbol.Choices = mobjUtilityScripSQL.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), cboInstType.Text, "")
        End If

        mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), cboInstType.Text, True, False)
    End Sub

    ''' <summary>
    ''' Looks up the symbols for the typed company and puts the first one into the symbol box; an
    ''' empty result leaves the symbol unchanged.
    ''' </summary>
    Private Sub txtCompany_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCompany.SelectedIndexChanged
        Dim lintExchangId As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lintMarketId As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
        Dim lstrSymbols() As String
        If Not mblnIsLDB Then
            lstrSymbols = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), "", txtCompany.Text)
        Else
            lstrSymbols = mobjUtilityScripSQL.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)), "", txtCompany.Text)
        End If
        If lstrSymbols.Length > 0 Then txtSymbol.Text = lstrSymbols(0)
    End Sub


    ''' <summary>
    ''' Clearing the company box reruns the company lookup with a blank company filter.
    ''' </summary>
    Private Sub txtCompany_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCompany.KeyUp
        If txtCompany.Text.Trim = "" Then
            txtCompany_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Leaving the symbol box with text in it refreshes the expiry dates and the company, as if a
    ''' symbol had been chosen from the list.
    ''' </summary>
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        If txtSymbol.Text.Trim.Length > 0 Then
            txtSymbol_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Reloads the expiry dates for the symbol and instrument, and in the equity market fills the
    ''' company box with the first company found for the symbol.
    ''' </summary>
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim lintExchangId As Integer = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text))
        Dim lintMarketId As Integer = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
        Dim lstrCompanies() As String
        If Not mblnIsLDB Then
            ctlExpiryDate.ExpiryDates = mobjBusinessLogic.ScriptDetails.GetExpiryDates(lintExchangId, lintMarketId, txtSymbol.Text, cboInstType.Text, False)
            lstrCompanies = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lintExchangId, lintMarketId, txtSymbol.Text)
        Else
            ctlExpiryDate.ExpiryDates = mobjUtilityScripSQL.GetExpiryDates(lintExchangId, lintMarketId, txtSymbol.Text, cboInstType.Text, False)
            lstrCompanies = mobjUtilityScripSQL.GetScriptCompanyName(lintExchangId, lintMarketId, txtSymbol.Text)
        End If
        If lintMarketId = CDbl(Constants.General.MKT_EQUITY_VALUE) Then
            ' The stack trace check skips the company update when this handler runs beneath
            ' txtCompany_SelectedIndexChanged, so a symbol chosen from a company does not in turn
            ' overwrite the company text. It matches that handler by its name, so renaming the
            ' method changes this behavior.
            Dim lobjStackTrace As New System.Diagnostics.StackTrace
            If lobjStackTrace.ToString.Trim.IndexOf("txtCompany_SelectedIndexChanged") = -1 Then
                If Not lstrCompanies Is Nothing AndAlso lstrCompanies.Length > 0 Then
                    txtCompany.Text = lstrCompanies(0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disables the exchange combo so the user cannot change the exchange the caller chose;
    ''' FixMarket does the same for the market.
    ''' </summary>
    Public Sub FixExchange() Implements ISearchedScriptSearchForm.FixExchange
        cboExchange.Enabled = False
    End Sub

    Public Sub FixMarket() Implements ISearchedScriptSearchForm.FixMarket
        cboMarket.Enabled = False
    End Sub

    ''' <summary>
    ''' After the base handling of each paint message (&amp;HF, WM_PAINT) in details view, the last
    ''' column's width is set to -2, which makes the ListView stretch it across the remaining width.
    ''' Running after MyBase.WndProc lets the width follow any resize.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        Select Case m.Msg
            Case &HF
                If lvwSearchedContracts.View = View.Details Then
                    If Not lvwSearchedContracts.Columns.Count = 0 Then
                        lvwSearchedContracts.Columns(lvwSearchedContracts.Columns.Count - 1).Width = -2
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enter goes back to Refresh once the list loses focus, so pressing Enter in a filter box
    ''' searches instead of adding.
    ''' </summary>
    Private Sub lvwSearchedContracts_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.LostFocus
        Me.AcceptButton = btnRefresh
    End Sub
End Class
