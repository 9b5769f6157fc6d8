' Fills and reacts to the order-entry combo boxes and price fields of the futures buy/sell
' control. A change of exchange drives the rest: it shows the right panels, sets expiry dates,
' refills book types, rebuilds the validity list and picks the trigger-price label. Choosing a
' book type then enables or disables the trigger box and adds or removes IOC in the validity list
' that was built last. Client type sets up the back-office-id control. Arrow keys on the price
' boxes step the price by the contract tick size.
Option Explicit On 

Imports System.Windows.Forms
Imports Constants
Imports Constants.General

Namespace OrderEntry

	Partial Public Class BuySellFuturesControl
		Inherits BuySellControlBase
		Implements IBuySellControl

#Region "Utilities"

#Region "Declarations"

#End Region

#Region "Control Declarations"
#End Region


#Region "Good Till Cancel"

		''' <summary>
		''' Builds the validity list from scratch for the exchange and market, so entries added
		''' elsewhere are lost on each call. Traced examples: BSE gives only GOOD_FOR_A_DAY; NMCE
		''' currency gives GOOD_FOR_A_DAY, GOOD_TILL_CANCEL, GOOD_TILL_DAYS; NCDEX non-currency
		''' gives GOOD_FOR_DAY, GOOD_TILL_DATE.
		''' </summary>
		Private Sub FillGoodTillCancel(ByVal pstrExchange As String, ByVal pstrMarket As String)
			cboGoodTillCancel.Items.Clear()

			' MCX and GBOT get a fixed four-entry list whatever the market. This test reads the
			' combo text directly, while the tests below use the parameter.
			If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_GBOT_VALUE Then
				cboGoodTillCancel.Items.Add(GOOD_TILL_DATE)
				cboGoodTillCancel.Items.Add(GOOD_TILL_CANCEL)
				cboGoodTillCancel.Items.Add(GOOD_FOR_A_DAY)
				cboGoodTillCancel.Items.Add(EOSESS)
			Else
				If gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NCDEX_VALUE Then
					cboGoodTillCancel.Items.Add(GOOD_FOR_DAY)
				End If

				' EX_USE is turned into an id through GetExchangeId before comparing, while the
				' other exchanges are compared against id constants directly.
				If gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(pstrExchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
					cboGoodTillCancel.Items.Add(GOOD_FOR_A_DAY)
				Else
					cboGoodTillCancel.Items.Add(GOOD_TILL_DATE)
				End If


				' GOOD_TILL_CANCEL is offered only for currency markets, and never for NCDEX, BSE
				' or USE.
				If gobjUtilityEMS.GetExchangeId(pstrExchange) <> EX_NCDEX_VALUE Then
					If gobjUtilityEMS.GetExchangeId(pstrExchange) <> EX_BSE_VALUE AndAlso gobjUtilityEMS.GetExchangeId(pstrExchange) <> gobjUtilityEMS.GetExchangeId(EX_USE) Then
						If gobjUtilityEMS.GetMarketId(pstrMarket) = MKT_CURRENCY_VALUE Then
							cboGoodTillCancel.Items.Add(GOOD_TILL_CANCEL)
						End If
					End If
				End If


				' GOOD_TILL_DAYS has the same currency-only rule but does not exclude NCDEX, so
				' NCDEX currency still gets it.
				If gobjUtilityEMS.GetExchangeId(pstrExchange) <> EX_BSE_VALUE AndAlso gobjUtilityEMS.GetExchangeId(pstrExchange) <> gobjUtilityEMS.GetExchangeId(EX_USE) Then
					If gobjUtilityEMS.GetMarketId(pstrMarket) = MKT_CURRENCY_VALUE Then
						cboGoodTillCancel.Items.Add(GOOD_TILL_DAYS)
					End If
				End If

				' NORVEVO discards every item added above and offers only day and IOC validity. Any
				' NORVEVO market other than currency or derivatives ends with an empty list.
				If gobjUtilityEMS.GetExchangeId(pstrExchange) = EX_NORVEVO_VALUE Then
					cboGoodTillCancel.Items.Clear()
					If gobjUtilityEMS.GetMarketId(pstrMarket) = MKT_CURRENCY_VALUE Then
						cboGoodTillCancel.Items.Add(GOOD_FOR_DAY)
						cboGoodTillCancel.Items.Add(OrderConstants.PARAMORDERIOC)
					ElseIf gobjUtilityEMS.GetMarketId(pstrMarket) = MKT_DERIVATIVE_VALUE Then
						cboGoodTillCancel.Items.Add(GOOD_FOR_DAY)
						cboGoodTillCancel.Items.Add(OrderConstants.PARAMORDERIOC)

					End If
				End If

			End If

		End Sub

#End Region


#Region "Fill Client Types"

		''' <summary>
		''' Chooses client-type entries from the pro-client flag and the institutional-client flag,
		''' then falls back to CLIENT when nothing is selected.
		''' </summary>
		Private Sub FillClientTypes()
			If (PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = True) Then
				cboClientType.Items.Clear()
				cboClientType.Items.Add(OWN)
				cboClientType.Items.Add(INSTITUTION)
				cboClientType.Items.Add(CLIENT)
				cboClientType.Items.Add(OTHERS)
			ElseIf PRO_CLIENT_INDICATOR = True AndAlso mblnInstitutionalClient = False Then
				cboClientType.Items.Clear()
				cboClientType.Items.Add(CLIENT)
				cboClientType.Items.Add(OWN)
				cboClientType.Text = CLIENT
			ElseIf PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = True Then
				' This branch does not clear the list, so its three entries are added after
				' whatever the list already holds.
				cboClientType.Items.Add(INSTITUTION)
				cboClientType.Items.Add(CLIENT)
				cboClientType.Items.Add(OTHERS)
				cboClientType.Text = CLIENT
			ElseIf (PRO_CLIENT_INDICATOR = False AndAlso mblnInstitutionalClient = False) Then
				cboClientType.Items.Clear()
				cboClientType.Items.Add(CLIENT)
				cboClientType.Text = CLIENT
			End If
			' Covers the pro/institutional branch, which sets no default text of its own.
			If cboClientType.SelectedIndex = -1 AndAlso (cboClientType.Items.Count > 0) Then
				cboClientType.Text = CLIENT
			End If
		End Sub
#End Region

#Region "Book Type"
		''' <summary>
		''' Compares book types trimmed and upper-cased, so case and padding in the combo text do
		''' not matter.
		''' </summary>
		Private Sub cboBookType_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBookType.SelectedValueChanged
			If cboBookType.Text.Trim.ToUpper = ORDER_TYPE_LIMIT.ToUpper Then
				txtTriggerPrice.Enabled = False
				txtTriggerPrice.Text = ""

				' For BSE and USE limit orders, the trigger box becomes a protection percent when
				' the price is empty, "/" or 0.
				If (gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_BSE_VALUE) OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE) Then

					' A price of "", "/" or anything CDbl reads as zero (for example "0.00") turns
					' the trigger box into an editable protection percent. A price such as "125.5"
					' restores the Trg Prc label and clears and locks the box.
					If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0) Then

						lblTriggerPrice.Text = "Prot %"
						txtTriggerPrice.Enabled = True
					Else
						lblTriggerPrice.Text = "Trg Prc"
						txtTriggerPrice.Text = ""
						txtTriggerPrice.Enabled = False
					End If

				End If


			ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_PF_CONV.ToUpper Then
				txtTriggerPrice.Enabled = False

				' For protection-convert orders, a protection percent is possible only for
				' currency markets outside BSE and USE. In that case the box is enabled only when
				' the price is empty, "/" or zero.
				If gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> EX_BSE_VALUE AndAlso gobjUtilityEMS.GetExchangeId(cboExchange.Text) <> gobjUtilityEMS.GetExchangeId(EX_USE) AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
					If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0) Then

						lblTriggerPrice.Text = "Prot %"
						txtTriggerPrice.Enabled = True
					Else
						txtTriggerPrice.Text = ""
						lblTriggerPrice.Text = "Trg Prc"
					End If
				Else

					txtTriggerPrice.Text = ""
					lblTriggerPrice.Text = "Trg Prc"

				End If


			ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_PF_KILL.ToUpper Then
				txtTriggerPrice.Enabled = False
				txtTriggerPrice.Text = ""

			ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_STOPLOSS_CONV.ToUpper Then
				txtTriggerPrice.Enabled = False
				txtTriggerPrice.Text = ""
			ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_STOPLOSS_NONCONV.ToUpper Then
				txtTriggerPrice.Enabled = True
				lblTriggerPrice.Text = "Trg Prc"

			ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_RL.ToUpper Then
				txtTriggerPrice.Enabled = False
				txtTriggerPrice.Text = ""
				' The Contains check stops a second IOC from being added when RL is chosen again.
				' Because FillGoodTillCancel clears the list, the added IOC lasts only until the
				' next refill.
				If cboGoodTillCancel.Items.Contains(OrderConstants.PARAMORDERIOC) = False Then
					cboGoodTillCancel.Items.Add(OrderConstants.PARAMORDERIOC)
				End If

			ElseIf cboBookType.Text.Trim.ToUpper = ORDER_TYPE_SL.ToUpper Then
				txtTriggerPrice.Enabled = True
				lblTriggerPrice.Text = "Trg Prc"
				' Stop-loss orders cannot be IOC, so the entry is removed while SL is selected.
				If cboGoodTillCancel.Items.Contains(OrderConstants.PARAMORDERIOC) = True Then
					cboGoodTillCancel.Items.Remove(OrderConstants.PARAMORDERIOC)
				End If
			Else
				' Book types not matched above leave the trigger box enabled and keep its current
				' label.
				txtTriggerPrice.Enabled = True
			End If
		End Sub
#End Region


#Region "Client Type"

		''' <summary>
		''' Does nothing when the order entry is in mode 2.
		''' </summary>
		Private Sub cboClientType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboClientType.SelectedIndexChanged
			If mobjOrderEntry.Mode <> 2 Then
				If cboClientType.Text.Trim.ToUpper = OWN.ToUpper Then
					' OWN trades use the broker id, and the panel is locked so the id cannot be
					' changed.
					ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
					pnlBackOfficeId.Enabled = False
				Else
					' The id is cleared only if it is still the broker id left by an earlier OWN
					' choice, so an id the user entered is kept.
					If ctlBackOfficeId.SubUserBackOfficeId = BROKER_ID Then
						ctlBackOfficeId.SetTxtBackOfficeId = ""
					End If
					pnlBackOfficeId.Enabled = True
					ctlBackOfficeId.ResetControlDisplay = True
				End If
				' For INSTITUTION and OTHERS the id is cleared and the lookup is limited to
				' institutional clients. Every other type, OWN included, turns that limit off.
				If cboClientType.Text.Trim.ToUpper = INSTITUTION.Trim.ToUpper OrElse cboClientType.Text.Trim.ToUpper = OTHERS.Trim.ToUpper Then
					ctlBackOfficeId.SetTxtBackOfficeId = ""
					ctlBackOfficeId.SearchInstitutionalClientsOnly = True
				Else
					ctlBackOfficeId.SearchInstitutionalClientsOnly = False
				End If
			End If
		End Sub

#End Region


#Region "To get the order Type "

		''' <summary>
		''' Maps a stored order-type id to its display text with an exact, case-sensitive match. RL,
		''' SL and unknown values come back unchanged.
		''' </summary>
		Private Shared Function GetOrderType(ByVal pstrOrderType As String) As String

			Select Case pstrOrderType
				Case ORDER_TYPE_LIMIT_VALUE
					Return ORDER_TYPE_LIMIT
				Case ORDER_TYPE_PF_CONV_VALUE
					Return ORDER_TYPE_PF_CONV
				Case ORDER_TYPE_PF_KILL_VALUE
					Return ORDER_TYPE_PF_KILL
				Case ORDER_TYPE_STOPLOSS_CON_VALUE
					Return ORDER_TYPE_STOPLOSS_CONV
				Case ORDER_TYPE_STOPLOSS_NONCONV_VALUE
					Return ORDER_TYPE_STOPLOSS_NONCONV
				Case Else
					Return pstrOrderType
			End Select

		End Function

		''' <summary>
		''' Reverses GetOrderType, matching trimmed and ignoring case. It also maps RL to "1" and SL
		''' to "3", which GetOrderType does not map back. A Nothing input fails at Trim, and the
		''' Catch returns it as given.
		''' </summary>
		Private Shared Function GetOrderTypeId(ByVal pstrOrderType As String) As String
			' Purpose	:	Return the Id for the displayed order type

			Try

				Select Case pstrOrderType.Trim().ToUpper()
					Case ORDER_TYPE_LIMIT.ToUpper
						Return ORDER_TYPE_LIMIT_VALUE
					Case ORDER_TYPE_PF_CONV.ToUpper
						Return ORDER_TYPE_PF_CONV_VALUE
					Case ORDER_TYPE_PF_KILL.ToUpper
						Return ORDER_TYPE_PF_KILL_VALUE
					Case ORDER_TYPE_STOPLOSS_CONV.ToUpper
						Return ORDER_TYPE_STOPLOSS_CON_VALUE
					Case ORDER_TYPE_STOPLOSS_NONCONV.ToUpper
						Return ORDER_TYPE_STOPLOSS_NONCONV_VALUE
					Case ORDER_TYPE_RL.ToUpper
						Return "1"
					Case ORDER_TYPE_SL.ToUpper
						Return "3"
					Case Else
						Return pstrOrderType
				End Select

			Catch objException As Exception

				Return pstrOrderType

			End Try

		End Function

#End Region

#Region "KeyDown Event"

		''' <summary>
		''' Passes every key press on the control to ControlKeyDown.
		''' </summary>
		Private Sub BuySellFuturesControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
			ControlKeyDown(sender, e)
		End Sub
#End Region

#Region "Exchange Changed"

		''' <summary>
		''' Book types are filled before the validity list. The trigger label is set last,
		''' defaulting to Prot % for NMCE, BSE and USE.
		''' </summary>
		Private Sub cboExchange_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
			VisibleInvisiblePanel(cboExchange.Text.Trim, mobjOrderEntry.Market)
			SetExpiryDates(cboExchange.Text.Trim, mobjOrderEntry.Market)
			FillBookType(cboExchange.Text.Trim)
			FillGoodTillCancel(cboExchange.Text.Trim, mobjOrderEntry.Market)

			If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
				lblTriggerPrice.Text = "Prot %"

			Else
				lblTriggerPrice.Text = "Trg Prc"
			End If

		End Sub
#End Region


#Region "Set the Order Type"

		''' <summary>
		''' Picks the book type to show for the order's mode and writes it in Finally, so the combo
		''' is written even when an exception occurs.
		''' </summary>
		Private Sub SetOrderType()
			Dim strOrderType As String
			Try
				If mobjOrderEntry.Mode = 1 Then
					strOrderType = ""

				ElseIf mobjOrderEntry.Mode = 2 Then

					If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NORVEVO_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NCDEX_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_GBOT_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE Then

						' For these exchanges the type comes from the trigger price: "" or "0"
						' gives RL, while a value such as "12.5" gives SL. A trigger that CDbl
						' cannot read goes to the Catch and leaves the book type blank.
						If mobjOrderEntry.TriggerPrice.Trim() = "" OrElse CDbl(mobjOrderEntry.TriggerPrice.Trim()) = 0 Then
							strOrderType = ORDER_TYPE_RL
						Else
							strOrderType = ORDER_TYPE_SL
						End If

					ElseIf gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
						' For NMCE, BSE and USE the stored id is mapped to display text. SL and RL
						' are then changed to the stop-loss non-convert and limit types, because
						' these exchanges list those names instead.
						strOrderType = GetOrderType(mobjOrderEntry.OrderType)
						If strOrderType = ORDER_TYPE_SL Then
							strOrderType = ORDER_TYPE_STOPLOSS_NONCONV
						End If
						If strOrderType = ORDER_TYPE_RL Then
							strOrderType = ORDER_TYPE_LIMIT

						End If
					End If

				End If

			Catch objException As Exception
				strOrderType = ""
			Finally
				cboBookType.Text = strOrderType
			End Try
		End Sub
#End Region

#Region "Price Tick Navigation"

		''' <summary>
		''' Serves both the price and the trigger box. Down and Up move the price by one tick, and
		''' with Ctrl held they move it by four. Any exception, such as unreadable text, is
		''' swallowed and leaves the box as it was.
		''' </summary>
		Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown, txtTriggerPrice.KeyDown
			Dim dblTickSize As Double = 0.0
			Dim dblPrice As Double = 0.0
			Dim blnPriceOrg As Boolean = False
			Dim blnPriceFirst As Boolean = False
			Dim blnPriceChanged As Boolean = False
			Try
				Dim objTextBox As TextBox = CType(sender, TextBox)
				' Uses the cached contract when it matches the selected symbol. Otherwise it
				' reloads the contract details and stops if there is still no contract.
				If (mobjOrderEntry.ContractInfo IsNot Nothing) AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = ctlContractSelector.Symbol.Trim.ToUpper Then
					If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
						' Symbols longer than six characters in currency markets swallow the
						' numeric-keypad + and - keys.
						If ctlContractSelector.Symbol.Length > 6 Then
							If e.KeyCode = Keys.Subtract OrElse e.KeyCode = Keys.Add Then
								e.Handled = True
							End If
						End If
						' Tick sizes are stored as scaled integers. A currency tick of 25000
						' becomes 0.0025, and a non-currency tick of 25 becomes 0.25.
						dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000
						' Set only on the cached-contract currency path. It lets the price step
						' down at exactly one tick and skips the clamp to zero.
						blnPriceChanged = True
					Else
						dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
					End If
				Else
					mobjOrderEntry.SetScriptInfoDetails()
					If mobjOrderEntry.ContractInfo Is Nothing Then
						Exit Sub
					Else

						If mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
							dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 10000000
						Else
							dblTickSize = Double.Parse(mobjOrderEntry.ContractInfo.TickSize.ToString) / 100
						End If
					End If
				End If

				If objTextBox.Text.Trim = "/" Then
					dblPrice = 0.0
				Else
					dblPrice = CDbl(objTextBox.Text)
				End If
				If (dblPrice <> Math.Abs(dblPrice)) Then
					blnPriceOrg = True
				End If
				' With tick 0.25, Ctrl+Down takes 100 to 99. For symbols of six characters or
				' fewer the step is made only if the result stays above zero.
				If (dblTickSize > 0) AndAlso (e.KeyCode = Keys.Down) AndAlso ((e.Modifiers = Keys.Control) OrElse (e.Modifiers = Keys.ControlKey)) Then
					' Stops a non-currency price from stepping down when it already equals one
					' tick.
					If (dblPrice <> dblTickSize) OrElse blnPriceChanged Then
						If ctlContractSelector.Symbol.Length > 6 Then
							objTextBox.Text = CStr(dblPrice - dblTickSize * 4)
						Else
							If (((dblPrice - dblTickSize * 4) > 0)) Then
								objTextBox.Text = CStr(dblPrice - dblTickSize * 4)
							End If
						End If
						blnPriceFirst = True
					End If
					If (blnPriceChanged = False) Then
						If (CDbl(objTextBox.Text.Trim) < 0) Then
							objTextBox.Text = "0"
						End If
					End If
				ElseIf (dblTickSize > 0) AndAlso (e.KeyCode = Keys.Up) AndAlso ((e.Modifiers = Keys.Control) OrElse (e.Modifiers = Keys.ControlKey)) Then
					objTextBox.Text = CStr(dblPrice + dblTickSize * 4)
					blnPriceFirst = True
				ElseIf (dblTickSize > 0) AndAlso (e.KeyCode = Keys.Down) Then
					' Down takes 100 to 99.75. A price of 0.25 stays unchanged, and any negative
					' result is reset to "0".
					If (dblPrice <> dblTickSize) OrElse blnPriceChanged Then
						If ctlContractSelector.Symbol.Length > 6 Then
							objTextBox.Text = CStr(dblPrice - dblTickSize)
						Else
							If (dblPrice - dblTickSize > 0) Then
								objTextBox.Text = CStr(dblPrice - dblTickSize)
							End If
						End If
						blnPriceFirst = True
					End If
					If (blnPriceChanged = False) Then
						If (CDbl(objTextBox.Text.Trim) < 0) Then
							objTextBox.Text = "0"
						End If
					End If
				ElseIf (dblTickSize > 0) AndAlso (e.KeyCode = Keys.Up) Then
					objTextBox.Text = CStr(dblPrice + dblTickSize)
					blnPriceFirst = True
				End If
				' After a step in a currency market, the text is padded to four decimals: "1.5"
				' becomes "1.5000" and "2" becomes "2.0000".
				If CDbl(objTextBox.Text.Trim) <> 0.0 Then
					If blnPriceFirst AndAlso (mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE) Then
						If (objTextBox.Text.IndexOf(".") > 0) Then
							If (objTextBox.Text.Trim.Split("."c)(1).Length = 3) Then
								objTextBox.Text += "0"
							End If
							If (objTextBox.Text.Trim.Split("."c)(1).Length = 2) Then
								objTextBox.Text += "00"
							End If
							If (objTextBox.Text.Trim.Split("."c)(1).Length = 1) Then
								objTextBox.Text += "000"
							End If
						Else
							objTextBox.Text = objTextBox.Text + ".0000"
						End If
					End If
				End If
			Catch ex As Exception

			End Try

		End Sub
#End Region

#End Region

	End Class

End Namespace
