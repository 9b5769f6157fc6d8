' Provides a Windows Forms user control in which the user picks a contract by instrument name,
' symbol, expiry date, strike price and option type, and turns those picks into a contract token.
' The exchange and market ids drive every lookup: they choose the instrument list, the symbol
' choices, the expiry dates, the strike prices and the option types, all fetched through the
' shared UtilityScript and UtilityEMS objects. Selecting an instrument reloads the symbol choices,
' and leaving the symbol reloads the expiry dates. Leaving the expiry date of an instrument
' starting with OPT reloads the strike prices and option types, and most changes then recompute
' CurrentToken through PopulateCurrentToken. Each input change is also re-raised as a public event
' for the host, and IsValidContract reports the first missing or inconsistent input as a message.
Imports Utilities.UtilitiesHelper
Imports Constants.General
Imports GUI

Public Class ContractSelector
    Inherits GUI.cmpUserControl

#Region "Class and Member Variables"

    ''' <summary>
    ''' All five delegates share the EventHandler signature, and each backs one public event. The
    ''' matching child-control handler re-raises that event, passing on the sender and arguments of
    ''' the child control's own event.
    ''' </summary>
    Public Delegate Sub ExpDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub StrkPrcValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub InstNameValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OptTypeValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub SymValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Holds the last array given to StrikePrices. The setter blanks negative entries in place, and
    ''' because arrays are references, the caller's array changes too.
    ''' </summary>
    Dim mstrStrikePrices() As String
    Dim mblnHideLabels As Boolean
    ''' <summary>
    ''' Pixel gap that AutoResize adds after the option type combo.
    ''' </summary>
    Dim Margin As Integer = 5
    ''' <summary>
    ''' When True, Load keeps the current layout instead of applying its fixed bounds.
    ''' </summary>
    Dim mblnContractSelectorResize As Boolean = False
    ''' <summary>
    ''' Set while StrikePrices fills the strike combo, so that cboStrikePrices_SelectedValueChanged
    ''' ignores the item additions.
    ''' </summary>
    Dim mblnAddingValues As Boolean
    Dim mblnShowMultipleStrikePrice As Boolean
    Dim mblnBoldLabels As Boolean
    ''' <summary>
    ''' Holds the default exchange until SetExchangeMarket is called. ExchangeId, IsValidContract
    ''' and every lookup read this string, and the lookups convert it with CInt.
    ''' </summary>
    Dim mstrExchangeId As String = Constants.General.EX_NORVEVO_VALUE
    ''' <summary>
    ''' The value "-1" makes CheckParameters fail, so no token is found until SetExchangeMarket
    ''' supplies a positive market id.
    ''' </summary>
    Dim mstrMarketId As String = "-1"
    ''' <summary>
    ''' Visibility flags kept by the Show properties. AdjustWidth sums the widths of only those
    ''' panels whose flag is True.
    ''' </summary>
    Dim mblnShowSymbol As Boolean = True
    Dim mblnShowInstrumentName As Boolean = True
    Dim mblnShowStrikePrice As Boolean = True
    Dim mblnShowExpiryDate As Boolean = True
    Dim mblnShowOptionType As Boolean = True

    'Declare the Event ( Delegate ) for Event InstrumentChanged
    Public Event InstrumentNameValueChanged As InstNameValueChanged

    ''' <summary>
    ''' Shared by every instance of the control. InitializeUtilitiesEMSnScrip replaces both objects
    ''' for all instances at once.
    ''' </summary>
    Private Shared mobjUtilityEms As UtilityEMS = UtilityEMS.GetInstance
    Private Shared mobjUtilityScip As UtilityScript = UtilityScript.GetInstance

    Public Event SymbolValueChanged As SymValueChanged
    Public Event ExpiryDateValueChanged As ExpDateValueChanged
    Public Event StrikePriceValueChanged As StrkPrcValueChanged
    Public Event OptionTypeValueChanged As OptTypeValueChanged

    Dim mstrInstrumentNames() As String
    ''' <summary>
    ''' Trimmed, upper-cased symbol for which expiry dates were last loaded. It is cleared whenever
    ''' the symbol choices reload, so the next symbol LostFocus fetches expiry dates again.
    ''' </summary>
    Dim mstrOldSymbol As String = ""
    ''' <summary>
    ''' Id of the contract last resolved by PopulateCurrentToken, or 0. CurrentToken can also
    ''' overwrite it directly.
    ''' </summary>
    Dim mintToken As Integer
    ''' <summary>
    ''' Stays False until Load finishes, and PopulateCurrentToken does nothing while it is False.
    ''' </summary>
    Dim mblnLoadingComplete As Boolean
    Dim mblnSelectFirstExpiryDate As Boolean

#End Region

#Region "Constructor Function"

    ''' <summary>
    ''' InitializeComponent must run first, because InitializeComponentCustom clears and fills the
    ''' child controls it creates. Any exception from the instrument fetch there is swallowed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitializeComponentCustom()
    End Sub

#End Region

#Region "PropertySetting"

    ''' <summary>
    ''' Only Load reads this flag, so it must be set before the control loads to take effect.
    ''' </summary>
    Public Property ContractSelectorResize() As Boolean
        Get
            Return mblnContractSelectorResize
        End Get
        Set(ByVal Value As Boolean)
            mblnContractSelectorResize = Value
        End Set
    End Property
    ''' <summary>
    ''' To Check the Contract Selector Levels
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsValidContract() As String
        ' Returns the first problem as a message, or an empty string when the inputs are
        ' consistent. Once an instrument is chosen, both a symbol and an expiry date are required.
        If cmbInstrumentName.SelectedIndex >= 0 Then
            If txtSymbol.Text.Trim.Length <= 0 Then Return "Please enter Symbol"
            If ctlExpiryDate.ExpiryDate.Trim.Length = 0 Then Return "Please select expiry date"

            ' These option type rules apply only to exchanges other than the three listed; for
            ' those three the option type is not checked at all. Example: instrument FUTIDX passes
            ' with option type XX and returns Invalid Contract with any other type. An instrument
            ' ending in IDX that does not start with FUT needs the symbol to be exactly NIFTY.
            If mstrExchangeId IsNot Nothing AndAlso _
            mstrExchangeId <> EX_NMCE_VALUE AndAlso mstrExchangeId <> EX_MCX_VALUE AndAlso mstrExchangeId <> EX_GBOT_VALUE Then
                If cmbOptionType.SelectedItem Is Nothing Then Return "Please select option"
                If cmbInstrumentName.SelectedItem.StartsWith("FUT") Then
                    If cmbOptionType.SelectedItem <> "XX" Then Return "Invalid Contract"
                ElseIf cmbInstrumentName.SelectedItem.EndsWith("IDX") Then
                    If txtSymbol.Text <> "NIFTY" Then Return "Invalid contract"
                End If
            End If
        Else
            ' With no instrument chosen, any other filled input is reported as a missing
            ' instrument. A strike price of 0, or non-numeric strike text, is tolerated.
            If ctlExpiryDate.ExpiryDate.Trim.Length <> 0 Then Return "Please select instrument"
            If txtStrikePrice.Text.Trim.Length > 0 Then
                If IsNumeric(txtStrikePrice.Text) Then
                    If CDbl(txtStrikePrice.Text) <> 0 Then Return "Please select instrument"
                End If
            End If

            If mstrExchangeId IsNot Nothing AndAlso _
            mstrExchangeId <> EX_NMCE_VALUE AndAlso mstrExchangeId <> EX_MCX_VALUE AndAlso mstrExchangeId <> EX_GBOT_VALUE Then
                If cmbOptionType.SelectedIndex >= 0 Then Return "Please select instrument"
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' To Set and Get the vlaues of the current contract section
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InstrumentName() As String
        Get
            Return cmbInstrumentName.Text
        End Get
        Set(ByVal Value As String)
            ' Clearing the selection first means an unmatched value leaves no instrument selected.
            ' Matching is exact and case-sensitive against the trimmed value.
            cmbInstrumentName.SelectedIndex = -1
            For i As Integer = 0 To cmbInstrumentName.Items.Count - 1
                If cmbInstrumentName.Items.Item(i) = Value.ToString.Trim Then
                    cmbInstrumentName.SelectedIndex = i
                    Exit For
                End If
            Next
            ' SetValues clears the strike text and reloads the option types for the newly selected
            ' instrument.
            If Not Value Is Nothing Then
                ' Populate Option Type based on Exchange Id
                SetValues()
            End If
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get Instrument Names (ComboBox)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property InstrumentNames() As String()
        Get
            Return mstrInstrumentNames
        End Get
        Set(ByVal Value As String())
            ' Nothing is ignored and the previous list is kept. Otherwise the combo items are
            ' replaced, which also drops the current selection.
            If Not Value Is Nothing Then
                mstrInstrumentNames = Value
                cmbInstrumentName.Items.Clear()
                cmbInstrumentName.Items.AddRange(mstrInstrumentNames)
            End If
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get the Symbol Values
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Symbol() As String
        Get
            Return txtSymbol.Text
        End Get
        Set(ByVal Value As String)
            txtSymbol.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get Expiry Date
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExpiryDate() As String
        Get
            Return ctlExpiryDate.ExpiryDate
        End Get
        Set(ByVal Value As String)
            ' Delegates to the expiry date control, which owns both the date list and the
            ' selection.
            ctlExpiryDate.ExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' To set and Get Expiry Dates
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExpiryDates() As String()
        Get
            Return ctlExpiryDate.ExpiryDates
        End Get
        Set(ByVal Value As String())
            ctlExpiryDate.ExpiryDates = Value
        End Set
    End Property

    ''' <summary>
    ''' To Read the Strike Price 
    ''' </summary>
    ''' <value></value>
    ''' <returns>Returns -1 if Strike Price is Empty else returns strikeprice</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ActualStrikePrice() As String
        Get
            ' Reads whichever strike input is visible and scales it by 100 for lookups: "12.5"
            ' gives 1250, while empty text or "-1" gives -1. Non-numeric text makes CDbl throw,
            ' and PopulateCurrentToken catches that and sets the token to 0.
            If cboStrikePrices.Visible Then
                If cboStrikePrices.Text.Trim.Length = 0 OrElse cboStrikePrices.Text = "-1" Then Return -1 Else Return CDbl(cboStrikePrices.Text) * 100
            Else
                If txtStrikePrice.Text.Trim.Length = 0 OrElse txtStrikePrice.Text = "-1" Then Return -1 Else Return CDbl(txtStrikePrice.Text) * 100
            End If
        End Get
    End Property

    ''' <summary>
    ''' To set and Get the Striker Price with Decimal Point
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property DisplayStrikePrice() As String
        Get
            ' Unlike ActualStrikePrice, this returns the text unscaled, and returns -1 only for
            ' empty text.
            If cboStrikePrices.Visible Then
                If cboStrikePrices.Text.Trim.Length = 0 Then Return -1 Else Return cboStrikePrices.Text
            Else
                If txtStrikePrice.Text.Trim.Length = 0 Then Return -1 Else Return txtStrikePrice.Text
            End If
        End Get
        Set(ByVal Value As String)
            ' Negative values are stored as empty text, so "-5" clears the strike. Non-numeric,
            ' non-empty text throws from CDbl. Only the visible input is written.
            If Value.Trim.Length > 0 AndAlso CDbl(Value) < 0 Then Value = ""
            If cboStrikePrices.Visible Then cboStrikePrices.Text = Value Else txtStrikePrice.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get Option Type 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OptionType() As String
        Get
            Return cmbOptionType.Text
        End Get
        Set(ByVal Value As String)
            ' Uses the same exact-match selection as InstrumentName but reloads nothing. An
            ' unmatched value leaves no option type selected.
            cmbOptionType.SelectedIndex = -1
            For i As Integer = 0 To cmbOptionType.Items.Count - 1
                If cmbOptionType.Items.Item(i) = Value.ToString.Trim Then
                    cmbOptionType.SelectedIndex = i
                    Exit For
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get the Strike Price ( ComboBox)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property StrikePrices() As String()
        Get
            Return mstrStrikePrices
        End Get
        Set(ByVal Value As String())
            ' Nothing switches back to the text box; otherwise the combo is shown and refilled.
            ' Example: {"10.5", "-2", Nothing} adds "10.5" and "" and skips the Nothing entry.
            mstrStrikePrices = Value
            cboStrikePrices.Items.Clear()
            If Not Value Is Nothing Then
                cboStrikePrices.Visible = True
                txtStrikePrice.Visible = False
                ' Suppresses cboStrikePrices_SelectedValueChanged while items are added.
                mblnAddingValues = True
                For i As Integer = 0 To Value.Length - 1
                    If Not Value(i) Is Nothing Then
                        ' Negative prices are blanked in both the stored array and the passed
                        ' array, which are the same array object.
                        If CDbl(Value(i).Trim) < 0 Then
                            mstrStrikePrices(i) = ""
                            Value(i) = ""
                        End If
                        cboStrikePrices.Items.Add(Value(i))
                    End If
                Next
                mblnAddingValues = False
            Else
                txtStrikePrice.Visible = True
                cboStrikePrices.Visible = False
            End If
            ' An array with no non-Nothing entries falls back to the text box. Otherwise,
            ' selecting index 0 after the guard is cleared runs
            ' cboStrikePrices_SelectedValueChanged, which copies the price into txtStrikePrice and
            ' recomputes the token.
            If cboStrikePrices.Items.Count = 0 Then
                cboStrikePrices.Visible = False
                txtStrikePrice.Visible = True
            Else
                cboStrikePrices.SelectedIndex = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' To set the ExchangeId and Market Id
    ''' </summary>
    ''' <param name="pstrExchangeId"></param>
    ''' <param name="pstrMarketId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetExchangeMarket(ByVal pstrExchangeId As String, ByVal pstrMarketId As String) As String
        ' Both ids must be stored before the two calls below, because both read them.
        ' InitializeComponentCustom reloads the instrument names and resets the inputs, then
        ' FillSmartSearchControl reloads the symbol choices.
        mstrExchangeId = pstrExchangeId
        mstrMarketId = pstrMarketId
        InitializeComponentCustom()
        FillSmartSearchControl()
    End Function

    ''' <summary>
    ''' To READ MarketId
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property MarketId() As Integer
        Get
            ' Empty or Nothing is normalised to "-1" in the field itself. Any other non-integer
            ' text makes Integer.Parse throw.
            If mstrMarketId Is Nothing OrElse mstrMarketId.Trim.Length = 0 Then mstrMarketId = "-1"
            Return Integer.Parse(mstrMarketId)
        End Get
    End Property

    ''' <summary>
    ''' To READ ExchangeId
    ''' </summary>
    ''' <value></value>
    ''' <returns>Exchange Id</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ExchangeId() As Integer
        Get
            ' Applies the same normalisation and parsing as MarketId to the exchange id.
            If mstrExchangeId Is Nothing OrElse mstrExchangeId.Trim.Length = 0 Then mstrExchangeId = "-1"
            Return Integer.Parse(mstrExchangeId)
        End Get
    End Property

    ''' <summary>
    ''' To Set and Get the Strike Price Panel ( Disabling, Enabling and VIsible or Not 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PanelStrikePrice() As cmpPanel
        Get
            Return pnlStrikePrice
        End Get
        Set(ByVal Value As cmpPanel)
            pnlStrikePrice = Value
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get the Panel Expiry Date Properties ( Disabling, Enabling and VIsible or Not
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PanelExpiryDate() As cmpPanel
        Get
            Return pnlExpiryDate
        End Get
        Set(ByVal Value As cmpPanel)
            pnlExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' To Set and Get the Panel OpTion Type Properties ( Disabling, Enabling and VIsible or Not
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PanelOptionType() As cmpPanel
        Get
            Return pnlOptionType
        End Get
        Set(ByVal Value As cmpPanel)
            pnlOptionType = Value
        End Set
    End Property

    ''' <summary>
    ''' To Read and Set the Current Token
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CurrentToken() As Integer
        Get
            Return mintToken
        End Get
        Set(ByVal Value As Integer)
            mintToken = Value
        End Set
    End Property


    ''' <summary>
    ''' To Select First Expiry date
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnSelectFirstExpiryDate = Value
            ' Forwarded to the expiry date control, which applies the setting itself.
            ctlExpiryDate.SelectFirstExpiryDate = Value
        End Set
    End Property

    ''' <summary>
    ''' To SHOW MULTIPLE STRIKE PRICE
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowMultipleStrikePrice() As Boolean
        Get
            Return mblnShowMultipleStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            ' Swaps which strike input is visible. DisplayStrikePrice and ActualStrikePrice always
            ' read the visible one.
            mblnShowMultipleStrikePrice = Value
            txtStrikePrice.Visible = Not mblnShowMultipleStrikePrice
            cboStrikePrices.Visible = mblnShowMultipleStrikePrice
            AdjustWidth()
        End Set
    End Property

    ''' <summary>
    ''' To Show Symbol
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowSymbol() As Boolean
        Get
            Return mblnShowSymbol
        End Get
        Set(ByVal Value As Boolean)
            ' Each Show setter hides or shows the whole panel and recomputes the control width
            ' from the remaining panels.
            mblnShowSymbol = Value
            pnlSymbol.Visible = mblnShowSymbol
            AdjustWidth()
        End Set
    End Property

    ''' <summary>
    ''' To Show Instrument Name
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowInstrumentName() As Boolean
        Get
            Return mblnShowInstrumentName
        End Get
        Set(ByVal Value As Boolean)
            mblnShowInstrumentName = Value
            pnlInstrumentName.Visible = mblnShowInstrumentName
            AdjustWidth()
        End Set
    End Property

    ''' <summary>
    ''' To Show Strike Price
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowStrikePrice() As Boolean
        Get
            Return mblnShowStrikePrice
        End Get
        Set(ByVal Value As Boolean)
            mblnShowStrikePrice = Value
            pnlStrikePrice.Visible = mblnShowStrikePrice
            AdjustWidth()
        End Set
    End Property

    ''' <summary>
    ''' To Show Expiry Date
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowExpiryDate() As Boolean
        Get
            Return mblnShowExpiryDate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowExpiryDate = Value
            pnlExpiryDate.Visible = mblnShowExpiryDate
            AdjustWidth()
        End Set
    End Property

    ''' <summary>
    ''' To Show Option Type
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ShowOptionType() As Boolean
        Get
            Return mblnShowOptionType
        End Get
        Set(ByVal Value As Boolean)
            mblnShowOptionType = Value
            pnlOptionType.Visible = mblnShowOptionType
            AdjustWidth()
        End Set
    End Property

    Public WriteOnly Property SetOptionType() As String
        Set(ByVal Value As String)
            ' Unlike OptionType, this keeps the current selection when nothing matches and does
            ' not trim the value. When items are duplicated, the last match wins.
            For i As Integer = 0 To cmbOptionType.Items.Count - 1
                If cmbOptionType.Items.Item(i) = Value Then
                    cmbOptionType.SelectedIndex = i
                End If
            Next
        End Set
    End Property

    ''' <summary>
    ''' To retrieve/make bold the lables in the Control
    ''' </summary>
    ''' <value></value>
    ''' <returns>bolded labels</returns>
    ''' <remarks></remarks>
    Public Property MakeLablesBold() As Boolean
        Get
            Return mblnBoldLabels
        End Get
        Set(ByVal Value As Boolean)
            mblnBoldLabels = Value
            Dim intFontStyle As Integer
            If mblnBoldLabels Then
                intFontStyle = FontStyle.Bold
            Else
                intFontStyle = FontStyle.Regular
            End If
            ' The new font copies the family and size of lblExpiryDate's font with the chosen
            ' style. It is applied to every cmpLabel found inside nested cmpPanel containers.
            SetFontToLables(Me, New Font(lblExpiryDate.Font, CType(intFontStyle, FontStyle)))
        End Set
    End Property
    Private Sub SetFontToLables(ByRef pobjControl As Control, ByVal pobjFont As Font)
        For Each objControl As Control In pobjControl.Controls
            ' The exact type comparison means subclasses of cmpLabel or cmpPanel are neither
            ' restyled nor searched.
            If objControl.GetType Is GetType(cmpLabel) Then
                ' SkipFontOverride follows the bold flag, so it is True only while the labels are
                ' bold.
                CType(objControl, GUI.cmpLabel).SkipFontOverride = mblnBoldLabels ' set the skipFontOverride to true
                objControl.Font = pobjFont
            ElseIf objControl.GetType Is GetType(cmpPanel) Then
                SetFontToLables(objControl, pobjFont)
            End If
        Next
    End Sub
    Public Sub SetFocusToSymbol()
        txtSymbol.Focus()
    End Sub
    ''' <summary>
    ''' Called on instrument selection, on leaving the instrument combo and from the InstrumentName
    ''' setter. Each call clears the strike text and lets UtilityEMS refill cmbOptionType for the
    ''' current exchange and instrument text.
    ''' </summary>
    Private Sub SetValues()
        txtStrikePrice.Text = ""
        mobjUtilityEms.FillOptionTypesBasedOnExchange(cmbOptionType, mstrExchangeId, cmbInstrumentName.Text, False, True)
    End Sub
#End Region

#Region "InstrumentName Functions"

    Public Sub SelectFirstInstrumentName()
        ' With an empty list, the selection stays unchanged.
        If cmbInstrumentName.Items.Count > 0 Then cmbInstrumentName.SelectedIndex = 0
    End Sub
    Private Sub cmbInstrumentName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInstrumentName.LostFocus
        ' Refills the option types even when the selection did not change, which also clears any
        ' typed strike price.
        SetValues()
    End Sub

#End Region

#Region "Shared Functions"
    Public Shared Sub InitializeUtilitiesEMSnScrip(ByVal pobjUtilityEMS As UtilityEMS, ByVal pobjUtilityScip As UtilityScript)
        ' Affects every ContractSelector because both fields are Shared. Instances built earlier
        ' keep the instrument names they already loaded.
        mobjUtilityEms = pobjUtilityEMS
        mobjUtilityScip = pobjUtilityScip
    End Sub

    Private Sub InitializeComponentCustom()
        Try
            If mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0 Then
                cmbInstrumentName.Items.Clear()
                cmbInstrumentName.Items.AddRange(mobjUtilityScip.FetchInstrumentNames(CInt(mstrExchangeId), CInt(mstrMarketId)))
            End If
        Catch ex As Exception
        End Try
        cmbOptionType.Items.Clear()
        txtSymbol.Text = ""
        cmbInstrumentName.Enabled = True
        ctlExpiryDate.Enabled = True
        txtSymbol.Enabled = True
        txtStrikePrice.Enabled = True
        cmbOptionType.Enabled = True
        cboStrikePrices.Enabled = True
        mblnHideLabels = False
        txtStrikePrice.Visible = True
        cboStrikePrices.Visible = False
    End Sub

    ''' <summary>
    ''' Function to fill Smart Search Text Box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillSmartSearchControl()
        ' Clearing mstrOldSymbol along with the text forces the next symbol LostFocus to reload
        ' expiry dates. With empty ids, the old choices stay.
        txtSymbol.Text = ""
        mstrOldSymbol = ""
        If mstrExchangeId.Trim.Length > 0 AndAlso mstrMarketId.Trim.Length > 0 Then txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(CInt(mstrExchangeId), CInt(mstrMarketId))
    End Sub

    Private Sub cmbInstrumentName_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInstrumentName.SelectedValueChanged
        ' Strike and option inputs are re-enabled first, so an empty instrument ends with both
        ' enabled and the expiry control untouched.
        txtStrikePrice.Enabled = True
        cmbOptionType.Enabled = True
        If cmbInstrumentName.Text.Trim.Length > 0 Then
            ' FUT disables only the strike. COM clears and disables the expiry and strike and also
            ' disables the option type. Anything else enables all three. These prefix checks are
            ' case-sensitive, unlike the OPT check on expiry LostFocus.
            If cmbInstrumentName.Text.StartsWith("FUT") Then
                ctlExpiryDate.Enabled = True
                cmbOptionType.Enabled = True
                txtStrikePrice.Enabled = False
            ElseIf cmbInstrumentName.Text.StartsWith("COM") Then
                ctlExpiryDate.ExpiryDate = ""
                txtStrikePrice.Text = ""
                ctlExpiryDate.Enabled = False
                txtStrikePrice.Enabled = False
                cmbOptionType.Enabled = False
            Else
                ctlExpiryDate.Enabled = True
                txtStrikePrice.Enabled = True
                cmbOptionType.Enabled = True
            End If
        End If
        ' Option types are refilled before the event is raised, so handlers see the new list.
        SetValues()
        RaiseEvent InstrumentNameValueChanged(sender, e)
        ' The symbol is cleared because the old one may not belong to the new instrument. Choices
        ' are reloaded filtered by the selected item, and a failed CInt of the ids or a failed
        ' lookup is only logged.
        Try
            txtSymbol.Text = ""
            mstrOldSymbol = ""
            txtSymbol.Choices = mobjUtilityScip.GetScriptSymbols(CInt(mstrExchangeId), CInt(mstrMarketId), Convert.ToString(cmbInstrumentName.SelectedItem))
            PopulateCurrentToken()
        Catch ex As Exception
            Debug.WriteLine("Error in ContractSelector.cmbInstrumentName_SelectedValueChanged() : " & ex.Message)
        End Try
    End Sub

    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        ' Only re-raises the event; the token is recomputed when the symbol loses focus, not on
        ' each keystroke.
        RaiseEvent SymbolValueChanged(sender, e)
    End Sub

    Private Sub ctlExpiryDate_ExpiryDateValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExpiryDate.ExpiryDateValueChanged
        ' Listeners run before the token is recomputed, so CurrentToken still holds the previous
        ' contract inside their handlers.
        RaiseEvent ExpiryDateValueChanged(sender, e)
        PopulateCurrentToken()
    End Sub

    Private Sub cboStrikePrices_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStrikePrices.SelectedValueChanged
        ' Ignored while StrikePrices adds items. Copying the text into txtStrikePrice also fires
        ' txtStrikePrice_TextChanged when the text differs, so listeners can receive
        ' StrikePriceValueChanged twice.
        If Not mblnAddingValues Then
            txtStrikePrice.Text = cboStrikePrices.Text
            RaiseEvent StrikePriceValueChanged(sender, e)
            PopulateCurrentToken()
        End If
    End Sub

    Private Sub txtStrikePrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStrikePrice.TextChanged
        ' Typing a strike price only re-raises the event; no token lookup runs here.
        RaiseEvent StrikePriceValueChanged(sender, e)
    End Sub


    Private Sub cmbOptionType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOptionType.SelectedValueChanged
        ' As with the expiry date, listeners run before the token is recomputed.
        RaiseEvent OptionTypeValueChanged(sender, e)
        PopulateCurrentToken()
    End Sub

    Public Sub AutoResize()
        ' Sets the width Margin pixels past the option combo's right edge, measured in its
        ' parent's coordinates. With Load's bounds this gives 53 + 45 + 5 = 103.
        Width = cmbOptionType.Left + cmbOptionType.Width + Margin
    End Sub


    Private Sub AdjustWidth()
        ' Sums the widths of the visible panels only, ignoring their positions. With Load's
        ' bounds, all five give 136 + 141 + 136 + 128 + 110 = 651, and hiding the symbol gives
        ' 510.
        Dim lintWidth As Integer = 0
        If mblnShowInstrumentName Then lintWidth += pnlInstrumentName.Width
        If mblnShowSymbol Then lintWidth += pnlSymbol.Width
        If mblnShowExpiryDate Then lintWidth += pnlExpiryDate.Width
        If mblnShowStrikePrice Then lintWidth += pnlStrikePrice.Width
        If mblnShowOptionType Then lintWidth += pnlOptionType.Width
        Width = lintWidth
    End Sub

    Private Sub ContractSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' To check whether Contract Selector need to be resized
        mblnLoadingComplete = False
        ' Fixed layout places the panels left to right: instrument at x 0, symbol at 136, expiry
        ' at 277, strike at 413 and option type at 541. The strike combo and text box share one
        ' rectangle because only one is visible at a time.
        If Not mblnContractSelectorResize Then
            Width = 720
            Height = 40
            pnlContractSelector.SetBounds(0, 0, 696, 32)
            pnlInstrumentName.SetBounds(0, 0, 136, 32)
            lblInstrumentName.SetBounds(2, 8, 62, 21)
            cmbInstrumentName.SetBounds(64, 8, 70, 21)
            pnlSymbol.SetBounds(136, 0, 141, 32)
            lblSymbol.SetBounds(1, 8, 45, 20)
            txtSymbol.SetBounds(48, 9, 88, 20)
            pnlStrikePrice.SetBounds(413, 0, 128, 32)
            lblStrikePrice.SetBounds(2, 8, 65, 21)
            cboStrikePrices.SetBounds(67, 8, 58, 21)
            txtStrikePrice.SetBounds(67, 8, 58, 20)
            lblOptionType.SetBounds(2, 8, 56, 21)
            pnlOptionType.SetBounds(541, 0, 110, 32)
            cmbOptionType.SetBounds(53, 8, 45, 21)
            pnlExpiryDate.SetBounds(277, 0, 136, 32)
            lblExpiryDate.SetBounds(2, 8, 38, 24)
            ctlExpiryDate.SetBounds(40, 8, 96, 24)
        End If
        ' Symbol choices are loaded only if none exist, so choices already loaded by
        ' SetExchangeMarket before Load are not fetched again.
        If txtSymbol.Choices Is Nothing OrElse txtSymbol.Choices.Length = 0 Then FillSmartSearchControl()
        ' The flag is raised before the first lookup so that PopulateCurrentToken actually runs.
        mblnLoadingComplete = True
        PopulateCurrentToken()
    End Sub

    Private Sub pnlContractSelector_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlContractSelector.SizeChanged
        ' Keeps the control exactly as wide as its inner panel whenever that panel is resized.
        Me.Width = pnlContractSelector.Width
    End Sub

    Private Sub SetStrikePrices()
        ' Needs both a symbol and an expiry date. The displayed expiry is converted to the long
        ' form the lookup expects, and the instrument name is upper-cased. Assigning through
        ' StrikePrices refreshes the combo and selects its first price.
        If txtSymbol.Text.Trim.Length > 0 AndAlso ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lngExpiryDate As Long = CLng(mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), ctlExpiryDate.ExpiryDate, mstrMarketId))
            Dim strStrikePrices() As String = mobjUtilityScip.GetStrikePrices(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId)
            Me.StrikePrices = strStrikePrices
        End If
    End Sub
    Private Sub SetOptionTypes()
        ' Has the same preconditions as SetStrikePrices. The option combo is emptied and refilled,
        ' and when any types exist the first is selected, which runs
        ' cmbOptionType_SelectedValueChanged.
        If txtSymbol.Text.Trim.Length > 0 AndAlso ctlExpiryDate.ExpiryDate.Length > 0 Then
            Dim lngExpiryDate As Long = CLng(mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), ctlExpiryDate.ExpiryDate, mstrMarketId))
            Dim strOptionTypes() As String = mobjUtilityScip.GetOptionTypes(mstrExchangeId, txtSymbol.Text.Trim, cmbInstrumentName.Text.ToUpper, lngExpiryDate, mstrMarketId)
            cmbOptionType.Items.Clear()
            cmbOptionType.Text = ""
            cmbOptionType.Items.AddRange(strOptionTypes)
            If strOptionTypes.Length > 0 Then cmbOptionType.SelectedIndex = 0
        End If
    End Sub

    Private Sub ctlExpiryDate_ExpiryDateLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlExpiryDate.ExpiryDateLostFocus
        ' The check is case-insensitive after trimming, so "optidx" also qualifies. Strike prices
        ' load first, so the token lookup that follows the option type selection uses the new
        ' strike.
        If cmbInstrumentName.Text.Trim.ToUpper.StartsWith("OPT") Then
            SetStrikePrices()
            SetOptionTypes()
        End If
    End Sub

    Private Sub txtSymbol_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.LostFocus
        Try
            'Set the Expirydates only when the text is changed
            If mstrOldSymbol.Trim.ToUpper <> txtSymbol.Text.Trim.ToUpper Then
                ' Symbols are compared trimmed and upper-cased, so retyping " abc " after ABC
                ' skips the fetch. A new symbol replaces the expiry list, filtered by the
                ' instrument text.
                ctlExpiryDate.ExpiryDates = mobjUtilityScip.GetExpiryDates(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, cmbInstrumentName.Text, False)
                mstrOldSymbol = txtSymbol.Text.Trim.ToUpper
            End If
            ' The token is recomputed on every focus loss, even when the symbol is unchanged. A
            ' failure converting the ids or fetching the dates is only logged.
            PopulateCurrentToken()
        Catch ex As Exception
            Debug.WriteLine("Error in ContractSelector.txtSymbol_LostFocus() : " & ex.Message)
        End Try
    End Sub


#End Region

#Region "TokenRelatedFunctions"
    ''' <summary>
    ''' Looks up the contract only after Load has finished, so the many change events raised while
    ''' the control is being built and laid out cause no lookups. The token becomes 0 when the
    ''' inputs are incomplete or no contract matches. If the lookup throws, the token also
    ''' becomes 0.
    ''' </summary>
    Private Sub PopulateCurrentToken()
        If mblnLoadingComplete Then
            Try
                ' The strike text and option type are passed to CheckParameters, which ignores
                ' them, so the contract lookup runs as soon as exchange, market, symbol,
                ' instrument and expiry are present.
                If CheckParameters(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, cmbInstrumentName.Text, ctlExpiryDate.ExpiryDate, txtStrikePrice.Text, cmbOptionType.Text) Then
                    ' The lookup receives the expiry in long form and the strike as scaled by
                    ' ActualStrikePrice, for example "12.5" as 1250 and an empty strike as -1.
                    Dim objContract As Utilities.Contract = mobjUtilityScip.GetScript(CInt(mstrExchangeId), CInt(mstrMarketId), txtSymbol.Text, cmbInstrumentName.Text, mobjUtilityScip.GetLongExpiryDateForScript(CInt(mstrExchangeId), ctlExpiryDate.ExpiryDate, mstrMarketId), ActualStrikePrice, cmbOptionType.Text)
                    If Not objContract Is Nothing Then mintToken = objContract.Id Else mintToken = 0
                Else
                    mintToken = 0
                End If
            Catch ex As Exception
                ' Suppress Error;
                mintToken = 0
                Debug.WriteLine("Error in Current Token" + ex.Message)
            End Try
        End If
    End Sub
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal pstrSymbol As String, ByVal pstrInstrumentName As String, ByVal pstrExpiryDate As String, ByVal pstrStrikePrice As String, ByVal pstrOptionType As String) As Boolean
        ' Returns True only when both ids are positive, symbol and instrument are non-empty and an
        ' expiry is present. Example: the default market -1 returns False at once. Strike price
        ' and option type are never checked.
        If pintExchangeId <= 0 OrElse pintMarketId <= 0 Then Return False
        If pstrSymbol.Trim.Length = 0 OrElse pstrInstrumentName.Trim.Length = 0 Then
            'Check for Inserting Trade.
        ElseIf (pstrExpiryDate.Trim.Length <> 0) Then
            Return True
        End If
        Return False
    End Function
#End Region


End Class
