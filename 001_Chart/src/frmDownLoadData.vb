' Lets the user pick an exchange and market, search the local SQLite masters database for
' securities or derivative contracts, tick up to five results and fetch historical prices for a
' date range. Refresh starts a worker thread running RefreshForm, which hands each step back to
' the UI thread through Invoke, so the queries and list filling run on the UI thread while the
' worker waits. Add turns the ticked rows into "value^exchange^market" strings and starts a second
' worker, getDataFromLDB, which asks LDB for missing dates and, when there are any, requests them
' from the server. The server reply arrives through a delegate at insertIntoLDB, which writes each
' record into tblhistoricalData. Only one worker is tracked at a time in mobjPrgBarThread, and
' starting either kind aborts the one held before.
Imports System.Threading
Imports Finisar.SQLite
Imports Utilities

Public Class frmDownLoadData
    ''' <summary>
    ''' Opened on first use by ConnectToSQLLite and shared by the securities and contract searches;
    ''' DisconnectSqlLite closes it and resets it to Nothing.
    ''' </summary>
    Dim mobjSQLLiteCon As SQLiteConnection
    ''' <summary>
    ''' Rebuilt on each Add click by btnAdd_Click and read later by getDataFromLDB on the worker
    ''' thread.
    ''' </summary>
    Private mobjTokenList As ArrayList
    ''' <summary>
    ''' The one tracked worker, running either RefreshForm or getDataFromLDB; a new start aborts
    ''' whatever this holds, and stopPrgThread aborts and clears it.
    ''' </summary>
    Dim mobjPrgBarThread As Threading.Thread
    ''' <summary>
    ''' Obtained through GetInstance on the first download that needs the server and given the
    ''' business logic connection parameters then; later downloads reuse it.
    ''' </summary>
    Private mobjGetdaForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Replaced for every server reply in insertIntoLDB, which reads it by record index and field
    ''' index.
    ''' </summary>
    Dim mobjRecordHelper As RecordSplitter.RecordHelper
    ''' <summary>
    ''' Handed to GetDataFromServer so that the server reply is delivered to insertIntoLDB.
    ''' </summary>
    Dim mobjHTTPResponseDelegate As New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf insertIntoLDB)
    ''' <summary>
    ''' Used with Invoke so worker threads can update lblProgress through Displaymsg on the UI
    ''' thread.
    ''' </summary>
    Private ShowStatus As New delShowStatus(AddressOf Displaymsg)
    ''' <summary>
    ''' Market id of the last accepted Add, kept as text so insertIntoLDB can format the price
    ''' fields for that market when the reply comes in later on another thread.
    ''' </summary>
    Dim mstrSelMkt As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Events in TopPanel"
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Purpose : Add Markets based on Selected Exchange
        modStartUp.mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing)
        ' Setting index 0 raises cboMarket_SelectedIndexChanged, which reshapes and refills the
        ' rest of the form for the first market. Setting index 0 on an empty combo raises an
        ' exception, so this relies on OnExchangesChanged leaving at least one market.
        cboMarket.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Both ids are looked up from the combo texts, then the layout is switched before the controls
    ''' are filled. For an equity market the layout step clears the instrument list and the expiry
    ''' date first.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lintExchangeId As Integer = modStartUp.mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)
        Dim lintMarketId As Integer = modStartUp.mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)

        ' Purpose : To EnableDisable Controls based on Exchange, Market & Fill the controls
        EnableDisableControlsBasedOnMarket(lintExchangeId, lintMarketId)

        ' Purpose : To Fill the Controls based on Exchange, Market
        FillControlsOnMarketChange(lintExchangeId, lintMarketId)

    End Sub
    ''' <summary>
    ''' Equity markets get the narrow form with the series combo. Every other market gets the wide
    ''' form with instrument type, expiry date and option type. The ids arrive as Integers and are
    ''' converted to the String parameters. Resetting ExpiryDate to "" keeps a contract expiry from
    ''' an earlier market out of later queries.
    ''' </summary>
    Private Sub EnableDisableControlsBasedOnMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String)
        If (pstrMarketId = Constants.General.MKT_EQUITY_VALUE) Then
            cboInstType.Items.Clear()
            Me.Width = 728
            Me.lblInstType.Visible = False
            Me.cboInstType.Visible = False
            Me.lblExpiryDate.Visible = False
            Me.ctlExpiryDate.ExpiryDate = ""
            Me.ctlExpiryDate.Visible = False
            Me.lblOptionType.Visible = False
            Me.cboOptionType.Visible = False
            Me.cboSeries.Visible = True
            Me.lblSeries.Visible = True
        Else
            ' Only visibility changes here; FillControlsOnMarketChange loads the contents of these
            ' controls right after.
            Me.Width = 978
            Me.lblInstType.Visible = True
            Me.cboInstType.Visible = True
            Me.lblExpiryDate.Visible = True
            Me.ctlExpiryDate.Visible = True
            Me.lblOptionType.Visible = True
            Me.cboOptionType.Visible = True
            Me.cboSeries.Visible = False
            Me.lblSeries.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Symbol choices are refreshed for every market, with empty instrument type and series
    ''' filters. Non-equity markets then reload instrument names, option types and expiry dates.
    ''' Equity markets get a fixed series list instead.
    ''' </summary>
    Private Sub FillControlsOnMarketChange(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        'Fill Symbols based on Exchange, Market
        Me.txtSymbol.Choices = modStartUp.mobjBusinessLogic.ScriptDetails.GetScriptSymbols(pintExchangeId, pintMarketId, "", "")

        If (pintMarketId <> CInt(Constants.General.MKT_EQUITY_VALUE)) Then
            'Fill InstrumentNames based on Exchange, Market 
            Me.cboInstType.Items.Clear()
            Me.cboInstType.Items.AddRange(modStartUp.mobjBusinessLogic.ScriptDetails.FetchInstrumentNames(pintExchangeId, pintMarketId, 0))

            'Fill cboOptionTypes based on Exchange
            modStartUp.mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, pintExchangeId, cboInstType.Text, True, False)

            'Fill ctlExpiryDate based on Exchange, Market, InstrumentName
            Me.ctlExpiryDate.ExpiryDates = modStartUp.mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(pintExchangeId, pintMarketId)
        Else
            ' BSE offers only "EQ"; any other exchange offers "EQ" and "BE". GetSecurities later
            ' uses the chosen series as a LIKE prefix.
            If (pintExchangeId = CInt(Constants.General.EX_BSE_VALUE)) Then
                'Fill cboSeries based on Exchange BSE [EQ]
                Me.cboSeries.Items.Clear()
                Me.cboSeries.Items.Add("EQ")
            Else
                'Fill cboSeries based on Exchange NORVEVO [EQ/BE]
                Me.cboSeries.Items.Clear()
                Me.cboSeries.Items.Add("EQ")
                Me.cboSeries.Items.Add("BE")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both ids are looked up again from the combo texts. Symbols are narrowed to the chosen
    ''' instrument type, and option types are reloaded for it.
    ''' </summary>
    Private Sub cboInstType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInstType.SelectedIndexChanged
        'Fill symbols based on Exchange, Market, InstrumentType
        Me.txtSymbol.Choices = modStartUp.mobjBusinessLogic.ScriptDetails.GetScriptSymbols(modStartUp.mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), modStartUp.mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text), cboInstType.Text, "")

        'Fill cboOptionTypes based on Exchange 
        modStartUp.mobjBusinessLogic.EMS.FillOptionTypesBasedOnExchange(cboOptionType, modStartUp.mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), cboInstType.Text, True, False)
    End Sub
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
    End Sub
#End Region

    Private Sub frmDownLoadData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both pickers are capped at yesterday, so a requested range can never include the current
        ' day.
        Me.FrmDt.MaxDate = DateTime.Now.AddDays(-1)
        Me.toDt.MaxDate = DateTime.Now.AddDays(-1)
        'Fill the exchange combo 
        modStartUp.mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)

        'Fill the market combo 
        modStartUp.mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)

        ' Pressing Enter clicks Refresh and starts a search on a new worker thread.
        Me.AcceptButton = Me.btnRefresh

        Me.txtSymbol.Text = ""
        Me.cboExchange.Focus()

        ' Setting the index last raises cboExchange_SelectedIndexChanged, which cascades into the
        ' market handler. The form therefore opens already laid out and filled for the first
        ' exchange and its first market.
        Me.cboExchange.SelectedIndex = 0

    End Sub

    Private Sub frmDownloadData_keyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Closing raises the Closing handler, which releases the database connection and aborts
        ' any running worker.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by btnRefresh_Click. The selection checks and id lookups
    ''' happen here on that thread. Every step that touches the list or status label goes through
    ''' Invoke, so it runs on the UI thread while this thread waits for it to finish.
    ''' </summary>
    Private Sub RefreshForm()
        If Me.cboExchange.SelectedIndex < 0 Then
            MessageBox.Show("Please Select An Exchange", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Me.cboMarket.SelectedIndex < 0 Then
            MessageBox.Show("Please Select A Market", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lintExchangeId As Integer = modStartUp.mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)
        Dim lintMarketId As Integer = modStartUp.mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)
        Try
            ' The status shows "Searching" and the Add button is hidden before the search runs.
            ' Any exception from the search is discarded, and the Finally block always clears the
            ' status and restores the button.
            Me.Invoke(ShowStatus, New Object() {"Searching", True})
            Me.Invoke(New delShowStatus(AddressOf ShowHideDownLoadBtn), New Object() {"", False})
            Me.Invoke(New delSearch(AddressOf RunSearch), New Object() {lintExchangeId, lintMarketId})
        Catch expSearchException As Exception
            'do nothing
        Finally
            Me.Invoke(ShowStatus, New Object() {"", False})
            ' The Add button comes back only when the search left rows in the list; see
            ' ShowHideDownLoadBtn.
            Me.Invoke(New delShowStatus(AddressOf ShowHideDownLoadBtn), New Object() {"", True})
            ' Called last, and only while mobjPrgBarThread still refers to the thread running this
            ' method, so the abort ends it at this point and nothing placed after it would run.
            If mobjPrgBarThread Is Thread.CurrentThread Then stopPrgThread()
        End Try
    End Sub

    ''' <summary>
    ''' An equity market searches securities by symbol and series. Any other market searches
    ''' contracts by instrument type, option type, expiry date and symbol, all read from the current
    ''' control values.
    ''' </summary>
    Private Sub RunSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
        If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
            'If Securties
            SearchSecurities(pintExchangeId, pintMarketId, Me.txtSymbol.Text, Me.cboSeries.Text)
        Else
            'If Contract
            SearchContract(pintExchangeId, pintMarketId, Me.cboInstType.Text, Me.cboOptionType.Text, Me.ctlExpiryDate.ExpiryDate, Me.txtSymbol.Text)
        End If
    End Sub

    ''' <summary>
    ''' Clear removes both rows and columns. Each assign method adds sub-items in exactly the column
    ''' order set here, so adding or moving a column means changing the matching assign method as
    ''' well. Market ids greater than the equity value get the contract layout; any other id gets
    ''' the securities layout.
    ''' </summary>
    Private Sub FillListViewHeaders(ByVal lintExchangeID As Integer, ByVal pintMarketID As Integer)
        'Clear the Listview
        Me.lvwSearchedContracts.Clear()
        'Fill The Column Headers 
        If (pintMarketID > Constants.General.MKT_EQUITY_VALUE) Then
            With Me.lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .MultiSelect = True
                .Visible = True
                .Enabled = True
                ' Eight columns in the contract layout. The Token column has width 0, so it holds
                ' a sub-item without being visible.
                .Columns.Add("Id", 20, HorizontalAlignment.Right)
                .Columns.Add("Token", 0, HorizontalAlignment.Right)
                .Columns.Add("Name", 300, HorizontalAlignment.Left)
                .Columns.Add("Instrument Name", 100, HorizontalAlignment.Left)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Expiry Date", 100, HorizontalAlignment.Left)
                .Columns.Add("Strike Price", 100, HorizontalAlignment.Right)
                .Columns.Add("Option Type", 100, HorizontalAlignment.Left)
            End With
        Else
            With Me.lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .Visible = True
                .MultiSelect = True
                .Enabled = True
                ' Seven columns in the securities layout. The hidden "Token" column is filled from
                ' BSCScripCode.
                .Columns.Add("Id", 20, HorizontalAlignment.Right)
                .Columns.Add("Token", 0, HorizontalAlignment.Left)
                .Columns.Add("Name", 300, HorizontalAlignment.Left)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 50, HorizontalAlignment.Left)
                .Columns.Add("BSEScriptName", 100, HorizontalAlignment.Left)
                .Columns.Add("BSEGroupName", 100, HorizontalAlignment.Left)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a SQL string literal, for example A'B
    ''' becomes A''B. Nothing comes back as Nothing.
    ''' </summary>
    Private Function EscapeQuotes(ByVal pstrValue As String) As String
        If pstrValue Is Nothing Then Return pstrValue
        Return pstrValue.Replace("'", "''")
    End Function

    ''' <summary>
    ''' A value that parses as a decimal in invariant culture is returned bare after Trim, so " 1500
    ''' " becomes 1500. The Float style allows a sign, a decimal point and an exponent, but not
    ''' thousands separators. So "1,500" or "NA" is returned quoted and escaped, as '1,500'. Nothing
    ''' becomes '' because concatenating Nothing adds no text.
    ''' </summary>
    Private Function GetNumericLiteral(ByVal pstrValue As String) As String
        Dim ldecValue As Decimal
        If pstrValue IsNot Nothing AndAlso Decimal.TryParse(pstrValue, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, ldecValue) Then
            Return pstrValue.Trim
        End If
        Return "'" & EscapeQuotes(pstrValue) & "'"
    End Function

    ''' <summary>
    ''' Returns SQL text for the Securities table, or Nothing when that table does not exist or
    ''' building the text fails. The WHERE clause starts as " WHERE 1=1 ", so each length check
    ''' below always passes and every condition is joined with AND. SearchSecurities never passes a
    ''' group name or a company name, so those optional filters stay off on that path.
    ''' </summary>
    Private Function GetSecurities(ByVal pintExchangeID As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String, Optional ByVal pstrBSEGroupName As String = "", Optional ByVal pstrCompanyName As String = "") As String
        Dim lstrSqlQuery As String
        Dim lstrWhereClause As New Text.StringBuilder
        Dim lobjStrBuilder As New System.Text.StringBuilder
        Try
            If mobjSQLLiteCon Is Nothing Then
                ConnectToSQLLite()
            End If
            ' Purpose : To Build the Query for fetching Securities based on Criteria
            If Utilities.LocalDbUtility.DoesTableExist("Securities", mobjSQLLiteCon) Then
                'Purpose : Appending Query until Where Clause
                lobjStrBuilder.Append("SELECT * FROM Securities  ")

                'Build WhereClause
                lstrWhereClause.Append(" WHERE 1=1 ")
                ' The company name is a prefix match. An optional group name filter sits inside
                ' the same parentheses.
                If pstrCompanyName.Trim.Length > 0 Then
                    If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                    lstrWhereClause.Append(" ( ")
                    lstrWhereClause.Append(Constants.SecurityBean.f_CompanyName & " LIKE '" & EscapeQuotes(pstrCompanyName) & "%'")
                    If (pstrBSEGroupName.Trim.Length > 0) Then
                        If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeQuotes(pstrBSEGroupName) & "%'")
                    End If
                    lstrWhereClause.Append(" ) ")
                End If

                ' A symbol that is empty or all spaces skips this block entirely, so only the
                ' series and exchange conditions restrict the rows.
                If pstrSymbol.Trim.Length > 0 Then
                    If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                    lstrWhereClause.Append(" ( ( ")
                    lstrWhereClause.Append(Constants.SecurityBean.f_Symbol & " LIKE '" & EscapeQuotes(pstrSymbol) & "%'")
                    If (pstrBSEGroupName.Trim.Length > 0) Then
                        If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeQuotes(pstrBSEGroupName) & "%'")
                    End If
                    lstrWhereClause.Append(" ) ")
                    ' A row whose BscScripCode starts with the symbol is an alternative to a symbol
                    ' match, inside this group, so the series and exchange filters still apply. For
                    ' symbol "AB" the group reads "( ( Symbol LIKE 'AB%' ) OR ( BscScripCode LIKE
                    ' 'AB%' ) )".
                    If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" OR ")
                    lstrWhereClause.Append(" ( ")
                    lstrWhereClause.Append(" BscScripCode LIKE '" & EscapeQuotes(pstrSymbol) & "%' ")
                    If (pstrBSEGroupName.Trim.Length > 0) Then
                        If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeQuotes(pstrBSEGroupName) & "%'")
                    End If
                    lstrWhereClause.Append(" ) ")
                    lstrWhereClause.Append(" ) ")
                End If

                ' The series is a prefix match as well, so a partial series such as "B" would also
                ' match "BE".
                If pstrSeries.Trim.Length > 0 Then
                    If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                    lstrWhereClause.Append(Constants.SecurityBean.f_Series & " LIKE '" & EscapeQuotes(pstrSeries) & "%'")
                End If

                ' Exchange id 0 adds no exchange condition. BSE requires the script code column to
                ' differ from -1 and may repeat the group name filter. NORVEVO requires its token
                ' column to differ from -1. Any other exchange adds nothing.
                If (pintExchangeID <> 0) Then
                    If pintExchangeID = CType(Constants.General.EX_BSE_VALUE, Double) Then
                        If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(Constants.SearchConstants.PARAMSCRIPTCODE & " <> -1 ")

                        If (pstrBSEGroupName.Trim.Length > 0) Then
                            If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                            lstrWhereClause.Append(Constants.BSESecurityBean.f_GroupName & " LIKE '" & EscapeQuotes(pstrBSEGroupName) & "%'")
                        End If
                    ElseIf (pintExchangeID) = CType(Constants.General.EX_NORVEVO_VALUE, Double) Then
                        'for NorveVo
                        If (lstrWhereClause.ToString.Trim.Length > 0) Then lstrWhereClause.Append(" AND ")
                        lstrWhereClause.Append(Constants.NORVEVOSecurityBean.f_Token & " <> -1 ")
                    End If
                End If

                'Append whereclause to the Query
                lobjStrBuilder.Append(lstrWhereClause)

                lstrSqlQuery = lobjStrBuilder.ToString
                GetSecurities = lstrSqlQuery
            Else
                GetSecurities = Nothing
            End If
        Catch exp As Exception
            ' The return value is never set on this path, so the caller receives Nothing.
            System.Diagnostics.Debug.WriteLine("Error while building query for fetching Securities.")
            Exit Function
        End Try
        Exit Function
    End Function
    Private Sub SearchSecurities(ByVal pintExchangeID As Integer, ByVal pintMarketID As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String)

        ' Headers are rebuilt first. DoEvents lets the emptied list repaint before the query runs,
        ' since this code runs on the UI thread through Invoke.
        FillListViewHeaders(pintExchangeID, pintMarketID)
        System.Windows.Forms.Application.DoEvents()

        'Build the Query and place it in Command
        Dim lstrSqlQuery As String
        lstrSqlQuery = GetSecurities(pintExchangeID, pstrSymbol, pstrSeries)

        AssignSecuritiesToListView(pintExchangeID, lstrSqlQuery, pintMarketID)

        Me.lvwSearchedContracts.Select()
    End Sub

    ''' <summary>
    ''' Expects the connection object to exist already, because GetSecurities creates it, and
    ''' reopens it if it was closed. ExecuteReader sits outside the Try, so if it fails there is
    ''' nothing to close yet. Once the reader exists, the Finally block closes it and the command
    ''' even when a row fails. The exception itself propagates to RefreshForm, which discards it.
    ''' </summary>
    Private Sub AssignSecuritiesToListView(ByVal pintExchangeId As Integer, ByVal pstrQuery As String, ByVal pintMarketId As Integer)
        If Me.mobjSQLLiteCon.State = ConnectionState.Closed Then Me.mobjSQLLiteCon.Open()
        Dim mobjSQLLiteCmd As New SQLiteCommand
        mobjSQLLiteCmd.Connection = mobjSQLLiteCon
        mobjSQLLiteCmd.CommandType = CommandType.Text
        mobjSQLLiteCmd.CommandText = pstrQuery
        Dim objSQLReader As SQLiteDataReader = mobjSQLLiteCmd.ExecuteReader()
        Try

        Dim lobjListViewItem As System.Windows.Forms.ListViewItem
        While objSQLReader.Read
            lobjListViewItem = New ListViewItem
            ' Rows whose Id is 10000000 or more are skipped. A DBNull Id cannot pass through CInt,
            ' so such a row raises an exception that ends the fill.
            If CInt(objSQLReader(Constants.SecurityBean.f_Id)) < 10000000 Then
                lobjListViewItem.Text = CStr(objSQLReader(Constants.SecurityBean.f_Id))

                If Not IsDBNull(objSQLReader("BSCScripCode")) Then
                    ' Fills the hidden Token column. Each DBNull column becomes "" so that later
                    ' sub-items stay under their own headers.
                    lobjListViewItem.SubItems.Add(objSQLReader("BSCScripCode"))
                Else
                    lobjListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(objSQLReader(Constants.SecurityBean.f_CompanyName)) Then
                    lobjListViewItem.SubItems.Add(objSQLReader(Constants.SecurityBean.f_CompanyName))
                Else
                    lobjListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(objSQLReader(Constants.SecurityBean.f_Symbol)) Then
                    lobjListViewItem.SubItems.Add(objSQLReader(Constants.SecurityBean.f_Symbol))
                Else
                    lobjListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(objSQLReader(Constants.SecurityBean.f_Series)) Then
                    lobjListViewItem.SubItems.Add(objSQLReader(Constants.SecurityBean.f_Series))
                Else
                    lobjListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(objSQLReader("BSCScriptName")) Then
                    lobjListViewItem.SubItems.Add(objSQLReader("BSCScriptName"))
                Else
                    lobjListViewItem.SubItems.Add("")
                End If

                If Not IsDBNull(objSQLReader("BSCGroupName")) Then
                    lobjListViewItem.SubItems.Add(objSQLReader("BSCGroupName"))
                Else
                    lobjListViewItem.SubItems.Add("")
                End If

                Me.lvwSearchedContracts.Items.Add(lobjListViewItem)

            End If
        End While
        Finally
            objSQLReader.Close()
            mobjSQLLiteCmd.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works only when both ids are positive. Any exception is discarded, and the Finally block
    ''' always restores the default cursor.
    ''' </summary>
    Private Sub SearchContract(ByVal pintExchangeID As Integer, ByVal pintMarketId As Integer, ByVal pstrInstrumentType As String, ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String)
        'Assign contract to Listview
        Try
            'Represent the Cursor as Wait
            Me.Cursor = Cursors.WaitCursor

            If ((pintExchangeID > 0) AndAlso (pintMarketId > 0)) Then

                FillListViewHeaders(pintExchangeID, pintMarketId)
                System.Windows.Forms.Application.DoEvents()
                'Build the Query and place it in Command
                Dim lstrSqlQuery As String
                lstrSqlQuery = GetContracts(pintExchangeID, pintMarketId, pstrInstrumentType, pstrOptionType, pstrExpiryDate, pstrSymbol)
                AssignContractToListView(pintExchangeID, lstrSqlQuery, pintMarketId)

                'Represent the Cursor as Default
                Me.Cursor = Cursors.Default
                Me.lvwSearchedContracts.Select()
            End If
        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The market id arrives as text and goes through CInt for the field name lookup. That lookup
    ''' supplies the table and column names for the exchange and market pair, so one builder serves
    ''' every contract table. Returns Nothing when the table is missing. Exceptions propagate to
    ''' SearchContract.
    ''' </summary>
    Private Function GetContracts(ByVal pintExchangeID As Integer, ByVal pintMarketId As String, ByVal pstrInstType As String, ByVal pstrOptionType As String, ByVal pstrExpiryDate As String, ByVal pstrSymbol As String) As String
        Dim lstrWhereClause As New Text.StringBuilder
        Dim lobjStrBuilder As New System.Text.StringBuilder

        If mobjSQLLiteCon Is Nothing Then
            ConnectToSQLLite()
        End If
        ' Purpose : To Build the Query for fetching Contracts based on Criteria
        Dim lobjContractFields As Utilities.MyContractFieldName
        lobjContractFields = modStartUp.mobjBusinessLogic.ScriptDetails.MyContractFieldNameColl.Item(pintExchangeID, CInt(pintMarketId))

        If Utilities.LocalDbUtility.DoesTableExist(lobjContractFields.TableName, mobjSQLLiteCon) Then
            'Purpose : Appending Query until Where Clause
            lobjStrBuilder.Append("SELECT * FROM  " & lobjContractFields.TableName & " WHERE 1=1 ")

            'Build WhereClause
            'Objective : To Build WhereClause & append InstrumentName
            If Not ((pstrInstType.Trim.Length <= 0) OrElse (pstrInstType.Trim = "")) Then
                ' Each filter is added only when its trimmed value is non-empty. Because the query
                ' already ends with WHERE 1=1, each filter starts with AND.
                lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(lobjContractFields.InstrumentName)
                lstrWhereClause.Append("  = '" & EscapeQuotes(pstrInstType) & "' ")
            End If
            'Objective : To Build WhereClause & append OptionType
            If Not ((pstrOptionType.Trim.Length <= 0) OrElse (pstrOptionType.Trim = "")) Then
                lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(lobjContractFields.OptionType)
                ' Option type "XX", in any case, also matches rows whose option type is empty. For
                ' example, "XX" produces IN ( 'XX', '').
                If (pstrOptionType.Trim.ToUpper() = "XX") Then
                    lstrWhereClause.Append("  IN ( '" & EscapeQuotes(pstrOptionType) & "', '') ")
                Else
                    lstrWhereClause.Append("  = '" & EscapeQuotes(pstrOptionType) & "' ")
                End If
            End If
            'Objective : To Build WhereClause & append ExpiryDate
            If Not ((pstrExpiryDate.Trim.Length <= 0) OrElse (pstrExpiryDate.Trim = "")) Then
                ' The expiry text is converted by GetLongExpiryDateForScript and appended without
                ' quotes, so the column is compared with that returned value as written.
                lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(lobjContractFields.ExpiryDate)
                lstrWhereClause.Append(" = " & modStartUp.mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(pintExchangeID, pstrExpiryDate.Trim, pintMarketId))
            End If
            'Objective : To Build WhereClause & append Symbol
            If Not ((pstrSymbol.Trim.Length <= 0) OrElse (pstrSymbol.Trim = "")) Then
                ' The symbol is a prefix match, unlike the exact matches on instrument type and
                ' option type.
                lstrWhereClause.Append(" AND ")
                lstrWhereClause.Append(lobjContractFields.Symbol)
                lstrWhereClause.Append("  LIKE '" & EscapeQuotes(pstrSymbol) & "%' ")
            End If

            'Append whereclause to the Query
            lobjStrBuilder.Append(lstrWhereClause)

            GetContracts = lobjStrBuilder.ToString
        Else
            Return Nothing
        End If

    End Function
    ''' <summary>
    ''' The command and reader start as Nothing so that the Finally block can tell whether they were
    ''' created. Every exception is discarded, leaving whatever rows were added so far. Sub-items
    ''' follow the contract column order.
    ''' </summary>
    Private Sub AssignContractToListView(ByVal pintExchangeID As Integer, ByVal pstrQuery As String, ByVal pintMarketId As Integer)
        Dim mobjSQLLiteCmd As SQLiteCommand = Nothing
        Dim objSQLReader As SQLiteDataReader = Nothing
        Try

            Dim lobjContractFields As Utilities.MyContractFieldName

            'Create a Command object
            If mobjSQLLiteCon Is Nothing Then
                ConnectToSQLLite()
            End If
            mobjSQLLiteCmd = New SQLiteCommand
            mobjSQLLiteCmd.Connection = mobjSQLLiteCon
            mobjSQLLiteCmd.CommandText = pstrQuery.Trim

            objSQLReader = mobjSQLLiteCmd.ExecuteReader()
            lobjContractFields = modStartUp.mobjBusinessLogic.ScriptDetails.MyContractFieldNameColl.Item(pintExchangeID, pintMarketId)

            While objSQLReader.Read
                Dim lobjListViewItem As New ListViewItem

                ' Rows whose token is 9999996 or more are skipped; the Id becomes the item text
                ' that btnAdd_Click later parses.
                If CInt(objSQLReader(lobjContractFields.Token)) < 9999996 Then
                    lobjListViewItem.Text = CStr(objSQLReader(lobjContractFields.Id))

                    If Not IsDBNull(objSQLReader(lobjContractFields.Token)) Then
                        lobjListViewItem.SubItems.Add(objSQLReader(lobjContractFields.Token))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    ' When the mapped Name is "0", the column is not read, and an empty sub-item
                    ' keeps the later columns aligned.
                    If (lobjContractFields.Name <> "0") Then
                        If Not IsDBNull(objSQLReader(lobjContractFields.Name)) Then
                            lobjListViewItem.SubItems.Add(objSQLReader(lobjContractFields.Name))
                        Else
                            lobjListViewItem.SubItems.Add("")
                        End If
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(objSQLReader(lobjContractFields.InstrumentName)) Then
                        lobjListViewItem.SubItems.Add(objSQLReader(lobjContractFields.InstrumentName))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(objSQLReader(lobjContractFields.Symbol)) Then
                        lobjListViewItem.SubItems.Add(objSQLReader(lobjContractFields.Symbol))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(objSQLReader(lobjContractFields.DisplayExpiryDate)) Then
                        lobjListViewItem.SubItems.Add(UtilitiesHelper.UtilityScript.GetFormatedExpiryDate(CStr(objSQLReader(lobjContractFields.DisplayExpiryDate))))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(objSQLReader(lobjContractFields.StrikePrice)) Then
                        ' Stored strike prices are divided by 100 for display, so 150050 shows as
                        ' 1500.5.
                        lobjListViewItem.SubItems.Add(objSQLReader(lobjContractFields.StrikePrice) / 100)
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    If Not IsDBNull(objSQLReader(lobjContractFields.OptionType)) Then
                        lobjListViewItem.SubItems.Add(objSQLReader(lobjContractFields.OptionType))
                    Else
                        lobjListViewItem.SubItems.Add("")
                    End If

                    Me.lvwSearchedContracts.Items.Add(lobjListViewItem)
                End If
            End While
        Catch e As Exception

        Finally
            If objSQLReader IsNot Nothing Then objSQLReader.Close()
            If mobjSQLLiteCmd IsNot Nothing Then mobjSQLLiteCmd.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The first call points at the masters .db file in the application startup folder, with
    ''' New=False and Synchronous=False, and opens it. Later calls reopen a closed connection. If
    ''' the state is still not Open, the field is reset to Nothing so the next call builds a fresh
    ''' connection. Exceptions are ignored, so a failed first Open leaves an unopened connection in
    ''' the field.
    ''' </summary>
    Private Sub ConnectToSQLLite()
        'Purpose : Connect to SQLLite
        Try
            If mobjSQLLiteCon Is Nothing Then
                mobjSQLLiteCon = New SQLiteConnection

                mobjSQLLiteCon.ConnectionString = "Data Source=" & Application.StartupPath & "\" & Constants.General.DATABASE_MASTERS & ".db;New=False;Synchronous=False"
                mobjSQLLiteCon.Open()
            Else
                If mobjSQLLiteCon.State = ConnectionState.Closed Then
                    'If Local DB Connection is closed the open it again
                    mobjSQLLiteCon.Open()
                End If

                If Not mobjSQLLiteCon.State = ConnectionState.Open Then mobjSQLLiteCon = Nothing
            End If
        Catch expSQLLitException As Exception
            'do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Closes the connection if it is not already closed and resets the field, so the next use
    ''' reconnects from scratch. Errors are ignored.
    ''' </summary>
    Private Sub DisconnectSqlLite()
        'Purpose : Disconnect From SQLLite
        Try
            If mobjSQLLiteCon Is Nothing Then Exit Sub
            If mobjSQLLiteCon.State <> ConnectionState.Closed Then mobjSQLLiteCon.Close()
            mobjSQLLiteCon = Nothing
        Catch expSQLLitException As Exception
            'do nothing
        End Try
    End Sub


    Private Sub frmDownLoadData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The connection is released before any worker is aborted.
        DisconnectSqlLite()
        stopPrgThread()
    End Sub

    ''' <summary>
    ''' Any previous worker, whether a search or a download, is aborted before the new search thread
    ''' starts.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Not mobjPrgBarThread Is Nothing Then
            mobjPrgBarThread.Abort()
            mobjPrgBarThread = Nothing
        End If

        mobjPrgBarThread = New Threading.Thread(AddressOf RefreshForm)
        mobjPrgBarThread.Start()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Try
            Dim lintExchange As Integer
            Dim lintmarket As Integer
            Dim lstrScriptCode As String
            Dim lobjScript As Security
            Dim lobjContr As Contract

            ' The pickers are compared by full DateTime value, and an equal from and to date is
            ' accepted.
            If (Me.FrmDt.Value > Me.toDt.Value) Then
                MessageBox.Show("To date should be greater than from date", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.toDt.Focus()
                Exit Sub
            End If

            ' The list is replaced before the count checks, so a rejected click leaves an empty
            ' list and no download starts.
            Me.mobjTokenList = New ArrayList
            If Me.lvwSearchedContracts.CheckedItems.Count > 5 Then
                MessageBox.Show("Select any Five Symbols", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If Me.lvwSearchedContracts.CheckedItems.Count > 0 Then
                lintExchange = modStartUp.mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)
                lintmarket = modStartUp.mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)
                mstrSelMkt = CStr(lintmarket)
                EnableDisableCntrls(False)
                ' The branch is chosen by comparing the market text with the equity name. Equity
                ' entries use the security Token, other markets the contract Id. An entry looks
                ' like "500^1^2" for value 500, exchange 1 and market 2.
                If ((Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.Trim.ToUpper)) Then
                    For Each LVI As ListViewItem In Me.lvwSearchedContracts.CheckedItems
                        lstrScriptCode = LVI.Text.Trim
                        lobjScript = New Security
                        ' The item text is the Id column, parsed with CLng; the new Security is
                        ' immediately replaced by the result of GetScript.
                        lobjScript = modStartUp.mobjBusinessLogic.ScriptDetails.GetScript(lintExchange, CLng(lstrScriptCode), lintmarket)
                        If (Not lobjScript Is Nothing) Then
                            mobjTokenList.Add(lobjScript.Token & "^" & lobjScript.ExchangeId & "^" & lobjScript.MarketId)
                        End If
                    Next

                Else
                    For Each LVI As ListViewItem In Me.lvwSearchedContracts.CheckedItems
                        lstrScriptCode = LVI.Text.Trim
                        lobjContr = New Contract
                        lobjContr = modStartUp.mobjBusinessLogic.ScriptDetails.GetScript(lintExchange, CLng(lstrScriptCode), lintmarket)
                        If (Not lobjContr Is Nothing) Then
                            mobjTokenList.Add(lobjContr.Id & "^" & lobjContr.ExchangeId & "^" & lobjContr.MarketId)
                        End If
                    Next
                End If

            Else
                ' With nothing ticked, the combos were never disabled and the token list stays
                ' empty.
                MessageBox.Show("Select any Symbol", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' A download starts only when at least one ticked row resolved to a script. The
            ' previous worker is aborted first.
            If (mobjTokenList.Count > 0) Then
                If Not mobjPrgBarThread Is Nothing Then
                    mobjPrgBarThread.Abort()
                    mobjPrgBarThread = Nothing
                End If
                mobjPrgBarThread = New Threading.Thread(AddressOf getDataFromLDB)
                mobjPrgBarThread.Start()
            End If
            Exit Sub
        Catch ex As Exception
            ' Any exception re-enables the exchange and market combos.
            EnableDisableCntrls(True)
        End Try

    End Sub
    ''' <summary>
    ''' Only the exchange and market combos are toggled. They are disabled when a download is set
    ''' up, and onNoDataFound turns them back on.
    ''' </summary>
    Private Sub EnableDisableCntrls(ByVal pblnValue As Boolean)
        Me.cboExchange.Enabled = pblnValue
        Me.cboMarket.Enabled = pblnValue
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. LDB reports which dates in the range are missing for the token
    ''' list. A result containing "|" triggers a server request whose reply goes to insertIntoLDB. A
    ''' result without "|" means the data is already local, and Nothing or an exception reports an
    ''' error.
    ''' </summary>
    Private Sub getDataFromLDB()
        Dim lstrRc As String
        Try

            Me.Invoke(ShowStatus, New Object() {"Searching data in Local", True})
            lstrRc = LDB.getMissingDateData(Me.FrmDt.Value, Me.toDt.Value, Me.mobjTokenList)
            If lstrRc IsNot Nothing Then
                If lstrRc.IndexOf("|") > -1 Then
                    If mobjGetdaForStocks Is Nothing Then
                        mobjGetdaForStocks = DataForStocks.GetDataForStocks.GetInstance
                        mobjGetdaForStocks.ConnectionParameters = modStartUp.mobjBusinessLogic.ConnectionParameters
                    End If
                    Me.Invoke(ShowStatus, New Object() {"Downloading data from server", True})
                    ' Passes the response delegate so the reply is handled by insertIntoLDB rather
                    ' than here.
                    mobjGetdaForStocks.GetDataFromServer("/DataForFinChart", (GetNamesArray.ToArray(GetType(String))), (GetValuesArray(lstrRc, "H", "0")), False, mobjHTTPResponseDelegate)
                Else
                    onNoDataFound("Data present in local")
                End If
            Else
                onNoDataFound("Error Occurred While Downloding Data")
            End If

        Catch ex As Exception
            onNoDataFound("Error Occurred While Downloding Data")
        Finally
            Me.Invoke(ShowStatus, New Object() {"", False})
        End Try
    End Sub
    Private Sub insertIntoLDB(ByVal pstrResult As String)
        Try
            Dim llngMaxID As Integer
            Dim lstrQuery As String
            Dim lstrSymbol As String
            Dim lstrcoln() As String

            Dim i As Short
            If Not pstrResult Is Nothing Then
                ' A reply starting with "1" is reported as an error. An empty reply makes
                ' Substring throw, which the Catch also reports as an error.
                If pstrResult.Substring(0, 1) <> "1" Then
                    llngMaxID = 0
                    Me.Invoke(ShowStatus, New Object() {"Saving data in Local", True})
                    mobjRecordHelper = New RecordSplitter.RecordHelper(pstrResult)
                    ' New ids continue from the current maximum, so a table whose highest id is 41
                    ' gets 42, 43 and so on, one per inserted record.
                    llngMaxID = LDB.GetMaxId("tblhistoricalData", "id") + 1
                    ReDim lstrcoln(8)


                    ' Records at indices 2 through numberOfRecords - 2 are inserted, so 10 records
                    ' give indices 2 to 8, that is seven rows. i is a Short, so a record count
                    ' above 32769 overflows before any row is inserted and is reported as a
                    ' download error.
                    For i = 2 To mobjRecordHelper.numberOfRecords - 2
                        lstrcoln(0) = CStr(llngMaxID)
                        lstrSymbol = mobjRecordHelper.getField(i, 1)
                        lstrcoln(1) = "'" & EscapeQuotes(lstrSymbol) & "'"
                        lstrcoln(2) = LDB.GetSQLITEDateValue(mobjRecordHelper.getField(i, 2), True)
                        lstrcoln(3) = getFormattedValue(mobjRecordHelper.getField(i, 3), mstrSelMkt)
                        lstrcoln(4) = getFormattedValue(mobjRecordHelper.getField(i, 4), mstrSelMkt)
                        lstrcoln(5) = getFormattedValue(mobjRecordHelper.getField(i, 5), mstrSelMkt)
                        lstrcoln(6) = getFormattedValue(mobjRecordHelper.getField(i, 6), mstrSelMkt)
                        ' Field 7 is written through GetNumericLiteral, while the other price
                        ' fields are formatted for the market saved in mstrSelMkt.
                        lstrcoln(7) = GetNumericLiteral(mobjRecordHelper.getField(i, 7))
                        lstrcoln(8) = getFormattedValue(mobjRecordHelper.getField(i, 8), mstrSelMkt)
                        lstrQuery = LDB.getInsertQuery("tblhistoricalData", GetHistColNames, lstrcoln, 8, True)
                        LDB.ExecuteInsertQuery(lstrSymbol, lstrQuery)
                        llngMaxID = llngMaxID + 1
                    Next
                    onNoDataFound("Data Downloaded Successfully")
                Else
                    onNoDataFound("Error Occurred While Downloding Data")
                End If
            Else
                onNoDataFound("Error Occurred While Downloding Data")
            End If
        Catch ex As Exception

            onNoDataFound("Error Occurred While Downloding Data")
        Finally
            ' The status is cleared and the tracked worker is aborted only after the success or
            ' error message has been shown.
            Me.Invoke(ShowStatus, New Object() {"", False})
            stopPrgThread()
        End Try
    End Sub

    ''' <summary>
    ''' Called from the Closing handler, from RefreshForm's Finally block and from insertIntoLDB.
    ''' </summary>
    Private Sub stopPrgThread()
        If Not mobjPrgBarThread Is Nothing Then
            mobjPrgBarThread.Abort()
            mobjPrgBarThread = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Appends five dots to the text, so "Searching" shows as "Searching.....". Called with "" and
    ''' False, it hides the label. Errors are ignored.
    ''' </summary>
    Private Sub Displaymsg(ByVal pstrMsg As String, ByVal pblnShowhd As Boolean)
        Try
            Me.lblProgress.Visible = pblnShowhd
            Me.lblProgress.Text = pstrMsg & "....."
        Catch ex As Exception
            'Do Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Shows any outcome, success included; every call here passes its own text. The combos are
    ''' re-enabled through Invoke when called off the UI thread.
    ''' </summary>
    Private Sub onNoDataFound(Optional ByVal pstrMsg As String = "No Data Found")
        MessageBox.Show(pstrMsg, "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        If Me.InvokeRequired Then
            Me.Invoke(New delEnableControls(AddressOf EnableDisableCntrls), New Object() {True})
        Else
            EnableDisableCntrls(True)
        End If
    End Sub
    ''' <summary>
    ''' The text argument is ignored. False hides Add. True shows it only when the list has rows and
    ''' otherwise leaves it hidden from the earlier False call.
    ''' </summary>
    Private Sub ShowHideDownLoadBtn(ByVal pstr As String, ByVal pblnShowHide As Boolean)
        If pblnShowHide = False Then
            btnAdd.Visible = False
        Else
            If Me.lvwSearchedContracts.Items.Count > 0 Then
                Me.btnAdd.Visible = True
            Else
                'do nothing
            End If
        End If

    End Sub
    ''' <summary>
    ''' Signatures for Invoke that match Displaymsg and ShowHideDownLoadBtn, RunSearch, and
    ''' EnableDisableCntrls in that order.
    ''' </summary>
    Private Delegate Sub delShowStatus(ByVal msg As String, ByVal pblnShoHd As Boolean)
    Private Delegate Sub delSearch(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer)
    Private Delegate Sub delEnableControls(ByVal pblnValue As Boolean)

End Class
