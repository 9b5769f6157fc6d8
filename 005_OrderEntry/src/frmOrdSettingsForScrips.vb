''' <summary>
''' Keeps default order values (DQ, quantity, price and protection percentage) for single equity
''' scrips and for derivative, currency and commodity contracts. On load the exchange and market
''' combos are filled. displayDetails then reads a shared hashtable of saved settings into the list
''' view; the gblnLDBSelf/gblnLDBAll flags decide whether it comes from DefaultOrderSettings or
''' DefaultOrderSettingsSqlite. Picking a market switches between the symbol/series panels and the
''' contract selector and loads their choice lists. Selecting a row copies its values back and locks
''' the inputs until Edit or Add unlocks them. Save runs ValidateValues, which resolves the scrip or
''' contract, writes it through the same store and adds or replaces its list row; everything is
''' keyed by a "token^exchange^market" string kept in the hidden first column.
''' </summary>
Public Class frmOrdSettingsForScrips

#Region "Constants"
    ''' <summary>
    ''' Series used for a fresh equity entry; Load puts it in txtSeries and mstrSeries when the
    ''' contract panel is not showing.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"
#End Region

#Region "Variable Declaration"
    ''' <summary>
    ''' Snapshot of the current entry, filled by SetValuesFromControl. For equity it holds symbol
    ''' and series and blanks the contract fields; for contracts it does the reverse. mlngExpiryDate
    ''' holds the value the script lookup returns for the display date in mstrExpiryDate.
    ''' </summary>
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    ''' <summary>
    ''' Shared hashtable of saved settings, keyed by the "token^exchange^market" string and holding
    ''' DefaultOrderSettings.structOrdValues. displayDetails sets it. Row selection and Delete act
    ''' only when it is not Nothing, and selection fills controls only for keys found in it.
    ''' </summary>
    Private mobjSripDtls As Hashtable
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Unlocks only the four default-value boxes, so an edit keeps the scrip or contract loaded
    ''' from the selected row and Save writes over that entry.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        enableDisableValues(True)
        btnSave.Enabled = True
    End Sub

#Region "Form Related Methods"
    ''' <summary>
    ''' Both panels start hidden so the market handler alone decides which one shows.
    ''' </summary>
    Private Sub frmOrdSettingsForScrips_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        pnlSeries.Visible = False
        pnlContract.Visible = False
        PopulateControls()
        ' Only cboMarket_SelectedIndexChanged makes pnlContract visible. It is visible here only
        ' if filling the combos raised that handler for a non-equity market; otherwise the form
        ' starts in equity mode with the default series.
        If pnlContract.Visible Then
            ctlContractSelector.SelectFirstInstrumentName()
        Else
            txtSeries.Text = mstrDefaultSeries
            mstrSeries = mstrDefaultSeries
            cboExchange.Select()
        End If

        ' The default exchange is applied only when the combo is enabled. Setting its text can
        ' raise cboExchange_SelectedIndexChanged, which refreshes the market side.
        If cboExchange.Enabled Then
            cboExchange.Text = gstrDefaultExchange
        End If
        ' Shared numeric key filter for all four value boxes; the protection box also gets the
        ' 100% check in txtDefaultProtPer_KeyUp.
        AddHandler txtDefaultDQ.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultPrc.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultProtPer.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDefaultQty.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        ' Runs last so that selecting the first row, which locks the inputs, happens after the
        ' combos and handlers are set up.
        displayDetails()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch. FillListViewHeaders clears items and columns, then one row
    ''' is added per hashtable value, with nine subitems in the same order as the columns. An
    ''' exception is shown in a message box and can leave a partly filled list.
    ''' </summary>
    Private Sub displayDetails()
        Try
            Dim lobjValues As DefaultOrderSettings.structOrdValues

            FillListViewHeaders()
            ' Either flag selects DefaultOrderSettings; otherwise the SQLite-backed class supplies
            ' the data. Save and delete use the same flag test, so all three paths work on the
            ' same store.
            If gblnLDBSelf OrElse gblnLDBAll Then
                mobjSripDtls = DefaultOrderSettings.mobjScripWiseOrdSett
            Else
                mobjSripDtls = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett
            End If
            If Not mobjSripDtls Is Nothing AndAlso mobjSripDtls.Count > 0 Then
                For Each lobjValues In mobjSripDtls.Values
                    ' The key string becomes the item text, which is SubItems(0) in the zero-width
                    ' Token column; selection, save and delete match rows on this text.
                    lvwSearchedContracts.Items.Add(lobjValues.token)
                    Dim linx As Short
                    linx = lvwSearchedContracts.Items.Count - 1
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.symbol)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.series)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.scripname)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.instName)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.dispexpdt)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.DQ)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.QTY)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.PRICE)
                    lvwSearchedContracts.Items(linx).SubItems.Add(lobjValues.PROTPER)
                Next
                ' Selecting the first row raises lvwSearchedContracts_SelectedIndexChanged, which
                ' copies that entry into the inputs and locks them. Hashtable enumeration order is
                ' not insertion order, so which entry is first is not fixed.
                lvwSearchedContracts.Items(0).Selected = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The fill is skipped when the business logic or its EMS object is Nothing, leaving the combo
    ''' empty; PopulateMarket follows the same rule.
    ''' </summary>
    Private Sub PopulateExchange()
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                gobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
            End If
        End If
    End Sub
    Private Sub PopulateMarket()
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                gobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exchanges are filled before markets.
    ''' </summary>
    Private Sub PopulateControls()
        PopulateExchange()
        PopulateMarket()
    End Sub

    ''' <summary>
    ''' Restores the exchange, market and scrip or contract controls for a saved key. The key is
    ''' split on '^' into id, exchange and market; for example "500^1^2" gives id "500", exchange
    ''' "1", market "2". When the market part equals MKT_EQUITY_VALUE, the security is looked up by
    ''' the stored symbol and series; otherwise the contract is looked up by the id converted with
    ''' CLng.
    ''' </summary>
    Private Sub fillScripControls(ByVal pstrKey As String, ByVal pobjOrdValues As DefaultOrderSettings.structOrdValues)
        Try
            ' Any exception, such as a key with fewer than three parts or a non-numeric part, is
            ' swallowed, and the controls keep their previous values.
            Dim lstrToken() As String
            lstrToken = pstrKey.Split("^"c)
            Dim lstrScrip, lstrExch, lstrMkt As String
            lstrScrip = lstrToken(0)
            lstrExch = lstrToken(1)
            lstrMkt = lstrToken(2)

            If lstrMkt = Constants.General.MKT_EQUITY_VALUE Then
                Dim lobjScrip As Utilities.Security
                If gblnLDBAll OrElse gblnLDBSelf Then
                    lobjScrip = gobjUtilitySQLScript.GetScript(CInt(lstrExch), CInt(lstrMkt), pobjOrdValues.symbol, pobjOrdValues.series)
                Else
                    lobjScrip = gobjBusinessLogic.ScriptDetails.GetScript(CInt(lstrExch), CInt(lstrMkt), pobjOrdValues.symbol, pobjOrdValues.series)
                End If
                ' A lookup that returns Nothing leaves every control as it was, including the
                ' exchange and market combos.
                If Not lobjScrip Is Nothing Then
                    cboExchange.Text = gobjBusinessLogic.EMS.GetExchangeString(lstrExch)
                    cboMarket.Text = gobjBusinessLogic.EMS.GetMarketString(lstrMkt)
                    txtCompanyName.Text = lobjScrip.CompanyName
                    txtSymbol.Text = lobjScrip.Symbol
                    txtSeries.Text = lobjScrip.Series
                End If
            Else
                Dim lobjContract As Utilities.Contract
                If gblnLDBSelf OrElse gblnLDBAll Then
                    lobjContract = gobjUtilitySQLScript.GetScript(CInt(lstrExch), CLng(lstrScrip), CInt(lstrMkt))
                Else
                    lobjContract = gobjUtilityScript.GetScript(CInt(lstrExch), CLng(lstrScrip), CInt(lstrMkt))
                End If
                If Not lobjContract Is Nothing Then
                    cboExchange.Text = gobjBusinessLogic.EMS.GetExchangeString(lstrExch)
                    cboMarket.Text = gobjBusinessLogic.EMS.GetMarketString(lstrMkt)
                    ctlContractSelector.InstrumentName = lobjContract.InstrumentName
                    ctlContractSelector.Symbol = lobjContract.Symbol
                    ctlContractSelector.ExpiryDate = lobjContract.DisplayExpiryDate
                    ctlContractSelector.DisplayStrikePrice = lobjContract.DisplayStrikePrice
                    ctlContractSelector.OptionType = lobjContract.OptionType
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks the entered scrip or contract against the script data, then saves. Equity is checked
    ''' by exchange, symbol and series. Derivative, currency and commodity markets go through
    ''' ValidateContractBasedOnExchangeNMarket and GetContractBasedOnExchange with the contract
    ''' selector. The default-value check runs only after the scrip resolves, and any other market
    ''' text does nothing.
    ''' </summary>
    Private Sub ValidateValues()
        Dim mblnValidCode As Boolean = False
        ''first validate exchange & market
        If cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            If gblnLDBAll OrElse gblnLDBSelf Then
                mblnValidCode = gobjUtilitySQLScript.ValidateScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(Constants.General.MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text)
                ' A blank symbol fails even if ValidateScript passes, and the user sees "Invalid
                ' symbol".
                If mblnValidCode AndAlso txtSymbol.Text.Trim.Length > 0 Then
                    Dim lobjSecurity As Utilities.Security
                    lobjSecurity = gobjUtilitySQLScript.GetScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(Constants.General.MKT_EQUITY_VALUE), txtSymbol.Text, txtSeries.Text)
                    If Not lobjSecurity Is Nothing Then
                        If validateValuesFields() Then
                            saveNDisplayForEQ(lobjSecurity)
                        End If
                    Else
                        MessageBox.Show("Symbol does not exist", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtSymbol.Select()
                    End If
                Else
                    MessageBox.Show("Invalid symbol", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtSymbol.Select()
                End If
            Else
                ' In this branch nothing happens, and no message is shown, when the business logic
                ' or its ScriptDetails is Nothing.
                If Not gobjBusinessLogic Is Nothing Then
                    If Not gobjBusinessLogic.ScriptDetails Is Nothing Then
                        mblnValidCode = gobjBusinessLogic.ScriptDetails.ValidateScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(Constants.General.MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, txtSymbol.Text, txtSeries.Text)
                        If mblnValidCode AndAlso txtSymbol.Text.Trim.Length > 0 Then
                            Dim lobjSecurity As Utilities.Security
                            lobjSecurity = gobjBusinessLogic.ScriptDetails.GetScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(Constants.General.MKT_EQUITY_VALUE), txtSymbol.Text, txtSeries.Text)
                            If Not lobjSecurity Is Nothing Then
                                If validateValuesFields() Then
                                    saveNDisplayForEQ(lobjSecurity)
                                End If
                            Else
                                MessageBox.Show("Symbol does not exist", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                txtSymbol.Select()
                            End If
                        Else
                            MessageBox.Show("Invalid symbol", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtSymbol.Select()
                        End If
                    End If
                End If
            End If
        ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper OrElse _
        cboMarket.Text.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
            If Not gobjBusinessLogic Is Nothing Then
                ' Exchange and market IDs are resolved from the combo texts on every call, so they
                ' follow what is currently typed or selected.
                mblnValidCode = ValidateContractBasedOnExchangeNMarket(ctlContractSelector, CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)), CInt(gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text)))
                If mblnValidCode Then
                    Dim lobjContract As Utilities.Contract
                    lobjContract = GetContractBasedOnExchange(ctlContractSelector, CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text)))
                    If Not lobjContract Is Nothing Then
                        If validateValuesFields() Then
                            saveNDisplayForContract(lobjContract)
                        End If
                    Else
                        MessageBox.Show("Contract does not exist", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cboExchange.Select()
                    End If
                Else
                    MessageBox.Show("Invalid Contract", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    cboExchange.Select()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Requires at least one of the four default boxes to be non-blank after trimming. For example,
    ''' only a price of "10.5" passes, while four boxes holding only spaces fail and focus moves to
    ''' the DQ box. The values themselves are not range-checked here.
    ''' </summary>
    Private Function validateValuesFields() As Boolean
        If txtDefaultDQ.Text.Trim.Length = 0 AndAlso txtDefaultQty.Text.Trim.Length = 0 AndAlso txtDefaultPrc.Text.Trim.Length = 0 _
        AndAlso txtDefaultProtPer.Text.Trim.Length = 0 Then
            MessageBox.Show("Enter atleast one Default value ", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtDefaultDQ.Select()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Writes the equity defaults to the store, opening its table first if the store reports it
    ''' missing, and then mirrors them in the list. The row key is Token^ExchangeId^MarketId; token
    ''' 500, exchange 1 and market 1 give "500^1^1", the same form fillScripControls splits. This
    ''' method has no handler of its own, so an exception from the save propagates to btnSave_Click
    ''' before the row is changed.
    ''' </summary>
    Private Sub saveNDisplayForEQ(ByVal lobjSecurity As Utilities.Security)
        Dim lblnFound As Boolean = False
        Dim lshortIndex As Short
        Dim lstrtoken As String
        Dim lintCnt As Short
        ' Headers are built only for an empty list, because FillListViewHeaders also clears every
        ' row.
        If lvwSearchedContracts.Items.Count = 0 Then
            FillListViewHeaders()
        End If
        If gblnLDBSelf OrElse gblnLDBAll Then
            If Not DefaultOrderSettings.mblnIsTblExists Then
                DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
            End If
            DefaultOrderSettings.saveOrderSettings(gobjUserScreenFieldsConn, lobjSecurity, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        Else
            If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then
                DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
            End If
            DefaultOrderSettingsSqlite.saveOrderSettings(gobjSQLLiteUserScreenFieldsCon, lobjSecurity, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
        End If
        lstrtoken = lobjSecurity.Token & "^" & lobjSecurity.ExchangeId & "^" & lobjSecurity.MarketId
        ' An existing row with the same key is removed and the new one appended, so a re-saved
        ' scrip moves to the end of the list instead of appearing twice.
        If lvwSearchedContracts.Items.Count > 0 Then
            For lintCnt = 0 To lvwSearchedContracts.Items.Count - 1
                If lvwSearchedContracts.Items(lintCnt).SubItems(0).Text = lstrtoken Then
                    lblnFound = True
                    lshortIndex = lintCnt
                    Exit For
                End If
            Next
        End If
        If lblnFound Then
            lvwSearchedContracts.Items.RemoveAt(lshortIndex)
        End If
        ' The key is the item text, i.e. SubItems(0), which later searches compare against.
        lvwSearchedContracts.Items.Add(lstrtoken)
        Dim intLvwIndex As Short
        intLvwIndex = lvwSearchedContracts.Items.Count - 1
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(lobjSecurity.Symbol)
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(lobjSecurity.Series)
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(lobjSecurity.Name)
        ' Instrument name and expiry stay blank for equity rows so the later values line up with
        ' their headers.
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add("")
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add("")
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultDQ.Text)
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultQty.Text)
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultPrc.Text)
        lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultProtPer.Text)
    End Sub

    ''' <summary>
    ''' Saves contract defaults and shows them as a list row. Any exception is shown to the user.
    ''' </summary>
    Private Sub saveNDisplayForContract(ByVal lobjContract As Utilities.Contract)
        ' Records whether BeginUpdate has run so the catch can release the list's redraw lock;
        ' without EndUpdate the list would stop repainting.
        Dim lblnUpdating As Boolean = False
        Try

            Dim lblnFound As Boolean = False
            Dim lshortIndex As Short
            Dim lstrtoken As String
            Dim litem As ListViewItem
            Dim lintCnt As Short
            ' The store is written before the list changes, so a failed save shows its message and
            ' leaves the list as it was.
            If gblnLDBSelf OrElse gblnLDBAll Then
                If Not DefaultOrderSettings.mblnIsTblExists Then
                    DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                End If
                DefaultOrderSettings.saveOrderSettings(gobjUserScreenFieldsConn, lobjContract, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)

            Else
                If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then
                    DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                End If
                DefaultOrderSettingsSqlite.saveOrderSettings(gobjSQLLiteUserScreenFieldsCon, lobjContract, txtDefaultDQ.Text, txtDefaultQty.Text, txtDefaultPrc.Text, txtDefaultProtPer.Text)
            End If
            If lvwSearchedContracts.Items.Count = 0 Then
                FillListViewHeaders()
            End If

            lvwSearchedContracts.BeginUpdate()
            lblnUpdating = True

            litem = New ListViewItem
            ' Contract rows are keyed by contract Id, the part that fillScripControls converts
            ' with CLng for the lookup.
            lstrtoken = lobjContract.Id & "^" & lobjContract.ExchangeId & "^" & lobjContract.MarketId
            lblnFound = False
            If lvwSearchedContracts.Items.Count > 0 Then
                For lintCnt = 0 To lvwSearchedContracts.Items.Count - 1
                    If lvwSearchedContracts.Items(lintCnt).SubItems(0).Text = lstrtoken Then
                        lblnFound = True
                        lshortIndex = lintCnt
                        Exit For
                    End If
                Next
            End If
            If lblnFound Then
                lvwSearchedContracts.Items.RemoveAt(lshortIndex)
            End If
            ' Item text is SubItems(0), so the key lands in the hidden Token column.
            litem.Text = lstrtoken
            lvwSearchedContracts.Items.Add(litem)
            Dim intLvwIndex As Short
            intLvwIndex = lvwSearchedContracts.Items.Count - 1

            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(lobjContract.Symbol)
            ' Series and name stay blank for contracts so the remaining values line up with their
            ' columns.
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add("")
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add("")
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(lobjContract.InstrumentName)

            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(lobjContract.DisplayExpiryDate)
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultDQ.Text)
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultQty.Text)
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultPrc.Text)
            lvwSearchedContracts.Items(intLvwIndex).SubItems.Add(txtDefaultProtPer.Text)


            lvwSearchedContracts.EndUpdate()
            lblnUpdating = False

        Catch ex As Exception
            If lblnUpdating Then
                lvwSearchedContracts.EndUpdate()
            End If
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Switches the form between equity and contract entry and loads the choice lists for the
    ''' chosen exchange and market. The IDs stay 0 when a combo is blank or the business logic or
    ''' EMS is missing.
    ''' </summary>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        Dim lshrtExchangeId, lshrtMarketId As Integer
        Dim mblnIsEquity As Boolean = False
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then
                If cboExchange.Text.Trim <> "" Then
                    lshrtExchangeId = CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange))

                End If

                If cboMarket.Text.Trim <> "" Then
                    lshrtMarketId = CInt(gobjBusinessLogic.EMS.GetMarketId(cboMarket))

                End If
            End If
        End If

        ' Any market text other than the four known ones leaves mblnIsEquity False, so the
        ' contract panel shows.
        If cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            mblnIsEquity = True
            pnlSeries.Enabled = True
        ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper OrElse _
         cboMarket.Text.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
            mblnIsEquity = False
        End If
        pnlSymbol.Visible = mblnIsEquity
        pnlCompanyName.Visible = mblnIsEquity
        pnlSeries.Visible = mblnIsEquity
        pnlContract.Visible = Not mblnIsEquity

        If gblnLDBAll OrElse gblnLDBSelf Then
            ' Symbol choices are loaded for both kinds of market. For contracts the selector also
            ' gets its exchange, market and expiry list, and its first instrument name is
            ' selected; for equity the company-name choices are loaded instead.
            txtSymbol.Choices = gobjUtilitySQLScript.GetScriptSymbols(lshrtExchangeId, lshrtMarketId, "", "")
            If Not mblnIsEquity Then
                ctlContractSelector.SetExchangeMarket(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

                ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(CStr(lshrtExchangeId), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                ctlContractSelector.SelectFirstInstrumentName()
            Else
                txtCompanyName.Choices = gobjUtilitySQLScript.GetScriptCompanyName(lshrtExchangeId, lshrtMarketId, "")
            End If
        Else
            If Not gobjBusinessLogic Is Nothing Then
                If Not gobjBusinessLogic.ScriptDetails Is Nothing Then
                    txtSymbol.Choices = gobjBusinessLogic.ScriptDetails.GetScriptSymbols(lshrtExchangeId, lshrtMarketId, "", "")
                    If Not mblnIsEquity Then
                        ctlContractSelector.SetExchangeMarket(gobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))

                        ctlContractSelector.ExpiryDates = gobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(CStr(lshrtExchangeId), gobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
                        ctlContractSelector.SelectFirstInstrumentName()
                    Else
                        txtCompanyName.Choices = gobjBusinessLogic.ScriptDetails.GetScriptCompanyName(lshrtExchangeId, lshrtMarketId, "")
                    End If
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Clears the symbol and company choices first so lists from the previous exchange are not
    ''' offered, then hands both combos to EMS.OnExchangesChanged.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        Dim lngExchange, intActivePayInQty As Integer
        txtSymbol.Choices = Nothing
        txtCompanyName.Choices = Nothing
        If Not gobjBusinessLogic Is Nothing Then
            If Not gobjBusinessLogic.EMS Is Nothing Then

                If cboExchange.Text.Trim <> "" Then
                    lngExchange = CInt(gobjBusinessLogic.EMS.GetExchangeId(cboExchange))
                End If
                gobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing)
                ' When cboMarket is disabled but holds a market, the market handler is called
                ' directly so the panels and choice lists are rebuilt for the new exchange.
                If cboMarket.Text.Trim <> "" Then
                    If cboMarket.Enabled = False Then
                        cboMarket_SelectedIndexChanged(Nothing, Nothing)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the current entry into the snapshot fields. For contracts the display expiry is
    ''' converted with GetLongExpiryDateForScript for the selected exchange and market. A blank
    ''' expiry leaves mlngExpiryDate at its previous value.
    ''' </summary>
    Private Sub SetValuesFromControl()
        mstrExchange = cboExchange.Text
        mstrMarket = cboMarket.Text
        If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            mstrSymbol = txtSymbol.Text
            mstrSeries = txtSeries.Text
            mstrInstrumentName = ""
            mstrExpiryDate = ""

            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""
        Else
            mstrSymbol = ctlContractSelector.Symbol
            mstrSeries = ""
            mstrInstrumentName = ctlContractSelector.InstrumentName
            mstrExpiryDate = ctlContractSelector.ExpiryDate
            If mstrExpiryDate.Trim <> "" Then
                If gblnLDBAll OrElse gblnLDBSelf Then
                    mlngExpiryDate = CLng(gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, gobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
                Else
                    mlngExpiryDate = CLng(gobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(gobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, gobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
                End If
            End If
            mstrStrikePrice = ctlContractSelector.DisplayStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If
    End Sub
    ''' <summary>
    ''' Pushes a contract's fields into the selector; Nothing is ignored. The option type is written
    ''' through both OptionType and SetOptionType.
    ''' </summary>
    Private Sub SetContractInterface(ByVal pobjContract As Utilities.Contract)

        If Not pobjContract Is Nothing Then
            ctlContractSelector.InstrumentName = pobjContract.InstrumentName
            ctlContractSelector.Symbol = pobjContract.Symbol
            ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
            ctlContractSelector.DisplayStrikePrice = pobjContract.DisplayStrikePrice
            ctlContractSelector.OptionType = pobjContract.OptionType
            ctlContractSelector.SetOptionType = pobjContract.OptionType
        End If

    End Sub

#Region "Public Functions"
    ''' <summary>
    ''' Save only calls ValidateValues, which does all the messages and the saving.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ValidateValues()
    End Sub
    ''' <summary>
    ''' Resets the list: Clear removes both rows and columns, then ten columns are added. The Token
    ''' column is 0 wide, so the key stays hidden but can still be read through SubItems(0). Every
    ''' row built elsewhere must add its subitems in this column order. Exceptions are ignored.
    ''' </summary>
    Private Sub FillListViewHeaders()
        Try
            lvwSearchedContracts.BeginUpdate()
            lvwSearchedContracts.Clear()
            With lvwSearchedContracts
                .Clear()
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .MultiSelect = True
                .Visible = True
                .Enabled = True
                .Columns.Add("Token", 0, HorizontalAlignment.Right)
                .Columns.Add("Symbol", 100, HorizontalAlignment.Left)
                .Columns.Add("Series", 100, HorizontalAlignment.Left)
                .Columns.Add("Name", 100, HorizontalAlignment.Center)
                .Columns.Add("Instrument Name", 100, HorizontalAlignment.Left)

                .Columns.Add("Expiry Date", 100, HorizontalAlignment.Left)
                .Columns.Add("Default DQ", 100, HorizontalAlignment.Right)
                .Columns.Add("Default QTY", 100, HorizontalAlignment.Right)
                .Columns.Add("Default Price", 100, HorizontalAlignment.Right)
                .Columns.Add("Default Prot. %", 100, HorizontalAlignment.Right)

            End With
            lvwSearchedContracts.EndUpdate()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' With MultiSelect on, only the first selected row is loaded. The values come from the
    ''' hashtable, not from the row text, so a row whose key is not in the hashtable changes
    ''' nothing. After loading, Save is disabled and both input groups are locked until Edit or Add.
    ''' Exceptions are ignored.
    ''' </summary>
    Private Sub lvwSearchedContracts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSearchedContracts.SelectedIndexChanged
        If lvwSearchedContracts.SelectedItems.Count > 0 Then
            If Not mobjSripDtls Is Nothing Then
                Try
                    Dim lstrToken As String = lvwSearchedContracts.SelectedItems(0).SubItems(0).Text
                    If mobjSripDtls.ContainsKey(lstrToken) Then
                        Dim lobjValues As DefaultOrderSettings.structOrdValues = mobjSripDtls.Item(lstrToken)
                        txtDefaultDQ.Text = lobjValues.DQ
                        txtDefaultQty.Text = lobjValues.QTY
                        txtDefaultPrc.Text = lobjValues.PRICE
                        txtDefaultProtPer.Text = lobjValues.PROTPER
                        fillScripControls(lobjValues.token, lobjValues)
                        btnEdit.Enabled = True
                        btnSave.Enabled = False
                        enableDisableValues(False)
                        enabledisablescripctls(False)
                    End If
                Catch ex As Exception

                End Try
            End If

        End If
    End Sub

    ''' <summary>
    ''' Locks or unlocks the controls that identify the scrip or contract.
    ''' </summary>
    Private Sub enabledisablescripctls(ByVal pblnvalue As Boolean)
        cboExchange.Enabled = pblnvalue
        cboMarket.Enabled = pblnvalue
        txtSymbol.Enabled = pblnvalue
        txtCompanyName.Enabled = pblnvalue
        txtSeries.Enabled = pblnvalue
        ctlContractSelector.Enabled = pblnvalue
    End Sub

    ''' <summary>
    ''' Locks or unlocks the four default-value boxes.
    ''' </summary>
    Private Sub enableDisableValues(ByVal pblnvalue As Boolean)
        txtDefaultDQ.Enabled = pblnvalue
        txtDefaultQty.Enabled = pblnvalue
        txtDefaultPrc.Enabled = pblnvalue
        txtDefaultProtPer.Enabled = pblnvalue
    End Sub
    Private Sub frmOrdSettingsForScrips_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Prepares a new entry: both groups are unlocked, the default values cleared and Edit
    ''' disabled. The exchange, market and scrip controls keep their current values as a starting
    ''' point.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        enabledisablescripctls(True)
        enableDisableValues(True)
        clearControls()
        btnEdit.Enabled = False
        btnSave.Enabled = True
    End Sub
    Private Sub clearControls()
        txtDefaultDQ.Text = ""
        txtDefaultQty.Text = ""
        txtDefaultPrc.Text = ""
        txtDefaultProtPer.Text = ""

    End Sub

    ''' <summary>
    ''' Deletes the first selected row's key from the store chosen by the same flag test as the
    ''' save, then rebuilds the list from the shared hashtable with displayDetails. If the list
    ''' becomes empty, the form returns to entry mode with cleared values and Save enabled.
    ''' Otherwise displayDetails selects the first remaining row, which locks the inputs again.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lstrToken As String
        Try
            If lvwSearchedContracts.SelectedItems.Count > 0 Then
                If Not mobjSripDtls Is Nothing Then
                    lstrToken = lvwSearchedContracts.SelectedItems(0).SubItems(0).Text
                    If Not lstrToken Is Nothing AndAlso lstrToken.Length > 0 Then
                        If gblnLDBSelf OrElse gblnLDBAll Then
                            If Not DefaultOrderSettings.mblnIsTblExists Then
                                DefaultOrderSettings.OpenTable(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId)
                            End If
                            DefaultOrderSettings.deleteOrdsetttingForScrip(gobjUserScreenFieldsConn, lstrToken)
                            displayDetails()
                            If lvwSearchedContracts.Items.Count = 0 Then
                                enabledisablescripctls(True)
                                enableDisableValues(True)
                                clearControls()
                                btnSave.Enabled = True
                            End If
                        Else
                            If Not DefaultOrderSettingsSqlite.mblnIsTblExists Then
                                DefaultOrderSettingsSqlite.OpenTable(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
                            End If
                            DefaultOrderSettingsSqlite.deleteOrdsetttingForScrip(gobjSQLLiteUserScreenFieldsCon, lstrToken)
                            displayDetails()
                            If lvwSearchedContracts.Items.Count = 0 Then
                                enabledisablescripctls(True)
                                enableDisableValues(True)
                                clearControls()
                                btnSave.Enabled = True
                            End If
                        End If
                    End If

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the whole text after each key. "150" shows the warning, clears the box and puts focus
    ''' back in it, while "100" and "99.5" pass. Non-numeric text is not checked here.
    ''' </summary>
    Private Sub txtDefaultProtPer_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefaultProtPer.KeyUp
        If IsNumeric(txtDefaultProtPer.Text) Then
            If CDbl(txtDefaultProtPer.Text) > 100 Then
                MessageBox.Show("Protection % limit should not be greater than 100%", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtDefaultProtPer.Text = ""
                txtDefaultProtPer.Select()
            End If
        End If
    End Sub
#End Region

End Class
