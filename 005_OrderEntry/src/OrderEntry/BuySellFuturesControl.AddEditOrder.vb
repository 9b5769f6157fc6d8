' Loads a derivatives buy/sell order panel in three modes (1 add, 2 edit, 3 arbitrage), filters
' price keystrokes, reloads related orders when the expiry changes, and builds the name/value rows
' shown in a separate order-details form. AddOrder, EditOrder and AddArbitrageOrder each stamp
' Mode on the incoming info, replace mobjOrderEntry with a new DerivativesOrderEntry, attach
' OrderSentToServer to it and fill the controls. EditOrder also snapshots the loaded entry into
' mobjOldOrderEntry, which ShowOrderDetails needs in mode 2 to find the changed rows. The name and
' value arrays are shared by slot index (0 to 14), so a slot number means the same field in
' SetOrderDetailNamesForDisplay, SetOrderDetailValuesForDisplay and CompareOrderDetailForChanges.
Imports Utilities
Imports Constants.General

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl

        'Objects and data structures

#Region "Constants"

#End Region

#Region "Members and Properties"

#End Region

#Region "Private Procedure"
        ''' <summary>
        ''' Each slot here pairs with the same slot filled in SetOrderDetailValuesForDisplay; slots
        ''' 5, 6, 9, 11 and 14 get an empty name whenever the related input is hidden or disabled,
        ''' and the other slots always get a fixed name.
        ''' </summary>
        Private Sub SetOrderDetailNamesForDisplay()
            'To display order details in a seperate form some parameters are fetched
            'into Name and Value. Here name is to be assigned
            mobjParameterNames(0) = "BuySellIndicator" '"Type"
            mobjParameterNames(1) = "Exchange"
            mobjParameterNames(2) = "Symbol"
            mobjParameterNames(3) = "InstrumentType"
            mobjParameterNames(4) = "ExpiryDate"
            mobjParameterNames(7) = "Volume" '"Quantity"
            mobjParameterNames(8) = "GoodTillDate"
            mobjParameterNames(10) = "Price" '"Rate"
            mobjParameterNames(12) = "BackOfficeId" '"User ID"
            mobjParameterNames(13) = "OrderType" '"Product Type"
            ' Both -1 and 0 count as no strike; CDbl means a non-numeric StrikePrice string raises
            ' an exception here rather than falling to the Else.
            If ctlContractSelector.ShowStrikePrice AndAlso CDbl(mobjOrderEntry.StrikePrice) <> -1 AndAlso CDbl(mobjOrderEntry.StrikePrice) <> 0 Then
                mobjParameterNames(5) = "StrikePrice" '"Strike Price"
            Else
                mobjParameterNames(5) = ""
            End If
            If ctlContractSelector.ShowOptionType Then
                mobjParameterNames(6) = "OptionType" '"Option Type"
            Else
                mobjParameterNames(6) = ""
            End If
            If txtDisclosedVolume.Enabled Then
                mobjParameterNames(9) = "DisclosedVolume" '"Disclosed Volume"
            Else
                mobjParameterNames(9) = ""
            End If
            If txtTriggerPrice.Enabled Then
                mobjParameterNames(11) = "TriggerPrice" '"Trigger Price"
            Else
                mobjParameterNames(11) = ""
            End If
            If cboClientType.Enabled Then
                mobjParameterNames(14) = "ClientType" '"Client Type"
            Else
                mobjParameterNames(14) = ""
            End If

        End Sub
        ''' <summary>
        ''' Values are taken from the passed entry plus three controls (the good-till date picker,
        ''' the back-office sub-user and nothing else from the form), in the same slot order as the
        ''' names.
        ''' </summary>
        Private Sub SetOrderDetailValuesForDisplay(ByVal pobjOrderEntry As DerivativesOrderEntry)
            Array.Clear(mobjParameterValues, 0, mobjParameterValues.Length - 1)
            If Not pobjOrderEntry Is Nothing Then
                mobjParameterValues(0) = pobjOrderEntry.BuySellIndicator
                mobjParameterValues(1) = pobjOrderEntry.Exchange
                mobjParameterValues(2) = pobjOrderEntry.Symbol
                mobjParameterValues(3) = pobjOrderEntry.InstrumentName
                mobjParameterValues(4) = pobjOrderEntry.ExpiryDate
                mobjParameterValues(5) = pobjOrderEntry.StrikePrice
                mobjParameterValues(6) = pobjOrderEntry.OptionType
                mobjParameterValues(7) = pobjOrderEntry.Volume
                ' Slot 8 carries two things: the GoodTillCancel setting goes into the name array
                ' and the picker's date into the value array, and CompareOrderDetailForChanges
                ' checks both halves.
                mobjParameterNames(8) = pobjOrderEntry.GoodTillCancel
                mobjParameterValues(8) = CStr(dtpGoodTillDate.Value.Date)
                mobjParameterValues(9) = pobjOrderEntry.DisclosedVolume
                ' A zero price is shown as text instead of a number, e.g. Price "0" or "0.00"
                ' gives "Market Order", while "125.50" is shown as is.
                If CDbl(pobjOrderEntry.Price) = 0 Then
                    mobjParameterValues(10) = "Market Order"
                Else
                    mobjParameterValues(10) = pobjOrderEntry.Price
                End If

                mobjParameterValues(11) = pobjOrderEntry.TriggerPrice
                mobjParameterValues(12) = ctlBackOfficeId.SubUserDetail

                'Populate order type
                If CDbl(pobjOrderEntry.OrderType) = 1 Then
                    ' Order type code 1 shows "Regular Lot" and 2 shows "StopLoss"; any other code
                    ' leaves slot 13 untouched by this method.
                    mobjParameterValues(13) = "Regular Lot"
                ElseIf CDbl(pobjOrderEntry.OrderType) = 2 Then
                    mobjParameterValues(13) = "StopLoss"
                End If

                mobjParameterValues(14) = pobjOrderEntry.ClientType

            End If
        End Sub
        ''' <summary>
        ''' pintAddOrder selects plain display or change-highlighting display; the name and value
        ''' arrays are rebuilt on every call from the current mobjOrderEntry.
        ''' </summary>
        Private Sub ShowOrderDetails(ByVal pintAddOrder As Integer)
            Dim arrintRefNos() As Integer

            ' Names must be set before values, because the value step overwrites name slot 8 with
            ' the GoodTillCancel setting; the reverse order would leave the fixed "GoodTillDate"
            ' label there and make the slot-8 comparison see a change.
            SetOrderDetailNamesForDisplay()

            'To display the OrderDetails form,set all the parameters
            SetOrderDetailValuesForDisplay(mobjOrderEntry)
            ' Any value other than 2 shows the order without highlighting. Mode 2 compares
            ' against mobjOldOrderEntry, which is set only by EditOrder.
            If pintAddOrder <> 2 Then
                mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, Nothing)
            Else
                arrintRefNos = CompareOrderDetailForChanges(mobjOldOrderEntry)
                mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, arrintRefNos)
            End If

            ' The details form is opened as an MDI child of the main window at a fixed point, and
            ' SetSize runs only after Show.
            mobjOrderDetails.MdiParent = gfrmMDIMain
            mobjOrderDetails.Location = New Point(300, 300)
            mobjOrderDetails.Show()
            mobjOrderDetails.SetSize()
        End Sub
        ''' <summary>
        ''' Returns the slot indices whose current display value differs from the snapshot, in check
        ''' order 7, 10, 9, 13, 11, 8; e.g. old Volume "100" and new "150" with all else equal gives
        ''' {7}, and no differences give an empty array.
        ''' </summary>
        Private Function CompareOrderDetailForChanges(ByVal pobjOldOrderEntryObject As ChangedOrderDetails) As Integer()
            Dim ObjArrayList As New ArrayList

            If CStr(mobjParameterValues(7)).Trim() <> pobjOldOrderEntryObject.Volume.Trim() Then
                ObjArrayList.Add(7)
            End If

            If CStr(mobjParameterValues(10)).Trim() <> pobjOldOrderEntryObject.Price.Trim() Then
                ObjArrayList.Add(10)
            End If

            If CStr(mobjParameterValues(9)).Trim() <> pobjOldOrderEntryObject.DisclosedVolume.Trim() Then
                ObjArrayList.Add(9)
            End If


            ' Order type is compared without regard to case because slot 13 holds display text
            ' such as "Regular Lot".
            If CStr(mobjParameterValues(13)).Trim().ToUpper() <> pobjOldOrderEntryObject.OrderType.Trim().ToUpper() Then
                ObjArrayList.Add(13)
            End If

            ' The trigger price is only compared when its box is enabled, so a disabled trigger
            ' can never be flagged as changed.
            If txtTriggerPrice.Enabled Then
                If CStr(mobjParameterValues(11)).Trim() <> pobjOldOrderEntryObject.TriggerPrice.Trim() Then
                    ObjArrayList.Add(11)
                End If
            End If

            ' Slot 8 is flagged if either the good-till date or the GoodTillCancel setting kept in
            ' name slot 8 differs from the snapshot.
            If mobjParameterValues(8) <> pobjOldOrderEntryObject.GoodTillDate OrElse mobjParameterNames(8) <> pobjOldOrderEntryObject.GoodTillCancel Then
                ObjArrayList.Add(8)
            End If

            ' The ArrayList holds boxed Integers, so ToArray with the Integer type is needed
            ' before the cast to Integer().
            Return CType(ObjArrayList.ToArray(GetType(Integer)), Integer())
        End Function

        Private Sub ClearControls()
            ' The flag is true only while exchange, contract, volume, price and trigger are
            ' blanked; the back-office reset, good-till, retain-client, save caption and
            ' pro-client resets run after it is false again.
            mblnClearingControls = True
            cboExchange.Text = ""
            modMDI.ClearContract(ctlContractSelector)
            txtVolume.Text = ""
            txtPrice.Text = ""
            txtTriggerPrice.Text = ""
            mblnClearingControls = False
            ctlBackOfficeId.ResetControlDisplay = True
            cboGoodTillCancel.Text = ""
            chkRetainClient.Checked = False
            btnSaveOrder.Text = ""
            chkProClient.Checked = False
        End Sub

        ''' <summary>
        ''' A blank or Nothing exchange clears the expiry list and resets the selector to exchange 0
        ''' and market 0 before leaving.
        ''' </summary>
        Private Sub SetExpiryDates(ByVal pstrExchangeString As String, ByVal pstrMarketString As String)
            If pstrExchangeString Is Nothing OrElse pstrExchangeString.Trim() = "" Then
                ctlContractSelector.ExpiryDates = Nothing
                ctlContractSelector.SetExchangeMarket(0, 0)
                Exit Sub
            End If

            ' Leaves only when mobjBusinessLogic is missing, or when ScriptDetails and
            ' gobjUtilitySQLScript are both missing; a missing ScriptDetails alone still
            ' continues.
            If mobjBusinessLogic Is Nothing OrElse mobjBusinessLogic.ScriptDetails Is Nothing Then
                If gobjUtilitySQLScript Is Nothing OrElse mobjBusinessLogic Is Nothing Then Exit Sub
            End If

            ' The selector's exchange and market are set first, and the expiry list is then loaded
            ' for the same ids.
            ctlContractSelector.SetExchangeMarket(mobjBusinessLogic.EMS.GetExchangeId(pstrExchangeString), mobjBusinessLogic.EMS.GetMarketId(pstrMarketString))
            ' Either LDB flag makes the expiry list come from gobjUtilitySQLScript; otherwise it
            ' comes from the business logic's ScriptDetails.
            If gblnLDBSelf OrElse gblnLDBAll Then
                ctlContractSelector.ExpiryDates = gobjUtilitySQLScript.FetchScriptExpiryDates(mobjBusinessLogic.EMS.GetExchangeId(pstrExchangeString), mobjBusinessLogic.EMS.GetMarketId(pstrMarketString))
            Else
                ctlContractSelector.ExpiryDates = mobjBusinessLogic.ScriptDetails.FetchScriptExpiryDates(mobjBusinessLogic.EMS.GetExchangeId(pstrExchangeString), mobjBusinessLogic.EMS.GetMarketId(pstrMarketString))
            End If

        End Sub

#End Region

#Region "Public Methods"

        ''' <summary>
        ''' Modes 1 and 3 reload script details before the controls are filled with True; every
        ''' other mode fills them with False, and the result is always True.
        ''' </summary>
        Public Function InitializeControl() As Boolean
            ClearControls()
            If mobjOrderEntry.Mode = 1 OrElse mobjOrderEntry.Mode = 3 Then
                mobjOrderEntry.SetScriptInfoDetails()
                SetValuesToControl(True)
            Else
                SetValuesToControl(False)
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns True after loading the order; a Nothing argument returns False with no message,
        ''' and pstrErrorMessage is only written when an exception is caught.
        ''' </summary>
        Public Function AddOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String, Optional ByVal pblnPrcNQty As Boolean = False) As Boolean
            Try
                If Not pobjDerivativesOrderInfo Is Nothing Then
                    ' The account prefix is shown only when the global prefix is non-blank;
                    ' nothing here hides it again.
                    If gstrAccountPrefix.Trim.Length > 0 Then
                        ctlBackOfficeId.ShowAccountPrefix = True
                    End If
                    lblConfirm.Visible = False
                    pobjDerivativesOrderInfo.Mode = 1
                    mlbnOrderEntered = False
                    mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                    ' Removing before adding keeps exactly one OrderSentToServer subscription on
                    ' the entry.
                    RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer

                    mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                    ' The panel's static CONTROL_ON_ORDER_ENTRY setting is copied to the shared
                    ' DerivativesOrderEntry setting before the controls are populated.
                    DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = BuySellFuturesControl.CONTROL_ON_ORDER_ENTRY

                    ' Controls are re-enabled on the first load, or when the price box is
                    ' disabled, e.g. after EditOrder left all inputs disabled.
                    If mblnLoadedFirst OrElse txtPrice.Enabled = False Then
                        EnableDisableControls(True)
                        mblnLoadedFirst = False

                    End If

                    PopulateControls(True, pblnPrcNQty)
                    Return True

                End If

            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Mode 2 first disables every input, then re-enables only the editable subset; the result
        ''' is False for a Nothing argument or a caught exception, since no value is returned on
        ''' those paths.
        ''' </summary>
        Public Function EditOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If Not pobjDerivativesOrderInfo Is Nothing Then
                    lblConfirm.Visible = False
                    pobjDerivativesOrderInfo.Mode = 2
                    mlbnOrderEntered = False
                    mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                    RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                    mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                    DerivativesOrderEntry.CONTROL_ON_ORDER_ENTRY = BuySellFuturesControl.CONTROL_ON_ORDER_ENTRY
                    PopulateControls(False, False)
                    EnableDisableControls(False)
                    EnableDisableEditableControls(True)
                    ' The snapshot is taken after PopulateControls so it holds the order as
                    ' loaded, which ShowOrderDetails compares against in mode 2.
                    mobjOldOrderEntry = New ChangedOrderDetails(mobjOrderEntry)
                    Return True
                End If
            Catch ex As Exception
                pstrErrorMessage = ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Mode 3 clears the controls before building the new entry and always enables all inputs;
        ''' unlike AddOrder and EditOrder it does not copy CONTROL_ON_ORDER_ENTRY.
        ''' </summary>
        Public Function AddArbitrageOrder(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo, ByRef pstrErrorMessage As String) As Boolean
            Try
                If Not pobjDerivativesOrderInfo Is Nothing Then
                    lblConfirm.Visible = False
                    pobjDerivativesOrderInfo.Mode = 3
                    mlbnOrderEntered = False
                    ClearControls()
                    mobjOrderEntry = New DerivativesOrderEntry(pobjDerivativesOrderInfo)
                    RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                    AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                    mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                    EnableDisableControls(True)
                    PopulateControls(True, False)
                    Return True
                End If

            Catch ex As Exception
                pstrErrorMessage = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Volume and disclosed volume use the shared numeric key filter, while price and trigger
        ''' use the local filter below; the expiry-change handler is attached last.
        ''' </summary>
        Private Sub BuySellFuturesControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            AddHandler txtVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtTriggerPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
            AddHandler txtPrice.KeyPress, AddressOf TextBox_Numeric_KeyPress_withMinusPlus
            AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
            AddHandler txtDisclosedVolume.KeyPress, AddressOf UtilityKeyEvents.TextBox_Numeric_KeyPress
            SetKeyDownControl(Me.Controls)
            VisibleInvisiblePanel(mobjOrderEntry.Exchange, mobjOrderEntry.Market)
            ctlContractSelector.SelectFirstExpiryDate = True
            If mobjOrderEntry.Mode = 1 Then
                ' In add mode the good-till panel is hidden for the NMCE, BSE and USE exchanges.
                If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                    pnlGoogTill.Visible = False
                End If
            End If
            MapControlToProperties()

            ' The pro-client panel follows PRO_CLIENT_INDICATOR in every mode except edit.
            If mobjOrderEntry.Mode <> 2 Then
                pnlProClient.Enabled = PRO_CLIENT_INDICATOR
            End If

            ctlBackOfficeId.IS_INOrderEntryPanel = True
            ctlBackOfficeId.CheckInstrumentFlag = True

            AddHandler ctlContractSelector.ExpiryDateValueChanged, AddressOf ExpDateChanged
        End Sub

        ''' <summary>
        ''' Keys are blocked by default and then allowed when they match; a key already handled by
        ''' an earlier handler is left alone.
        ''' </summary>
        Private Sub TextBox_Numeric_KeyPress_withMinusPlus(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
            ' Only the USE exchange in the currency market accepts '-', besides digits, backspace,
            ' '.', tab and '/'.
            If mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = Constants.General.MKT_CURRENCY_VALUE Then
                If Not e.Handled Then
                    e.Handled = True
                    If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c OrElse e.KeyChar = "-"c Then
                        e.Handled = False
                        ' With a symbol shorter than six characters, a second '.' is rejected and
                        ' '-' falls to the Else; with a longer symbol, only a second '-' is
                        ' rejected, so e.g. "1.2" can take another '.'.
                        If ctlContractSelector.Symbol.Length < 6 AndAlso e.KeyChar <> "-"c Then
                            e.Handled = False
                            If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                                e.Handled = True
                            End If
                            If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If
                        Else
                            If e.KeyChar = "-"c AndAlso InStr(CType(sender, TextBox).Text, "-") > 0 Then
                                e.Handled = True
                            End If
                        End If
                    End If
                End If
            Else
                ' Other exchanges and markets allow digits, backspace, '.', tab and '/', with at
                ' most one '.' in the box.
                If Not e.Handled Then
                    e.Handled = True
                    If IsNumeric(e.KeyChar) OrElse e.KeyChar = ControlChars.Back OrElse e.KeyChar = "."c OrElse e.KeyChar = ControlChars.Tab OrElse e.KeyChar = "/"c Then
                        e.Handled = False
                        If e.KeyChar = "."c AndAlso InStr(CType(sender, TextBox).Text, ".") > 0 Then
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Handles the Expiry date change, then reflect the same change to all other orders if currently selected scripts have been selected
        ''' </summary>
        Private Sub ExpDateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Try
                ' Bulk-order entries skip the reload entirely.
                If mobjOrderEntry.UsedForBulkOrders = False Then
                    Dim intBuySell As Integer = 1
                    Dim objContract As Contract
                    Dim arlAllScripts As ArrayList
                    Dim strContractID As String
                    Dim strScript As String
                    ' The contract is looked up from the SQL script source under either LDB flag,
                    ' otherwise from ScriptDetails, using the actual strike price and the long
                    ' form of the selected expiry.
                    If gblnLDBAll OrElse gblnLDBSelf Then
                        Dim strtmpStrike As String = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice)
                        Dim strTmpLongExpiryDt As String = gobjUtilitySQLScript.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId)
                        objContract = gobjUtilitySQLScript.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, strTmpLongExpiryDt, strtmpStrike, ctlContractSelector.OptionType)
                    Else
                        Dim strtmpStrike As String = UtilitiesHelper.UtilityScript.GetActualStrikePrice(ctlContractSelector.DisplayStrikePrice)
                        Dim strTmpLongExpiryDt As String = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(ctlContractSelector.ExchangeId, ctlContractSelector.ExpiryDate, ctlContractSelector.MarketId)
                        objContract = mobjBusinessLogic.ScriptDetails.GetScript(ctlContractSelector.ExchangeId, ctlContractSelector.MarketId, ctlContractSelector.Symbol, ctlContractSelector.InstrumentName, strTmpLongExpiryDt, strtmpStrike, ctlContractSelector.OptionType)
                    End If
                    If objContract IsNot Nothing Then
                        ' The side code is 1 for buy and 2 when the indicator reads "SELL" in any
                        ' case.
                        If (UCase(mobjOrderEntry.BuySellIndicator) = "SELL") Then
                            intBuySell = 2
                        End If
                        ' The key joins contract, exchange and market ids with '^', e.g. Id 101,
                        ' exchange 1, market 2 gives "101^1^2".
                        strContractID = objContract.Id & "^" & objContract.ExchangeId & "^" & objContract.MarketId
                        arlAllScripts = gfrmMDIMain.GetCurrentlySelectedScript(strContractID, intBuySell, 0, False, strContractID)
                        If arlAllScripts IsNot Nothing Then
                            For intCount As Integer = 0 To arlAllScripts.Count - 1
                                Dim objAllScripts As OrderInfo = CType(arlAllScripts(intCount), OrderInfo)
                                strScript = ""
                                ' Each returned order goes through AddOrder, which replaces
                                ' mobjOrderEntry every time, so the last one stays loaded; error
                                ' text from each call is discarded.
                                AddOrder(objAllScripts, strScript, False)
                            Next
                        End If
                        objContract = Nothing
                    End If

                    ' The previous order's back-office id is restored when retaining the client is
                    ' enabled and that id is non-blank.
                    chkRetainClient.Visible = RETAIN_CLIENT
                    If RETAIN_CLIENT AndAlso BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim().Length > 0 Then
                        chkRetainClient.Checked = True
                        ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                    End If

                    ' Focus goes back to the sender, which must be a cmpCombobox for this cast.
                    CType(sender, GUI.cmpCombobox).Focus()

                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' The client is retained only outside edit mode, when the previous id is non-blank, not
        ''' "BROKER" in any case, and the pro-client box is unchecked.
        ''' </summary>
        Public Sub setFocusOnControl()

            chkRetainClient.Visible = RETAIN_CLIENT
            If RETAIN_CLIENT AndAlso BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 Then
                If Not mobjOrderEntry.Mode = 2 Then
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.ToUpper <> "BROKER" AndAlso Not chkProClient.Checked Then
                        chkRetainClient.Checked = True
                        ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                    End If
                End If
            End If

            ' The target is matched trimmed and upper-cased against QUANTITY, PRICE, LOGINID and
            ' BOOK TYPE; any other value sets no focus.
            If gstrSetFocusOnControl.Trim.ToUpper = "QUANTITY" Then
                txtVolume.SelectAll()
                txtVolume.Focus()
            ElseIf gstrSetFocusOnControl.Trim.ToUpper = "PRICE" Then

                ' In the currency market a price longer than five characters gets its last
                ' gintHighlightedDecInMBPMW characters selected, e.g. with 2 and "74.1250" the
                ' selection starts at 5 and covers "50".
                If mobjOrderEntry.Market = Constants.General.MKT_CURRENCY_VALUE Then
                    If txtPrice.Text.Length > 5 AndAlso CDbl(txtPrice.Text) >= gintHighlightedDecInMBPMW Then
                        txtPrice.Focus()
                        Me.txtPrice.Select(txtPrice.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                    Else
                        txtPrice.Focus()
                    End If
                Else
                    txtPrice.Focus()
                End If

            ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LOGINID" Then
                ctlBackOfficeId.Focus()
            ElseIf gstrSetFocusOnControl.Trim.ToUpper = "BOOK TYPE" Then
                cboBookType.Focus()
            End If

        End Sub
        ''' <summary>
        ''' Enables or disables every order input together; the save button's visibility follows the
        ''' flag.
        ''' </summary>
        Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)
            cboExchange.Enabled = pblnEnable
            ctlContractSelector.Enabled = pblnEnable
            txtVolume.Enabled = pblnEnable
            txtPrice.Enabled = pblnEnable
            cboBookType.Enabled = pblnEnable
            cboClientType.Enabled = pblnEnable
            txtTriggerPrice.Enabled = pblnEnable
            txtDisclosedVolume.Enabled = pblnEnable
            chkRetainClient.Enabled = pblnEnable
            pnlBackOfficeId.Enabled = pblnEnable
            cboGoodTillCancel.Enabled = pblnEnable
            dtpGoodTillDate.Enabled = pblnEnable
            txtParticipantCode.Enabled = pblnEnable
            txtUserRemarks.Enabled = pblnEnable
            btnSaveOrder.Visible = pblnEnable

            ' The modified-order save button is hidden only when enabling; disabling leaves its
            ' visibility as it was.
            If pblnEnable Then
                btnSaveModifiedOrder.Visible = Not pblnEnable
            End If

            pnlGoogTill.Enabled = pblnEnable
            pnlProClient.Enabled = pblnEnable
            pnlProClient.Enabled = pblnEnable

            ' Outside edit mode, enabling sets the pro-client panel from PRO_CLIENT_INDICATOR
            ' instead of simply enabling it.
            If mobjOrderEntry.Mode <> 2 Then
                If pblnEnable Then
                    pnlProClient.Enabled = BuySellFuturesControl.PRO_CLIENT_INDICATOR
                End If
            End If

        End Sub
#End Region

    End Class
End Namespace
