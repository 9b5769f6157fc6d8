' Sets up the futures buy/sell order entry control for the selected exchange, handles its keys,
' and runs validate and save. Panels, contract-selector columns and the book-type list change with
' the exchange id. On save, SetValuesFromControl copies the screen into mobjOrderEntry, whose
' ValidateOrder or SaveOrder returns a message and a control index. SaveOrder then acts on the
' state mobjOrderEntry reports. SendForConfirmation locks the fields and shows the confirm prompt,
' ValidationRequired reopens them, and OrderEntered hides the control and moves focus. Focusing
' the failing field needs mobjControls filled by MapControlToProperties.
Imports GUI
Imports Constants.OrderConstants
Imports Constants.SessionValues
Imports Constants.General
Imports Constants
Imports LoginBackOfficeIdControl

Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl


#Region "User Defined Events"

#End Region
#Region "Private Variables"
#End Region

#Region "Controls"
#End Region

#Region "Focus Windows API"
#End Region

#Region "Private Sub Routine"

    ''' <summary>
    ''' Shows or hides the optional input panels by exchange id, with the market id changing a few
    ''' cases. pnlOrderRetention is always shown. An exchange id that matches none of the branches
    ''' leaves every other panel as it was.
    ''' </summary>
    Private Sub VisibleInvisiblePanel(ByVal pstrExchange As String, ByVal pstrMarket As String)

        pnlOrderRetention.Visible = True

        ' EX_USE is passed through GetExchangeId before it is compared, while the other exchanges
        ' are compared against their id constants directly.
        If (gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NORVEVO_VALUE OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_BSE_VALUE) OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then

            If gobjUtilityEMS.GetExchangeId(pstrExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
                pnlClientType.Visible = True
            Else
                pnlClientType.Visible = False
            End If

            pnlProClient.Visible = True
            pnlDisclosedVolume.Visible = True
            pnlGoogTill.Visible = False

            ' Within this group the currency market hides the participant code and every other
            ' market shows it; the NORVEVO check below can hide it again.
            If gobjUtilityEMS.GetMarketId(pstrMarket) = MKT_CURRENCY_VALUE Then
                pnlParticipantCode.Visible = False
            Else
                pnlParticipantCode.Visible = True
            End If

            pnlUserRemarks.Visible = False

            ctlContractSelector.ShowStrikePrice = True
            ctlContractSelector.ShowOptionType = True

            ' NORVEVO derivatives override the settings above: no participant code, and the good-till
            ' panel is shown.
            If (gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NORVEVO_VALUE AndAlso gobjUtilityEMS.GetMarketId(pstrMarket) = MKT_DERIVATIVE_VALUE) Then
                pnlParticipantCode.Visible = False
                pnlGoogTill.Visible = True
            End If
        ElseIf gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NCDEX_VALUE Then

            pnlClientType.Visible = False
            pnlProClient.Visible = True
            pnlParticipantCode.Visible = True
            pnlDisclosedVolume.Visible = True
            pnlUserRemarks.Visible = False
            pnlGoogTill.Visible = True

            ctlContractSelector.ShowStrikePrice = True
            ctlContractSelector.ShowOptionType = True
        ElseIf gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NMCE_VALUE Then
            pnlGoogTill.Visible = True
            pnlProClient.Visible = True
            pnlParticipantCode.Visible = False
            pnlClientType.Visible = True
            pnlDisclosedVolume.Visible = False
            pnlUserRemarks.Visible = False
            ' NMCE is the only branch that hides the strike price and option type columns of the
            ' contract selector.
            ctlContractSelector.ShowStrikePrice = False
            ctlContractSelector.ShowOptionType = False
        ElseIf gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_GBOT_VALUE Then

            pnlGoogTill.Visible = True
            pnlProClient.Visible = True

            'Visible Or invivible depend on the value of institutional client.
            pnlParticipantCode.Visible = mblnInstitutionalClient
            pnlClientType.Visible = True
            pnlDisclosedVolume.Visible = True
            pnlUserRemarks.Visible = True

            ctlContractSelector.ShowStrikePrice = True
            ctlContractSelector.ShowOptionType = True

        End If
    End Sub
    'This function activates or deactivates all the editable fields.
    Private Sub EnableDisableEditableControls(ByVal pblnEnable As Boolean)
        ' btnSaveModifiedOrder follows pblnEnable for Visible as well as Enabled, so locking the
        ' fields also removes the modify button from view.
        txtVolume.Enabled = pblnEnable
        txtPrice.Enabled = pblnEnable
        txtTriggerPrice.Enabled = pblnEnable
        btnSaveModifiedOrder.Enabled = pblnEnable
        btnSaveModifiedOrder.Visible = pblnEnable
        txtDisclosedVolume.Enabled = pblnEnable
        txtUserRemarks.Enabled = pblnEnable
        cboGoodTillCancel.Enabled = pblnEnable
        pnlGoogTill.Enabled = pblnEnable
        cboBookType.Enabled = pblnEnable
    End Sub

    ''' <summary>
    ''' The side is stored on mobjOrderEntry first, because SetBuySellIndicatorColor reads it back
    ''' from there rather than from the argument.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        mobjOrderEntry.BuySellIndicator = pstrBuySellIndicator
        Me.SetBuySellIndicatorColor()
    End Sub

    ''' <summary>
    ''' Compares case-insensitively: buy gives navy, sell gives red, and the save button is
    ''' relabelled to match. Any other indicator value leaves colours and button text unchanged.
    ''' SuspendLayout and ResumeLayout group the colour changes into one layout pass.
    ''' </summary>
    Private Sub SetBuySellIndicatorColor()
        Me.SuspendLayout()

        If mobjOrderEntry.BuySellIndicator.ToUpper = BUY.ToUpper Then
            Me.BackColor = Color.Navy
            ctlContractSelector.BackColor = Color.Navy
            ' The ampersand makes B the button's keyboard mnemonic, and S for the sell label
            ' below.
            btnSaveOrder.Text = "&Buy"
        ElseIf mobjOrderEntry.BuySellIndicator.ToUpper = SELL.ToUpper Then
            Me.BackColor = Color.Red
            ctlContractSelector.BackColor = Color.Red
            btnSaveOrder.Text = "&Sell"
        End If

        Me.ResumeLayout()
    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Reconfigures the good-till inputs for the chosen retention: a days text box, a date picker,
    ''' or neither. pnlGoogTill is hidden where no extra input applies. Most branches compare the
    ''' text exactly; GOOD_FOR_A_DAY and PARAMORDERIOC are trimmed and upper-cased first.
    ''' </summary>
    Private Sub cboGoodTillCancel_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGoodTillCancel.SelectedValueChanged

        'On the change of Good Till Cancel, we need to reset GTD
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Then
            ' For EX_NCDEX_VALUE, every change re-enables disclosed volume, undoing the disable
            ' that the IOC branch below applies.
            txtDisclosedVolume.Enabled = True
        End If
        Dim sDate As String
        ' An empty selection clears the days value and hides the whole good-till panel.
        If (cboGoodTillCancel.Text = "") Then
            txtGTD.Text = ""

            txtGTD.Enabled = False
            txtGTD.Visible = True

            dtpGoodTillDate.Visible = False
            pnlGoogTill.Visible = False

        ElseIf (cboGoodTillCancel.Text = GOOD_TILL_DAYS) Then

            txtGTD.Enabled = True
            txtGTD.Visible = True
            dtpGoodTillDate.Visible = False
            pnlGoogTill.Visible = True

        ElseIf (cboGoodTillCancel.Text = GOOD_TILL_DATE) Then

            txtGTD.Enabled = True
            txtGTD.Visible = False
            dtpGoodTillDate.Visible = True
            dtpGoodTillDate.Enabled = True
            pnlGoogTill.Visible = True

            If mobjOrderEntry.Mode = MODES.Edit Then
                'If selected good till cancel is not equal to good till date of respective orderbook record
                'the you need increase minimum selectable date by 1 day from today.
                If (mobjOrderEntry.GoodTillCancel.Trim.ToUpper <> cboGoodTillCancel.Text.Trim.ToUpper) Then
                    dtpGoodTillDate.MinDate = DateTime.Today.AddDays(1)
                Else
                    ' New DateTime(Today.Ticks) is today at midnight, so today stays selectable
                    ' when an edited order keeps its good-till-date type.
                    dtpGoodTillDate.MinDate = New DateTime(DateTime.Today.Ticks)
                End If
            Else
                dtpGoodTillDate.MinDate = DateTime.Today.AddDays(1)
            End If

            ' Contract expiry caps the range. Normally it becomes MaxDate. If the minimum already
            ' lies past expiry, both bounds collapse onto the expiry day, so only that day can be
            ' picked. DateTime.Parse uses the current culture, so ExpiryDate must be in a form it
            ' accepts.
            If mobjOrderEntry.ExpiryDate IsNot Nothing Then
                If (dtpGoodTillDate.MinDate <= DateTime.Parse(mobjOrderEntry.ExpiryDate)) Then
                    dtpGoodTillDate.MaxDate = DateTime.Parse(mobjOrderEntry.ExpiryDate)
                Else
                    dtpGoodTillDate.MinDate = DateTime.Parse(mobjOrderEntry.ExpiryDate)
                    dtpGoodTillDate.MaxDate = DateTime.Parse(mobjOrderEntry.ExpiryDate)
                End If
            End If
            ' In edit mode the stored GoodTillDate is a count of seconds added to a base date. MCX
            ' and GBOT use a different base from the other exchanges.
            If (mobjOrderEntry.Mode = MODES.Edit) Then
                sDate = "1980-01-01"

                If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_GBOT_VALUE Then
                    sDate = "1970-01-01"
                End If

                ' Example: a GoodTillDate of 86400 gives the base date plus one day. The stored
                ' value must parse as a number for Double.Parse.
                Dim dtmFinalDate As DateTime = DateAdd(DateInterval.Second, Double.Parse(mobjOrderEntry.GoodTillDate), DateTime.Parse(sDate))
                ' The stored date is applied only if it lies inside the picker's range; otherwise
                ' the picker value is left as it was.
                If dtmFinalDate >= dtpGoodTillDate.MinDate AndAlso dtmFinalDate <= dtpGoodTillDate.MaxDate Then
                    dtpGoodTillDate.Value = dtmFinalDate
                End If

            End If

        ElseIf (cboGoodTillCancel.Text = GOOD_TILL_CANCEL) Then

            ' Good till cancel needs no extra input, so the days box, the date picker and the
            ' panel are all hidden.
            txtGTD.Text = ""

            txtGTD.Enabled = False
            txtGTD.Visible = False

            dtpGoodTillDate.Visible = False
            pnlGoogTill.Visible = False

        ElseIf (cboGoodTillCancel.Text.Trim.ToUpper = GOOD_FOR_A_DAY.ToUpper) Then
            ' Good for a day keeps the empty, disabled days box visible inside a visible panel
            ' rather than hiding it.
            txtGTD.Text = ""
            txtGTD.Enabled = False

            txtGTD.Visible = True

            dtpGoodTillDate.Visible = False
            pnlGoogTill.Visible = True

            'for branch
        ElseIf cboGoodTillCancel.Text.Trim.ToUpper = PARAMORDERIOC Then

            ' IOC clears trigger price and disclosed volume, and only NCDEX also disables
            ' disclosed volume. This branch does not touch the good-till controls.
            txtTriggerPrice.Text = ""
            txtDisclosedVolume.Text = ""
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE Then
                txtDisclosedVolume.Enabled = False
            End If

        Else
            ' Any other retention text hides all good-till inputs, as good till cancel does.
            txtGTD.Text = ""

            txtGTD.Enabled = False
            txtGTD.Visible = False

            dtpGoodTillDate.Visible = False
            pnlGoogTill.Visible = False

        End If

        ' This runs after the branches above, so for MCX and GBOT it overrides them. IOC hides and
        ' clears disclosed volume, and any other retention shows the panel.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_GBOT_VALUE Then
            If cboGoodTillCancel.Text.Trim.ToUpper = PARAMORDERIOC.Trim.ToUpper Then
                pnlDisclosedVolume.Visible = False
                txtDisclosedVolume.Text = ""
            Else
                pnlDisclosedVolume.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' In arbitrage mode the save is handed to the SaveArbitrageOrder listener as if Enter had been
    ''' pressed; otherwise the order is saved here.
    ''' </summary>
    Private Sub btnSaveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOrder.Click
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent SaveArbitrageOrder(Keys.Enter)
        Else
            SaveOrder()
        End If
    End Sub

    ''' <summary>
    ''' The modify button always saves directly, with no arbitrage-mode check.
    ''' </summary>
    Private Sub btnSaveModifiedOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.Click
        SaveOrder()
    End Sub

    ''' <summary>
    ''' Attaches ControlKeyDown to every control, recursing into containers so nested inputs are
    ''' covered. AddHandler adds one more subscription per call, so calling this twice on the same
    ''' controls runs the handler twice per key.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)
        For Each objControl As Control In pobjControls
            AddHandler objControl.KeyDown, AddressOf ControlKeyDown
            If objControl.Controls.Count > 0 Then
                SetKeyDownControl(objControl.Controls)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Central key handler for the form. With default keys, Enter saves in ValidationRequired, and
    ''' Ctrl saves in SendForConfirmation when CONTROL_ON_ORDER_ENTRY is set. With custom keys,
    ''' gstrOrderKey1 and gstrOrderKey2 take those two roles, matched against the Keys enum name.
    ''' Nothing is saved unless both custom keys are set.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.Handled = False Then
            If gblnCustomOrderEntryKeys = False Then
                If (e.KeyCode = Keys.Enter AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse _
                    (e.KeyCode = Keys.ControlKey AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso CONTROL_ON_ORDER_ENTRY = True) Then
                    If mobjOrderEntry.Mode = MODES.Arbitrage Then
                        RaiseEvent SaveArbitrageOrder(e.KeyCode)
                    Else
                        SaveOrder()
                    End If
                End If
            Else
                If gstrOrderKey1.Trim.Length > 0 AndAlso gstrOrderKey2.Trim.Length > 0 Then
                    If (e.KeyCode.ToString = gstrOrderKey1 AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse _
                       (e.KeyCode.ToString = gstrOrderKey2 AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation) Then
                        If mobjOrderEntry.Mode = MODES.Arbitrage Then
                            RaiseEvent SaveArbitrageOrder(e.KeyCode)
                        Else
                            SaveOrder()
                        End If
                    End If
                End If
            End If
            ' Escape hides the parent container, and Delete is not passed on. Every other key,
            ' including one that just triggered a save, goes on to the main window. Ctrl+Tab
            ' instead moves focus to the order form's parent.
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
                If e.KeyCode = Keys.Escape Then
                    Me.Parent.Visible = False
                End If
            Else
                If e.Control AndAlso e.KeyCode = Keys.Tab Then
                    gfrmMDIMain.setFocusToOrdFormParent()
                Else
                    gfrmMDIMain.frmMDI_KeyDown(sender, e)
                End If
            End If
        End If
    End Sub
#End Region

#Region "Private Methods"
    'This method is used to map the controls to the associated control class property
    Private Sub MapControlToProperties()
        ' Indexes match the iCtrlIndex values returned by the order entry object, so the failing
        ' field can be focused. SaveOrder checks 9 (volume) and 10 (price) by number. Indexes left
        ' unset stay Nothing and move no focus.
        mobjControls(2) = cboExchange
        mobjControls(5) = ctlContractSelector
        mobjControls(9) = txtVolume
        mobjControls(10) = txtPrice
        mobjControls(11) = txtTriggerPrice
        mobjControls(17) = ctlBackOfficeId
        mobjControls(20) = chkProClient
        mobjControls(21) = txtParticipantCode
        mobjControls(18) = cboGoodTillCancel
        mobjControls(12) = txtGTD
        mobjControls(28) = cboClientType
        mobjControls(27) = cboBookType
        mobjControls(30) = txtDisclosedVolume
    End Sub

    'This method is used to Validate the order entry
    Public Function ValidateOrder() As Boolean
        Dim sMessage As String = ""
        Dim iCtrlIndex As Integer = 0
        ' Copies the screen into mobjOrderEntry so validation sees the current values. A message
        ' shows with an exclamation icon when no field index came back, and an information icon
        ' when one did; focus then moves to that field if it is mapped.
        SetValuesFromControl()
        ValidateOrder = mobjOrderEntry.ValidateOrder(sMessage, iCtrlIndex, False, False, True)
        If sMessage IsNot Nothing AndAlso sMessage.Length > 0 Then
            If iCtrlIndex = 0 Then
                MessageBox.Show(sMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show(sMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        If iCtrlIndex > 0 Then
            If mobjControls IsNot Nothing AndAlso mobjControls.Length > 0 Then
                If mobjControls(iCtrlIndex) IsNot Nothing Then
                    CType(mobjControls(iCtrlIndex), Control).Focus()
                End If
            End If
        End If
    End Function

    'This method is used to save the order
    Public Function SaveOrder() As Boolean
        Dim sMessage As String = ""
        Dim iCtrlIndex As Integer = 0
        Dim blnRetVal As Boolean = False
        Dim ContinueAfterWarning As Boolean = False

        ' Once an order reaches OrderEntered, mlbnOrderEntered blocks any further save from this
        ' control, so extra key presses do not submit it again.
        If Not mlbnOrderEntered Then
            Dim strkey As String = Me.CurrentKey

            SetValuesFromControl()
            ' The first attempt passes False for the first two flags. If a limit or price
            ' protection warning comes back, the blocks below ask the user and retry with both set
            ' to True.
            SaveOrder = mobjOrderEntry.SaveOrder(sMessage, iCtrlIndex, False, False, True)
            If mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                mlbnOrderEntered = True
            End If
            ' Show min max warning messages if validation fails
            If iCtrlIndex = 9 AndAlso txtVolume.Text.Length > 0 Then
                If (sMessage IsNot Nothing AndAlso sMessage.Length > 0 AndAlso UCase(sMessage).IndexOf("MAX") >= 0) OrElse UCase(sMessage).IndexOf("MIN") >= 0 Then
                    If MessageBox.Show(sMessage & Chr(13) & Chr(10) & " Do you want to proceed ?", mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        SaveOrder = mobjOrderEntry.SaveOrder(sMessage, iCtrlIndex, True, True, True)
                        blnRetVal = True
                    Else
                        blnRetVal = True
                    End If
                End If
            End If
            ' Show price protection warning messages
            If iCtrlIndex = 10 AndAlso txtPrice.Text.Length > 0 Then
                If sMessage IsNot Nothing AndAlso sMessage.Length > 0 AndAlso UCase(sMessage).IndexOf("PROT %") >= 0 Then
                    If MessageBox.Show(sMessage & Chr(13) & Chr(10) & " Do you want to proceed ?", mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        ' The price protection retry passes False as its last argument, unlike the
                        ' volume retries.
                        SaveOrder = mobjOrderEntry.SaveOrder(sMessage, iCtrlIndex, True, True, False)
                        ContinueAfterWarning = True
                    Else
                        ContinueAfterWarning = True
                    End If
                End If
            End If
            ' Index 90 has no control in mobjControls and needs both volume and price filled in.
            ' The third argument of the retry is True only when the volume warning above was
            ' already answered.
            If iCtrlIndex = 90 AndAlso txtVolume.Text.Length > 0 AndAlso txtPrice.Text.Trim.Length > 0 Then
                If (sMessage IsNot Nothing AndAlso sMessage.Length > 0 AndAlso UCase(sMessage).IndexOf("MAX") >= 0) OrElse UCase(sMessage).IndexOf("MIN") >= 0 Then
                    If MessageBox.Show(sMessage & Chr(13) & Chr(10) & " Do you want to proceed ?", mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                        Dim bValidationRequired As Boolean
                        If blnRetVal = True Then
                            bValidationRequired = True
                        Else
                            bValidationRequired = False
                        End If
                        SaveOrder = mobjOrderEntry.SaveOrder(sMessage, iCtrlIndex, bValidationRequired, True, True)
                        blnRetVal = True
                    Else
                        blnRetVal = True
                    End If
                End If
            End If
            ' With RETAIN_CLIENT on, a new or arbitrage order records its back-office id while the
            ' retain box is checked, keeping the first id recorded. Unchecking the box clears the
            ' id.
            If RETAIN_CLIENT = True Then
                If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                    If chkRetainClient.Checked = True Then
                        If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" Then
                            BACKOFFICE_ID_OF_PREVIOUS_ORDER = mobjOrderEntry.BackOfficeId
                        End If
                    Else
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                    End If
                End If
            End If

            ' A successful save awaiting confirmation, outside bulk mode, locks the input. Edits
            ' lock only the editable fields; new orders also lock the rest through
            ' EnableDisableControls. The prompt names the custom confirm key, or Ctrl when
            ' gblnControlOnOrderEntry is set; otherwise lblConfirm keeps its earlier text.
            If SaveOrder = True AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso mobjOrderEntry.UsedForBulkOrders = False Then
                If mobjOrderEntry.Mode = MODES.Edit Then
                    EnableDisableEditableControls(False)
                Else
                    EnableDisableEditableControls(False)
                    EnableDisableControls(False)
                End If

                If gblnShowOrderDetails = True Then
                    ShowOrderDetails(mobjOrderEntry.Mode)
                End If

                If gblnCustomOrderEntryKeys AndAlso gstrOrderKey2 <> "" Then
                    lblConfirm.Text = "Press " & gstrOrderKey2 & " To Confirm"
                Else
                    If gblnControlOnOrderEntry = True Then
                        lblConfirm.Text = "Press Ctrl To Confirm"
                    End If
                End If
                lblConfirm.Visible = True
                lblConfirm.Focus()
            ElseIf SaveOrder = False AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                If mobjOrderEntry.Mode = MODES.Edit Then
                    EnableDisableEditableControls(True)
                Else
                    EnableDisableControls(True)
                End If
                lblConfirm.Visible = False
            End If
            ' The plain message box is skipped when a warning dialog above has already shown this
            ' message.
            If ContinueAfterWarning = False AndAlso blnRetVal = False AndAlso sMessage IsNot Nothing AndAlso sMessage.Length > 0 Then
                If iCtrlIndex = 0 Then
                    MessageBox.Show(sMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show(sMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            If iCtrlIndex > 0 Then
                If mobjControls IsNot Nothing AndAlso mobjControls.Length > 0 Then
                    ' Index 90 maps to no control, so focus is left where it is.
                    If iCtrlIndex <> 90 Then
                        If mobjControls(iCtrlIndex) IsNot Nothing Then
                            CType(mobjControls(iCtrlIndex), Control).Focus()
                        End If
                    End If
                End If
            End If
            ' In bulk mode, once the state leaves ValidationRequired, the filled values go to the
            ' ReturnOrderValues listener and the control hides and returns False.
            If mobjOrderEntry.UsedForBulkOrders AndAlso mobjOrderEntry.OrderEntryState <> ORDER_ENTRY_STATE.ValidationRequired Then
                RaiseEvent ReturnOrderValues(mobjOrderEntry.GetValues)
                Me.Hide()
                Return False
            ElseIf mobjOrderEntry.OrderEntryState = DerivativesOrderEntry.ORDER_ENTRY_STATE.OrderEntered Then
                EnableDisableEditableControls(True)
                EnableDisableControls(True)
                Me.Hide()
                If gblnShowOrderDetails Then
                    If mobjOrderDetails Is Nothing = False Then
                        mobjOrderDetails.Close()
                    End If
                End If
                If (Not Me.Parent Is Nothing) Then
                    Me.Parent.Visible = False
                End If
                If mobjOrderEntry.Mode <> MODES.Edit Then
                    If gfrmPopupWinColl IsNot Nothing Then
                        Dim frmWin As cmpForm = CType(gfrmPopupWinColl(gstrActivePopupWin), cmpForm)
                        If Not frmWin Is Nothing Then
                            If frmWin.Visible = True Then
                                Putfocus(frmWin.Handle)
                                Exit Function
                            End If
                        End If
                    End If
                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else
                    RaiseEvent SetFocusToOrderBook()
                End If

            End If
        End If

    End Function

    ''' <summary>
    ''' An arbitrage order already awaiting confirmation counts as valid without checking again; any
    ''' other state runs the full ValidateOrder.
    ''' </summary>
    Public Function ValidateArbitrageOrder() As Boolean
        If mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
            Return True
        End If
        Return Me.ValidateOrder
    End Function

    ''' <summary>
    ''' Rebuilds the book-type list for the exchange. NMCE, BSE and USE get limit, PF and stop-loss
    ''' types, and the converted stop-loss type is offered only when editing. Every other exchange
    ''' gets only RL and SL. The list is cleared first, so repeated calls do not duplicate entries.
    ''' </summary>
    Private Sub FillBookType(ByVal pstrExchange As String)
        cboBookType.Items.Clear()
        If gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
            cboBookType.Items.Add(ORDER_TYPE_LIMIT)
            cboBookType.Items.Add(ORDER_TYPE_PF_KILL)
            cboBookType.Items.Add(ORDER_TYPE_PF_CONV)
            If mobjOrderEntry.Mode = MODES.Edit Then
                cboBookType.Items.Add(ORDER_TYPE_STOPLOSS_CONV)
            End If
            cboBookType.Items.Add(ORDER_TYPE_STOPLOSS_NONCONV)
        Else
            cboBookType.Items.Add(ORDER_TYPE_RL)
            cboBookType.Items.Add(ORDER_TYPE_SL)
        End If
    End Sub
#End Region

End Class
End Namespace
