' Lets the user pick an exchange and market, then either an equity symbol and series or a contract
' from the contract selector, and raises OnValidation with the script found. Assigning
' BusinessLogic sets up the contract selector, fills the exchange and market combos and writes the
' stored field values back to the controls. Changing the market switches between the equity panels
' and the contract selector and reloads symbol choices and expiry dates. Clicking Go, or pressing
' Enter in the inner controls, copies the control values into the fields and looks up the script
' through ScriptDetails. It shows an error when nothing matches and raises the event otherwise.
Option Strict Off
Option Explicit On 
Imports Utilities.UtilitiesHelper
Imports Utilities
Imports GUI
Partial Public Class ScriptSearch
    Inherits cmpUserControl

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Global Declarations "

    ''' <summary>
    ''' Raised only from btnGo_Click after a lookup succeeds; it carries the Security or Contract
    ''' found and the exchange text read from the combo.
    ''' </summary>
    Public Event OnValidation(ByVal psrtScriptDetails As Utilities.IScript, ByVal pstrExchange As String)

    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrSymbol As String = ""
    Private mstrSeries As String = ""
    Private mstrInstrumentName As String = ""
    Private mstrExpiryDate As String = ""
    ''' <summary>
    ''' Numeric expiry from ScriptDetails; set to 0 for equity, and left unchanged for other markets
    ''' when the expiry text is blank.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrStrikePrice As String = ""
    Private mstrOptionType As String = ""

    Private Const mstrDefaultSeries As String = "EQ"
    Private mobjBusinessLogic As BusinessLogic
#End Region

#Region " Properties "
    Public Property BusinessLogic() As BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As BusinessLogic)
            ' The value must not be Nothing, because PopulateControls uses its EMS and
            ' ScriptDetails without checking them first.
            mobjBusinessLogic = Value
            PopulateControls()
        End Set
    End Property

#End Region

#Region " Private Functions/Subroutines "

    Private Sub PopulateControls()
        ' The selector is set up before the combos are filled; SetValuesToControl runs last so the
        ' stored fields, empty at first, are pushed back onto the freshly filled combos.
        ContractSelector.ContractSelector.InitializeUtilitiesEMSnScrip(mobjBusinessLogic.EMS, mobjBusinessLogic.ScriptDetails)
        PopulateExchange()
        PopulateMarket()
        SetValuesToControl()
    End Sub

    Private Sub PopulateExchange()
        If Not mobjBusinessLogic Is Nothing Then
            If Not (mobjBusinessLogic.EMS Is Nothing) Then
                mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
                If cboExchange.Items.Count > 0 Then
                    ' Selecting the first exchange raises cboExchange_SelectedIndexChanged, which
                    ' asks EMS to refresh the market combo for that exchange.
                    cboExchange.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    Private Sub PopulateMarket()
        If Not mobjBusinessLogic Is Nothing Then
            If Not (mobjBusinessLogic.EMS Is Nothing) Then
                mobjBusinessLogic.EMS.FillMarketCombo(cboMarket, False)
            End If
        End If
    End Sub

    Private Sub SetValuesFromControl()

        mstrExchange = cboExchange.Text
        mstrMarket = cboMarket.Text

        ' The match trims and ignores case, so any market other than equity, including blank,
        ' takes the contract branch.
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
            ' The expiry text is converted to a long only when it is not blank, using the exchange
            ' and market ids resolved from the combo texts.
            If mstrExpiryDate.Trim <> "" Then
                mlngExpiryDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange)), ctlContractSelector.ExpiryDate, mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
            End If
            mstrStrikePrice = ctlContractSelector.DisplayStrikePrice
            mstrOptionType = ctlContractSelector.OptionType
        End If

    End Sub

    Private Sub SetValuesToControl()

        cboExchange.Text = mstrExchange
        cboMarket.Text = mstrMarket

        ' Combos are only enabled here, never disabled; "" or "ALL" leaves them open to choice.
        If mstrExchange = "" OrElse mstrExchange = "ALL" Then cboExchange.Enabled = True
        If mstrMarket = "" OrElse mstrMarket = "ALL" Then cboMarket.Enabled = True

        If (mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper) Then
            txtSymbol.Text = mstrSymbol
            txtSeries.Text = mstrSeries
            ' For equity the selector and contract fields are blanked so old contract values do
            ' not come back later.
            ClearContract(ctlContractSelector)
            mstrInstrumentName = ""
            mstrExpiryDate = ""
            mstrStrikePrice = ""
            mstrOptionType = ""
        ElseIf (mstrMarket.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper) OrElse (mstrMarket.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper) OrElse (mstrMarket.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper) Then
            If Not (mobjBusinessLogic Is Nothing) AndAlso (Not mobjBusinessLogic.EMS Is Nothing) Then
                ' The selector gets its exchange and market ids before its symbol, instrument,
                ' expiry, strike and option values are assigned.
                ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(mstrExchange), mobjBusinessLogic.EMS.GetMarketId(mstrMarket))
            End If
            ctlContractSelector.Symbol = mstrSymbol
            mstrSeries = ""
            ctlContractSelector.InstrumentName = mstrInstrumentName
            ctlContractSelector.ExpiryDate = mstrExpiryDate
            ctlContractSelector.DisplayStrikePrice = mstrStrikePrice
            ctlContractSelector.OptionType = mstrOptionType

        End If

    End Sub

    ''' <summary>
    ''' Blanks all five contract fields; shared by the equity path and ClearControls.
    ''' </summary>
    Private Sub ClearContract(ByRef pobjContractSelector As ContractSelector.ContractSelector)
        pobjContractSelector.InstrumentName = ""
        pobjContractSelector.Symbol = ""
        pobjContractSelector.ExpiryDate = ""
        pobjContractSelector.DisplayStrikePrice = ""
        pobjContractSelector.OptionType = ""
    End Sub

    ''' <summary>
    ''' Walks the tree recursively, so a text box inside a panel inside the selector also gets the
    ''' handler and Enter there triggers Go.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As System.Windows.Forms.Control.ControlCollection)

        Dim objControl As Control

        For Each objControl In pobjControls
            AddHandler objControl.KeyDown, AddressOf ScriptSearch_KeyDown
            If objControl.Controls.Count > 0 Then
                SetKeyDownControl(objControl.Controls)
            End If
        Next
    End Sub

    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' Both ids stay 0 when EMS is unavailable or the combo text is blank.
        Dim intExchangeId As Integer
        Dim intMarketId As Integer
        Dim blnVisibleState As Boolean = False

        If Not mobjBusinessLogic Is Nothing AndAlso Not (mobjBusinessLogic.EMS Is Nothing) Then
            If cboExchange.Text.Trim <> "" Then
                intExchangeId = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange))
            End If
            If cboMarket.Text.Trim <> "" Then
                intMarketId = CInt(mobjBusinessLogic.EMS.GetMarketId(cboMarket))
            End If
        End If

        ' Example: the text "equity " trims and uppercases to match MKT_EQUITY, which shows the
        ' symbol and series panels and hides the selector. An unknown market exits before any
        ' visibility changes.
        If cboMarket.Text.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            blnVisibleState = True
            pnlSeries.Enabled = True
        ElseIf cboMarket.Text.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper OrElse cboMarket.Text.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
            blnVisibleState = False
        Else
            Exit Sub
        End If
        pnlSymbol.Visible = blnVisibleState

        ' On the exchange equal to EX_BSE_VALUE the series panel is shown but disabled, so the
        ' series keeps its current text, such as the default set on Load.
        If intExchangeId = Constants.General.EX_BSE_VALUE Then
            If blnVisibleState Then
                pnlSeries.Enabled = False
            End If
        End If

        pnlSeries.Visible = blnVisibleState
        pnlSymbol.Visible = blnVisibleState
        ctlContractSelector.Visible = Not blnVisibleState

        If Not mobjBusinessLogic Is Nothing AndAlso Not (mobjBusinessLogic.ScriptDetails Is Nothing) Then
            ' Symbol choices are refreshed for the new ids; the selector receives ids resolved
            ' from the combo texts, and the expiry dates for that exchange and market.
            txtSymbol.Choices = mobjBusinessLogic.ScriptDetails.GetScriptSymbols(intExchangeId, intMarketId, "", "")
            ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text), mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
            ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(intExchangeId, mobjBusinessLogic.EMS.GetMarketId(cboMarket.Text))
        End If

    End Sub

    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' Cleared first so symbols from the previous exchange are not offered while markets
        ' reload.
        txtSymbol.Choices = Nothing
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
            Dim intExchangeid As Integer
            If cboExchange.Text.Trim <> "" Then
                intExchangeid = CInt(mobjBusinessLogic.EMS.GetExchangeId(cboExchange))
            End If
            ' EMS refills the market combo based on the chosen exchange.
            mobjBusinessLogic.EMS.OnExchangesChanged(cboExchange, cboMarket, Nothing, False, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Clears the combos, the symbol and the contract fields; the series text is kept, and focus
    ''' moves to the market combo.
    ''' </summary>
    Public Sub ClearControls()
        cboExchange.Text = ""
        cboMarket.Text = ""
        txtSymbol.Text = ""
        ClearContract(ctlContractSelector)
        cboMarket.Focus()
    End Sub

    Private Sub ScriptSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The series starts at the default, and the series panel and selector stay hidden until a
        ' market is chosen.
        txtSeries.Text = mstrDefaultSeries
        pnlSeries.Visible = False

        SetKeyDownControl(ctlContractSelector.Controls)
        ctlContractSelector.Visible = False
    End Sub

    ''' <summary>
    ''' Only Enter gets through; this handler is also attached to the selector's nested controls by
    ''' SetKeyDownControl.
    ''' </summary>
    Private Sub ScriptSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        btnGo_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter from these controls is passed on to ScriptSearch_KeyDown, which checks the key again
    ''' and then calls btnGo_Click.
    ''' </summary>
    Private Sub cboExchange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboExchange.KeyDown, cboMarket.KeyDown, txtSymbol.KeyDown, txtSeries.KeyDown, ctlContractSelector.KeyDown
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        ScriptSearch_KeyDown(sender, e)
    End Sub

    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click
        ' The fields are refreshed from the controls first, because the equity branch reads
        ' mstrSymbol and mstrSeries.
        SetValuesFromControl()
        If mstrMarket.Trim.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
            ' A blank symbol ends the action with no message.
            If txtSymbol.Text = "" Then
                Exit Sub
            End If
            Dim objEquityScrip As Utilities.Security
            ' Equity lookup passes 0 as the exchange id whatever exchange is chosen, matching on
            ' market, symbol and series.
            objEquityScrip = mobjBusinessLogic.ScriptDetails.GetScript(0, CInt(Constants.General.MKT_EQUITY_VALUE), mstrSymbol, mstrSeries)

            If objEquityScrip Is Nothing Then
                MessageBox.Show("Select valid symbol", "Script Search", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboMarket.Focus()
            Else
                RaiseEvent OnValidation(objEquityScrip, mstrExchange)
            End If

        Else

            Dim objContract As Utilities.Contract
            Dim strActualStrikePrice As String
            ' The displayed strike is turned into the actual strike before the lookup. Exchange
            ' and market ids come from the selector rather than the combos, and the expiry is
            ' derived again from the selector's text.
            strActualStrikePrice = UtilityScript.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice)
            objContract = mobjBusinessLogic.ScriptDetails.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId), strActualStrikePrice, ctlContractSelector.OptionType)
            If objContract Is Nothing Then
                ' When no match is found a message is shown, focus returns to the market combo and
                ' no event is raised.
                MessageBox.Show("Select valid contarct", "Script Search", MessageBoxButtons.OK, MessageBoxIcon.Error)
                cboMarket.Focus()
            Else
                RaiseEvent OnValidation(objContract, mstrExchange)
            End If

        End If

    End Sub

#End Region

End Class
