' Provides a user control where the user picks an exchange and a market, then either an equity
' symbol with series or a derivative, currency or commodity contract, and resolves that choice to
' a numeric token. The state lives in private fields: SetValuesToControl pushes them into the
' combos, text boxes and contract selector, and SetValuesFromControl reads them back before a
' search or a validation. BusinessLogic must be assigned before Exchange and Market, because their
' setters store nothing while it or its EMS is missing. The market selection decides which panels
' show and where the lookup lists come from: the local script database when gblnLDBAll or
' gblnLDBSelf is set, otherwise the business logic's ScriptDetails. Token is filled only by
' ValidateValues.
Option Strict Off
Option Explicit On
Imports Utilities.UtilitiesHelper
Imports Search.Search
Imports GUI

Public Class ScriptAddControl
#Region "Variable"
    ''' <summary>
    ''' Raised from txtSymbol's LostFocus, and only in the equity market with a non-blank trimmed
    ''' symbol. ReceiveEquitySymbolChangedEvent is the matching public receiver for such a symbol.
    ''' </summary>
    Public Event EquitySymbolChanged(ByVal pstrSymbol As String)
    ''' <summary>
    ''' Raised only for the Enter key when the control itself gets KeyDown, passing the original key
    ''' arguments on unchanged.
    ''' </summary>
    Public Event MyKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' Load writes this into both txtSeries and mstrSeries, so an equity entry starts with this
    ''' series until the user or a search result changes it.
    ''' </summary>
    Private Const mstrDefaultSeries As String = "EQ"
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    ''' <summary>
    ''' Numeric form of the expiry, looked up in SetValuesFromControl from the displayed expiry
    ''' text. It is 0 when the market is equity or the expiry text is blank.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""
    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mobjScriptSearchForm As Search.ISearchedScriptSearchForm
    ''' <summary>
    ''' Stays 0 until ValidateValues finds a security or contract. Each ValidateValues call resets
    ''' it to 0 first, so a failed validation never keeps the token of an earlier one.
    ''' </summary>
    Private mlngToken As Long = 0
    Private mintLegId As Integer
    Private mstrLegName As String
#End Region
#Region "Public Property"
    Public Property LegID() As Integer
        Get
            LegID = mintLegId
        End Get
        Set(ByVal Value As Integer)
            mintLegId = Value
        End Set
    End Property
    Public Property LegName() As String
        Get
            LegName = mstrLegName
        End Get
        Set(ByVal Value As String)
            mstrLegName = Value
        End Set
    End Property
    ''' <summary>
    ''' Disables the exchange combo and re-applies the stored fields. SetValuesToControl enables the
    ''' combo again when the stored exchange is empty or "ALL", so the lock holds only once a real
    ''' exchange value has been stored.
    ''' </summary>
    Public WriteOnly Property SetExchangeReadOnly() As Boolean
        Set(ByVal blnValue As Boolean)
            Me.cboExchange.Enabled = False
            SetValuesToControl()
        End Set
    End Property
    ''' <summary>
    ''' Besides disabling the market combo, this narrows the exchange list to the exchanges
    ''' GetValidExchanges returns for the stored market's ID. The list is left as it is when
    ''' business logic or EMS is missing. As with the exchange lock, SetValuesToControl re-enables
    ''' the market combo if the stored market is empty or "ALL".
    ''' </summary>
    Public WriteOnly Property SetMarketReadOnly() As Boolean
        Set(ByVal blnValue As Boolean)
            Me.cboMarket.Enabled = False
            If Not mobjBusinessLogic Is Nothing Then
                If Not mobjBusinessLogic.EMS Is Nothing Then
                    Dim lstrExchange As String()
                    ' Integer.Parse takes whatever GetMarketId returns for the stored market text,
                    ' so the stored market must map to an ID that parses as an integer.
                    lstrExchange = mobjBusinessLogic.EMS.GetValidExchanges(Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
                    ' Detaching stops Items.Clear, AddRange and SetValuesToControl from running
                    ' the exchange handler while the list is rebuilt. It is attached again once the
                    ' list and values are in place.
                    RemoveHandler cboExchange.SelectedIndexChanged, AddressOf cboExchange_SelectedIndexChanged
                    Me.cboExchange.Items.Clear()
                    Me.cboExchange.Items.AddRange(lstrExchange)
                    SetValuesToControl()
                    AddHandler cboExchange.SelectedIndexChanged, AddressOf cboExchange_SelectedIndexChanged
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns "" when there is no business logic or EMS. A numeric stored value is turned into its
    ''' exchange name through GetExchangeString, and any other text is returned as stored.
    ''' </summary>
    Public Property Exchange() As String
        Get
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If Not mstrExchange Is Nothing AndAlso IsNumeric(mstrExchange) Then
                    Exchange = mobjBusinessLogic.EMS.GetExchangeString(mstrExchange)
                Else
                    Exchange = mstrExchange
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' The value is dropped while business logic or EMS is missing, so assigning Exchange
            ' before BusinessLogic leaves it blank. Numeric input, such as an exchange ID, is
            ' converted through GetExchangeString before it is stored.
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If Not Value Is Nothing AndAlso IsNumeric(Value) Then
                    mstrExchange = mobjBusinessLogic.EMS.GetExchangeString(Value)
                Else
                    mstrExchange = Value
                End If
            End If
        End Set
    End Property
    Public Property Market() As String
        Get
            ' Follows the same rules as Exchange: "" without business logic or EMS, and numeric
            ' stored text is mapped through GetMarketString.
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If Not mstrMarket Is Nothing AndAlso IsNumeric(mstrMarket) Then
                    Market = mobjBusinessLogic.EMS.GetMarketString(mstrMarket)
                Else
                    Market = mstrMarket
                End If
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            ' Dropped while business logic or EMS is missing; numeric input is converted to the
            ' market string before it is stored.
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If Not Value Is Nothing AndAlso IsNumeric(Value) Then
                    mstrMarket = mobjBusinessLogic.EMS.GetMarketString(Value)
                Else
                    mstrMarket = Value
                End If
            End If
        End Set
    End Property
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal Value As String)
            ' Unlike the other field setters, whose values reach the controls only on the next
            ' SetValuesToControl call, this writes the symbol box at once.
            mstrSymbol = Value
            Me.txtSymbol.Text = Value
        End Set
    End Property
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal Value As String)
            mstrSeries = Value
        End Set
    End Property
    Public Property InstrumentName() As String
        Get
            InstrumentName = mstrInstrumentName
        End Get
        Set(ByVal Value As String)
            mstrInstrumentName = Value
        End Set
    End Property
    Public Property ExipiryDate() As String
        Get
            Return mstrExpiryDate
        End Get
        Set(ByVal Value As String)
            mstrExpiryDate = Value
        End Set
    End Property
    Public Property ExipiryDateLong() As Long
        Get
            ExipiryDateLong = mlngExpiryDate
        End Get
        Set(ByVal Value As Long)
            mlngExpiryDate = Value
        End Set
    End Property
    Public Property StrikePrice() As String
        Get
            StrikePrice = mstrStrikePrice
        End Get
        Set(ByVal Value As String)
            mstrStrikePrice = Value
        End Set
    End Property
    Public Property OptionType() As String
        Get
            OptionType = mstrOptionType
        End Get
        Set(ByVal Value As String)
            mstrOptionType = Value
        End Set
    End Property
    ''' <summary>
    ''' Meaningful only after ValidateValues has run. A value of 0 means validation failed, the
    ''' script was not found, or no validation has been done.
    ''' </summary>
    Public ReadOnly Property Token() As Long
        Get
            Return mlngToken
        End Get
    End Property
    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            ' Assigning the business logic immediately fills both combos and pushes the stored
            ' fields into the controls. A working order for hosts is BusinessLogic, then Exchange
            ' and Market, then a call that re-applies values, such as InitializeControl or one of
            ' the read-only setters.
            mobjBusinessLogic = Value
            PopulateControls()

        End Set
    End Property
    Public Property SymbolVisible() As Boolean
        Get
            ' Reports only pnlSymbol. cboMarket_SelectedIndexChanged overwrites both panels'
            ' visibility on every market change.
            Return pnlSymbol.Visible
        End Get
        Set(ByVal blnValue As Boolean)
            pnlSymbol.Visible = blnValue
            pnlCompanyName.Visible = blnValue
        End Set
    End Property
#End Region
#Region "Private Methods"
    'User callable Sub New procedure.
    Public Sub New()
        'Component initializations.
        InitializeComponent()
    End Sub
#End Region
#Region "Event Methods"
    Private Sub ScriptAddControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both contract panels and the series panel start hidden, so only the panels chosen by the
        ' market handler show after population.
        Me.pnlSeries.Visible = False
        Me.pnlContract.Visible = False
        Me.pnlContractSearch.Visible = False
        PopulateControls()
        ' This panel can only be visible here if a market change during PopulateControls picked a
        ' non-equity market.
        If Me.pnlContractSearch.Visible Then
            Me.ctlContractSelector.SelectFirstInstrumentName()
        End If
        ' The default series replaces any series stored before Load.
        Me.txtSeries.Text = mstrDefaultSeries
        mstrSeries = mstrDefaultSeries
        ' An exchange combo locked through SetExchangeReadOnly keeps its stored exchange instead
        ' of taking gstrDefaultExchange.
        If Me.cboExchange.Enabled Then
            Me.cboExchange.Text = gstrDefaultExchange
        End If
    End Sub
    Private Sub ctlContractSelector_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlContractSelector.SizeChanged
        ' Keeps the contract panel as wide as the selector while leaving its height unchanged.
        Me.pnlContract.Size = New System.Drawing.Size(Me.ctlContractSelector.Size.Width, Me.pnlContract.Size.Height)
    End Sub
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Both IDs stay 0 when the combo text is blank or business logic or EMS is missing. For
        ' example, a blank exchange with a chosen market fetches symbol lists for exchange ID 0.
        Dim lblnIsEquity As Boolean = False
        Dim intExchangeID As Integer
        Dim intMarketID As Integer
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.EMS Is Nothing Then
                If Me.cboExchange.Text.Trim <> "" Then
                    intExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange))
                End If
                If Me.cboMarket.Text.Trim <> "" Then
                    intMarketID = CInt(mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket))
                End If
            End If
        End If

        ' Both sides are trimmed and upper-cased, so padded or lower-case market text still
        ' matches. Market text that matches none of the four names leaves lblnIsEquity False, so
        ' the contract panels show.
        If Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            lblnIsEquity = True
            Me.pnlSeries.Enabled = True
        ElseIf Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper Or Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
            lblnIsEquity = False
        ElseIf Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
            lblnIsEquity = False
        End If
        Me.pnlSymbol.Visible = lblnIsEquity
        Me.pnlCompanyName.Visible = lblnIsEquity
        Me.pnlSeries.Visible = lblnIsEquity
        Me.pnlSecuritySearch.Visible = lblnIsEquity
        Me.pnlContract.Visible = Not lblnIsEquity
        Me.pnlContractSearch.Visible = Not lblnIsEquity
        ' The lists come from the local script database when either LDB flag is set. Otherwise
        ' they come from ScriptDetails, and in that path nothing loads without business logic and
        ' ScriptDetails.
        If gblnLDBAll OrElse gblnLDBSelf Then
            Me.txtSymbol.Choices = gobjUtilitySQLScript.GetScriptSymbols(intExchangeID, intMarketID, "", "")
            ' For contracts, the selector is pointed at the exchange and market, given that
            ' market's expiry dates, and its first instrument name is selected. For equities, the
            ' company-name choices are filled instead.
            If lblnIsEquity = False Then
                Me.ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text))
                Me.ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(intExchangeID, mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text))
                Me.ctlContractSelector.SelectFirstInstrumentName()
            Else
                Me.txtCompanyName.Choices = gobjUtilitySQLScript.GetScriptCompanyName(intExchangeID, intMarketID, "")
            End If
        Else
            If Not mobjBusinessLogic Is Nothing Then
                If Not mobjBusinessLogic.ScriptDetails Is Nothing Then
                    Me.txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(intExchangeID, intMarketID, "", "")
                    If lblnIsEquity = False Then
                        Me.ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text))
                        Me.ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(intExchangeID, mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text))
                        Me.ctlContractSelector.SelectFirstInstrumentName()
                    Else
                        Me.txtCompanyName.Choices = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(intExchangeID, intMarketID, "")
                    End If
                End If
            End If
        End If

    End Sub
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        Dim intExchangeID As Integer
        ' Clearing both choice lists first keeps symbols and company names from the previous
        ' exchange from being offered.
        Me.txtSymbol.Choices = Nothing
        Me.txtCompanyName.Choices = Nothing
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.EMS Is Nothing Then
                If Me.cboExchange.Text.Trim <> "" Then
                    intExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange))
                End If
                ' Both combos are handed to EMS.OnExchangesChanged, with the remaining arguments
                ' passed as Nothing and False.
                mobjBusinessLogic.EMS.OnExchangesChanged(Me.cboExchange, Me.cboMarket, Nothing, False, Nothing)
                ' When the market combo is locked and holds text, the market handler is called
                ' directly with Nothing arguments, which it never reads. This rebuilds panels and
                ' lists for the new exchange under the fixed market.
                If Me.cboMarket.Text.Trim <> "" AndAlso Me.cboMarket.Enabled = False Then
                    Me.cboMarket_SelectedIndexChanged(Nothing, Nothing)
                End If
            End If
        End If
    End Sub
    Private Sub SeachScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSecuritySearch.Click, btnContractSearch.Click
        Dim intSelectedExchangeID As Integer
        Dim intSelectedMarketID As Integer
        ' The IDs stay 0 without business logic or EMS.
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.EMS Is Nothing Then
                intSelectedExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange))
                intSelectedMarketID = CInt(mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket))
            End If
        End If
        ' Reading the controls first lets the search form start from what is currently entered.
        ' The selection comes back through ReceiveSelectedInterfaceScript, which is named here as
        ' a string. The control must sit on a form, because ParentForm is dereferenced.
        SetValuesFromControl()
        ShowScripSearchForm(intSelectedExchangeID, intSelectedMarketID, Me.mobjScriptSearchForm, Me, MyBase.ParentForm.MdiParent, "ReceiveSelectedInterfaceScript", mstrSymbol, mstrInstrumentName, mstrOptionType, mstrExpiryDate, mstrSeries, False)
    End Sub
    ''' <summary>
    ''' Only the first script in the collection is applied, because the loop leaves on its first
    ''' item either way. A caller whose window handle hash differs is ignored, and a Nothing caller
    ''' is accepted.
    ''' </summary>
    Private Sub ReceiveSelectedInterfaceScript(ByVal sender As Object, ByVal e As Search.ISearchEventArgs)
        Try
            Dim objScripts As Utilities.ScriptCollection
            Dim objScript As Utilities.IScript
            Dim intCount As Integer
            Try
                objScripts = e.Script
                If Not e.Caller Is Nothing Then
                    If Me.Handle.GetHashCode <> e.Caller.Handle.GetHashCode Then Exit Sub       'Not for this caller. 
                End If
                If Not objScripts Is Nothing Then
                    If objScripts.Count > 0 Then
                        For intCount = 0 To objScripts.Count - 1
                            objScript = objScripts.Item(intCount)
                            ' Market IDs at or above MKT_DERIVATIVE_VALUE are treated as
                            ' contracts; lower IDs are treated as securities and cast to Security.
                            ' With Option Strict Off, objScript is converted to Contract at run
                            ' time when it is passed to SetContractInterface.
                            If objScript.MarketId >= Constants.General.MKT_DERIVATIVE_VALUE Then
                                ClearContract(Me.ctlContractSelector)
                                Me.SetContractInterface(objScript)
                                objScript = Nothing
                                Exit For
                            Else
                                ' The equity result fills the symbol, company and series boxes and
                                ' mstrSymbol, then moves focus to the symbol box and returns at
                                ' once.
                                Me.txtSymbol.Text = objScript.Symbol
                                Me.txtCompanyName.Text = CType(objScript, Utilities.Security).CompanyName
                                Me.txtSeries.Text = CType(objScripts.Item(intCount), Utilities.Security).Series
                                mstrSymbol = objScript.Symbol
                                Me.txtSymbol.Focus()
                                Exit Sub
                            End If
                        Next
                    End If
                End If
                ' After a contract is applied, or when no script arrived, the search form is
                ' unhooked, closed and dereferenced.
                If Not mobjScriptSearchForm Is Nothing Then
                    RemoveHandler mobjScriptSearchForm.SelectionDone, AddressOf ReceiveSelectedInterfaceScript
                    mobjScriptSearchForm.Close()
                    mobjScriptSearchForm = Nothing
                End If
            Catch ex As Exception
                ' Errors are written only to debug output. The Finally block resets the cursor on
                ' every path, including the early Exit Sub calls.
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Debug.WriteLine("Error in ReceiveSelectedInterfaceScript: " & ex.Message)
            End Try
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' A Nothing contract leaves the selector unchanged. The strike price goes in through CStr, and
    ''' the option type is written through both OptionType and SetOptionType.
    ''' </summary>
    Private Sub SetContractInterface(ByVal pobjContract As Utilities.Contract)
        If Not pobjContract Is Nothing Then
            Me.ctlContractSelector.InstrumentName = pobjContract.InstrumentName
            Me.ctlContractSelector.Symbol = pobjContract.Symbol
            Me.ctlContractSelector.ExpiryDate = pobjContract.DisplayExpiryDate
            Me.ctlContractSelector.DisplayStrikePrice = CStr(pobjContract.DisplayStrikePrice)
            Me.ctlContractSelector.OptionType = pobjContract.OptionType
            Me.ctlContractSelector.SetOptionType = pobjContract.OptionType
        End If
    End Sub
    Private Sub PopulateExchange()
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.EMS Is Nothing Then
                ' Runs only with business logic and EMS present; otherwise the combo keeps its
                ' current items.
                mobjBusinessLogic.EMS.FillExchangeCombo(Me.cboExchange, False)
            End If
        End If
    End Sub
    Private Sub PopulateMarket()
        If Not mobjBusinessLogic Is Nothing Then
            If Not mobjBusinessLogic.EMS Is Nothing Then
                mobjBusinessLogic.EMS.FillMarketCombo(Me.cboMarket, False)
            End If
        End If
    End Sub
#End Region
#Region " PrivateMethods "
    Private Sub PopulateControls()
        ' The combos are filled before SetValuesToControl, so the stored exchange and market text
        ' is set against the new item lists.
        PopulateExchange()
        PopulateMarket()
        SetValuesToControl()
    End Sub
    ''' <summary>
    ''' Copies the current controls back into the fields. For equity the symbol and series come from
    ''' the text boxes and every contract field is cleared. Any other market text, including blank,
    ''' reads from the contract selector and clears the series.
    ''' </summary>
    Private Sub SetValuesFromControl()
        mstrExchange = Me.cboExchange.Text
        mstrMarket = Me.cboMarket.Text
        If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            mstrSymbol = Me.txtSymbol.Text
            mstrSeries = Me.txtSeries.Text
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mlngExpiryDate = 0
            mstrStrikePrice = ""
            mstrOptionType = ""
        Else
            mstrSymbol = Me.ctlContractSelector.Symbol
            mstrSeries = ""
            mstrInstrumentName = Me.ctlContractSelector.InstrumentName
            mstrExpiryDate = Me.ctlContractSelector.ExpiryDate
            ' When the expiry text is blank, mlngExpiryDate is set to 0.
            If mstrExpiryDate.Trim = "" Then
                mlngExpiryDate = 0
            Else
                ' The numeric expiry comes from the same source the LDB flags choose for the
                ' lookup lists, keyed by exchange ID, displayed expiry text and market ID.
                If gblnLDBAll OrElse gblnLDBSelf Then
                    mlngExpiryDate = gobjUtilitySQLScript.GetLongExpiryDateForScript(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), ctlContractSelector.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                Else
                    mlngExpiryDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), ctlContractSelector.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                End If
            End If
            mstrStrikePrice = Me.ctlContractSelector.DisplayStrikePrice
            mstrOptionType = Me.ctlContractSelector.OptionType
        End If
    End Sub
    Private Sub SetValuesToControl()
        ' The combo texts are always written, even when the market below matches nothing.
        Me.cboExchange.Text = mstrExchange
        Me.cboMarket.Text = mstrMarket
        If mstrExchange = "" OrElse mstrExchange = "ALL" Then
            Me.cboExchange.Enabled = True
        End If
        If mstrMarket = "" OrElse mstrMarket = "ALL" Then
            Me.cboMarket.Enabled = True
        End If
        ' For equity, the contract is cleared in both the selector and the fields, so switching
        ' back to equity discards any earlier contract.
        If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            Me.txtSymbol.Text = mstrSymbol
            Me.txtSeries.Text = mstrSeries
            ClearContract(Me.ctlContractSelector)
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mstrStrikePrice = ""
            mstrOptionType = ""
        Else
            ' Example: a stored market of "" is not equity and none of the contract markets, so
            ' the method exits here. The symbol box and contract selector stay untouched.
            If mstrMarket.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse mstrMarket.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
            ElseIf mstrMarket.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
            Else
                Exit Sub
            End If
            ' The selector gets the exchange and market IDs before its contract fields are
            ' written, and only when business logic and EMS exist.
            If Not mobjBusinessLogic Is Nothing Then
                If Not mobjBusinessLogic.EMS Is Nothing Then
                    Me.ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
                End If
            End If
            Me.ctlContractSelector.Symbol = mstrSymbol
            ' The series is cleared for contracts, which matches what SetValuesFromControl stores
            ' for a non-equity market.
            mstrSeries = ""
            Me.ctlContractSelector.InstrumentName = mstrInstrumentName
            Me.ctlContractSelector.ExpiryDate = mstrExpiryDate
            Me.ctlContractSelector.DisplayStrikePrice = mstrStrikePrice
            Me.ctlContractSelector.OptionType = mstrOptionType
        End If
    End Sub
    ''' <summary>
    ''' Focus goes to the first blank item in the order exchange, market, symbol, then series for
    ''' equity. Derivative, currency and commodity markets focus the contract selector, and an
    ''' unknown market leaves focus where it is.
    ''' </summary>
    Private Sub SetFocusToBlankControl()
        If Me.cboExchange.Text = "" Then
            Me.cboExchange.Focus()
        ElseIf Me.cboMarket.Text = "" Then
            Me.cboMarket.Focus()
        Else
            If Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                If Me.txtSymbol.Text.Trim.Length = 0 Then
                    Me.txtSymbol.Focus()
                    Exit Sub
                End If
                If Me.txtSeries.Text.Trim.Length = 0 Then
                    Me.txtSeries.Focus()
                    Exit Sub
                End If
            ElseIf Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
            ElseIf Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
            Else
                Exit Sub
            End If
            If Me.cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                Exit Sub
            End If
            Me.ctlContractSelector.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Only control text is cleared. The stored fields and the series box keep their values, so a
    ''' later SetValuesToControl writes the stored values back.
    ''' </summary>
    Public Sub ClearControls()
        Me.cboExchange.Text = ""
        Me.cboMarket.Text = ""
        Me.txtSymbol.Text = ""
        Me.txtCompanyName.Text = ""
        ClearContract(Me.ctlContractSelector)
    End Sub
    ''' <summary>
    ''' Returns False when the market is none of the four names, since the result is never assigned
    ''' on that path. Example: a symbol of "  " trims to length 0, so the result is "Invalid
    ''' Symbol." and False, even if ValidateScript passed.
    ''' </summary>
    Public Function ValidateValues(ByRef pstrError As String) As Boolean
        Dim objSecurity As Utilities.Security
        Dim objContract As Utilities.Contract
        SetValuesFromControl()
        mlngToken = 0
        If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            If gblnLDBAll OrElse gblnLDBSelf Then
                ValidateValues = gobjUtilitySQLScript.ValidateScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), CInt(Constants.General.MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, mstrSymbol, mstrSeries)
                If ValidateValues = True AndAlso mstrSymbol.Trim.Length > 0 Then
                    objSecurity = gobjUtilitySQLScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), CInt(Constants.General.MKT_EQUITY_VALUE), mstrSymbol, mstrSeries)
                    If Not objSecurity Is Nothing Then
                        mlngToken = objSecurity.Id
                    Else
                        pstrError = "Symbol does not exist in database,Please update local database."
                    End If
                Else
                    pstrError = "Invalid Symbol."
                    ValidateValues = False
                End If
            Else
                ' Without business logic or ScriptDetails, the result stays False and pstrError is
                ' left untouched.
                If Not mobjBusinessLogic Is Nothing Then
                    If Not mobjBusinessLogic.ScriptDetails Is Nothing Then
                        ValidateValues = mobjBusinessLogic.ScriptDetails.ValidateScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), CInt(Constants.General.MKT_EQUITY_VALUE), Nothing, Nothing, Nothing, Nothing, mstrSymbol, mstrSeries)
                        If ValidateValues = True AndAlso mstrSymbol.Trim.Length > 0 Then
                            objSecurity = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), CInt(Constants.General.MKT_EQUITY_VALUE), mstrSymbol, mstrSeries)
                            If Not objSecurity Is Nothing Then
                                mlngToken = objSecurity.Id
                            Else
                                pstrError = "Symbol does not exist in database,Please update local database."
                            End If
                        Else
                            pstrError = "Invalid Symbol."
                            ValidateValues = False
                        End If
                    End If
                End If
            End If
            Exit Function
        ElseIf mstrMarket.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse mstrMarket.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
        ElseIf mstrMarket.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
        Else
            Exit Function
        End If
        ' Contracts are checked against the selector with the exchange and market IDs. The token
        ' comes from GetContractBasedOnExchange, which is given only the exchange ID.
        If Not mobjBusinessLogic Is Nothing Then
            ValidateValues = ValidateContractBasedOnExchangeNMarket(Me.ctlContractSelector, CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(mstrMarket)))
            If ValidateValues Then
                objContract = GetContractBasedOnExchange(Me.ctlContractSelector, CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)))
                If Not objContract Is Nothing Then
                    mlngToken = objContract.Id
                Else
                    pstrError = "Contract does not exist in database,Please update database."
                End If
            Else
                pstrError = "Invalid Contract."
            End If
        End If
    End Function
    ''' <summary>
    ''' Clears the control text and then re-applies the stored fields, so the controls end up
    ''' showing the stored state rather than staying blank.
    ''' </summary>
    Public Function InitializeControl() As Boolean
        ClearControls()
        SetValuesToControl()
    End Function
    Private Sub ScriptAddControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            RaiseEvent MyKeyDown(e)
        End If
    End Sub
#End Region
    Private Sub txtSymbol_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSymbol.KeyPress, txtCompanyName.KeyPress
        Dim intKeyAscii As Integer = 0
        intKeyAscii = Asc(e.KeyChar)
        Select Case intKeyAscii
            ' Allows digits 0-9 (48-57), A-Z (65-90), a-z (97-122) and backspace (8). For example
            ' '&' (38) is swallowed in both boxes, and a space (32) is allowed only in the company box.
            Case 48 To 57, 65 To 90, 97 To 122, 8
                e.Handled = False
            Case 32
                e.Handled = Not sender Is Me.txtCompanyName
            Case Else
                e.Handled = True
        End Select
    End Sub
    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        ' mobjBusinessLogic and its EMS are dereferenced without a check here, so both must be set
        ' before the symbol box can lose focus.
        If mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket) = Constants.General.MKT_EQUITY_VALUE Then
            If Me.txtSymbol.Text.Trim.Length > 0 Then
                RaiseEvent EquitySymbolChanged(Me.txtSymbol.Text.Trim)
            End If
        End If
    End Sub
    Public Sub ReceiveEquitySymbolChangedEvent(ByVal pstrSymbol As String)
        If mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket) = Constants.General.MKT_EQUITY_VALUE Then
            If Not pstrSymbol Is Nothing AndAlso pstrSymbol.Trim.Length > 0 Then
                ' The comparison is trimmed and case-insensitive. For example, an incoming "abc "
                ' against a box holding "ABC" leaves the box unchanged.
                If pstrSymbol.Trim.ToUpper <> Me.txtSymbol.Text.Trim.ToUpper Then
                    Me.txtSymbol.Text = pstrSymbol.Trim
                End If
            End If
        End If
    End Sub
    Public Sub ScripSearchControlMadeVisible()
        ' The trimmed market text is looked up here. For a non-equity market, the first instrument
        ' is selected and focus goes to the selector's symbol; otherwise focus goes to the symbol
        ' box.
        If mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text.Trim) <> Constants.General.MKT_EQUITY_VALUE Then
            Me.ctlContractSelector.SelectFirstInstrumentName()
            Me.ctlContractSelector.SetFocusToSymbol()
        Else
            Me.txtSymbol.Focus()
        End If
    End Sub

    Private Sub txtCompanyName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCompanyName.SelectedIndexChanged
        Dim strSymbols As String()
        Dim intSelectedExchangeID As Integer
        Dim intSelectedMarketID As Integer
        intSelectedExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text))
        intSelectedMarketID = CInt(mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text))
        ' Symbols for the chosen company come from the source the LDB flags pick, and the first
        ' symbol returned goes into the symbol box.
        If gblnLDBAll OrElse gblnLDBSelf Then
            strSymbols = gobjUtilitySQLScript.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)), "", Me.txtCompanyName.Text)
        Else
            strSymbols = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text)), CInt(mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text)), "", Me.txtCompanyName.Text)
        End If
        If strSymbols.Length > 0 Then
            Me.txtSymbol.Text = strSymbols(0)
        End If
    End Sub
    Private Sub txtSymbol_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.SelectedIndexChanged
        Dim strSymbols As String()
        Dim intSelectedExchangeID As Integer
        Dim intSelectedMarketID As Integer
        intSelectedExchangeID = CInt(mobjBusinessLogic.EMS.GetExchangeId(Me.cboExchange.Text))
        intSelectedMarketID = CInt(mobjBusinessLogic.EMS.GetMarketId(Me.cboMarket.Text))
        ' Company names for the typed symbol come from the source the LDB flags pick, but the
        ' company box is updated only for the equity market.
        If gblnLDBSelf OrElse gblnLDBAll Then
            strSymbols = gobjUtilitySQLScript.GetScriptCompanyName(intSelectedExchangeID, intSelectedMarketID, Me.txtSymbol.Text)
        Else
            strSymbols = mobjBusinessLogic.ScriptDetails.GetScriptCompanyName(intSelectedExchangeID, intSelectedMarketID, Me.txtSymbol.Text)
        End If
        If intSelectedMarketID = Constants.General.MKT_EQUITY_VALUE Then
            ' The stack trace check skips the company update when this handler runs inside
            ' txtCompanyName_SelectedIndexChanged's call chain. This keeps the company the user
            ' picked, even if the first company found for that symbol differs.
            Dim objStackTrace As New System.Diagnostics.StackTrace
            If objStackTrace.ToString.Trim.IndexOf("txtCompanyName_SelectedIndexChanged") = -1 Then
                If Not strSymbols Is Nothing AndAlso strSymbols.Length > 0 Then
                    Me.txtCompanyName.Text = strSymbols(0)
                End If
            End If
        End If
    End Sub
End Class
