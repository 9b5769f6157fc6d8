' Declares the futures order-entry control's shared types and handles its input fields. The types
' are the delegates, the mode and state enums, the field-index enums and an immutable snapshot of
' an order's editable values. The handlers keep the form consistent as the user types. Volume
' arrow keys step by board lot. Disclosed volume can follow a default percentage. The pro-client
' box swaps the back office ID for the broker ID. BSE/USE price entry switches book type and the
' trigger-price label. All handlers read the shared mobjOrderEntry, and several exit early while
' mblnClearingControls is set, so resetting the form does not re-run them.
Imports System.Text
Imports Utilities.clsTextHandling
Imports Constants.MessageFragments
Imports Constants.FormNames
Imports Constants.General
Imports Constants.CurrencyName
Imports Constants.Messages
Imports Constants.PreferenceNames
Imports OrderEntry.IBuySellControl


Namespace OrderEntry
Partial Public Class BuySellFuturesControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    Public Delegate Sub ReturnOrderValuesEventHandler(ByVal pstrValues() As String)
    Public Delegate Sub SaveArbitrageOrderEventHandler(ByVal KeyPressed As System.Windows.Forms.Keys)
    Public Delegate Sub ForceFullOrderSentEventHandler(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
    Public Delegate Sub SetFocusToOrderBookEventHandler()

    Public Enum ORDER_ENTRY_STATE
        ValidationRequired = 1
        SendForConfirmation = 2
    End Enum

    ''' <summary>
    ''' In Arbitrage mode, volume and back office ID edits are raised as QuantityChanged and
    ''' BackOfficeIdChanged events. In Edit mode, the trigger price is left alone when the price
    ''' changes.
    ''' </summary>
    Public Enum MODES
        None = 0
        Add = 1
        Edit = 2
        Arbitrage = 3
    End Enum

    ''' <summary>
    ''' Members run from 0 (Token) to 31 (UserRemarks) in declaration order, so inserting a member
    ''' shifts the value of every later one.
    ''' </summary>
    Public Enum FNOBuySellParameters
        Token = 0
        NorvevoToken
        Destination
        Market
        InstrumentType
        Symbol
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        Price
        TriggerPrice
        GoodTillDate
        VolumeRemaining
        BuySellIndicator
        UserId
        LoginId
        BackOfficeId
        GoodTillCancel
        IOC
        ProClientIndicator
        ParticipantCode
        TransactionCode
        OrderId
        OrderNumber
        Source
        RowState
        OrderType
        ClientType
        Settlor
        DisclosedVolume
        UserRemarks
    End Enum

    '--- Variable used to Retain Client Code ---

#Region " Component Property Declarations "
    Private Enum Parameters
        BuySellIndicator
        Exchange
        Symbol
        InstrumentType
        ExpiryDate
        StrikePrice
        OptionType
        Volume
        GoodTillDate
        DisclosedVolume
        Price
        TriggerPrice
        BackOfficeId
        OrderType
        InstitutionalClient
        Size
    End Enum

    ''' <summary>
    ''' Captures an order's editable values once at construction; the read-only properties never
    ''' change afterwards.
    ''' </summary>
    Public Structure ChangedOrderDetails
        Private lstrVolume As String
        Private lstrPrice As String
        Private lstrBookType As String
        Private lstrDisclosedVolume As String
        Private lstrTriggerPrice As String
        Private lstrGoodTillDate As String
        Private lstrGoodTillCancel As String

        ''' <summary>
        ''' A Nothing order leaves every captured field Nothing.
        ''' </summary>
        Public Sub New(ByVal pobjOrderEntry As DerivativesOrderEntry)
            If pobjOrderEntry IsNot Nothing Then
                lstrVolume = pobjOrderEntry.Volume
                lstrPrice = pobjOrderEntry.Price
                lstrBookType = pobjOrderEntry.BookType
                lstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                lstrTriggerPrice = pobjOrderEntry.TriggerPrice
                lstrGoodTillDate = pobjOrderEntry.GoodTillDate
                lstrGoodTillCancel = pobjOrderEntry.GoodTillCancel
            End If
        End Sub

        Public ReadOnly Property Volume() As String
            Get
                Return lstrVolume
            End Get
        End Property

        Public ReadOnly Property Price() As String
            Get
                Return lstrPrice
            End Get
        End Property

        ''' <summary>
        ''' Exposes the captured BookType under the name OrderType.
        ''' </summary>
        Public ReadOnly Property OrderType() As String
            Get
                Return lstrBookType
            End Get
        End Property

        Public ReadOnly Property DisclosedVolume() As String
            Get
                Return lstrDisclosedVolume
            End Get
        End Property

        Public ReadOnly Property TriggerPrice() As String
            Get
                Return lstrTriggerPrice
            End Get
        End Property

        Public ReadOnly Property GoodTillDate() As String
            Get
                Return lstrGoodTillDate
            End Get
        End Property
        Public ReadOnly Property GoodTillCancel() As String
            Get
                Return lstrGoodTillCancel
            End Get
        End Property
    End Structure

#End Region

#Region " Event Handlers "

    ''' <summary>
    ''' Arrow keys on the volume and disclosed-volume boxes step the value by the contract's board
    ''' lot. Any failure, such as non-numeric text, is swallowed and the box stays as it was.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown, txtDisclosedVolume.KeyDown

        Try

            Dim lintQuantity As Long = 0
            Dim txtBox As TextBox = CType(sender, TextBox)

            ' The cached contract is reused only when its symbol matches the selector, ignoring
            ' case and surrounding spaces. Otherwise the script details are reloaded first.
            If mobjOrderEntry.ContractInfo IsNot Nothing AndAlso mobjOrderEntry.ContractInfo.Symbol.Trim.ToUpper = ctlContractSelector.Symbol.Trim.ToUpper Then
                lintQuantity = mobjOrderEntry.ContractInfo.BoardLotQuantity

            Else
                mobjOrderEntry.SetScriptInfoDetails()
                ' With no contract found, no step size exists and the key does nothing.
                If mobjOrderEntry.ContractInfo Is Nothing Then Exit Sub
                lintQuantity = mobjOrderEntry.ContractInfo.BoardLotQuantity
            End If

            ' MCX, GBOT and NORVEVO, plus BSE/USE in the currency market, step by 1 instead of the
            ' board lot.
            If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_MCX_VALUE OrElse _
                 mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_GBOT_VALUE OrElse _
                 mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_NORVEVO_VALUE OrElse _
                 ((mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = EX_BSE_VALUE OrElse _
                 mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE)) _
                 AndAlso mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE) Then
                lintQuantity = 1
            End If

            ' With a lot of 50: 120 becomes 70. A value of 50 stays put, so Down never reaches 0.
            ' A value of 30 drops to -20 and is then reset to 50.
            If e.KeyCode = Keys.Down Then
                If txtBox.Text.Trim.Length > 0 Then
                    If CInt(txtBox.Text) <> lintQuantity Then
                        txtBox.Text = CInt(txtBox.Text) - lintQuantity
                    End If
                    If CInt(txtBox.Text) < 0 Then
                        txtBox.Text = lintQuantity
                    End If
                End If
            ElseIf e.KeyCode = Keys.Up Then
                ' Up has no emptiness check, so an empty box makes CInt throw and the catch
                ' ignores the key.
                txtBox.Text = CInt(txtBox.Text) + lintQuantity
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtVolume_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyUp
        ' Disclosed volume becomes the ceiling of the volume's percentage. With volume 75 and a
        ' percentage of 10, 7.5 rounds up to 8. A non-positive or non-numeric volume leaves it
        ' unchanged.
        If gblnUseDefaultDQPercent Then

            If IsNumeric(txtVolume.Text.Trim) AndAlso CLng(txtVolume.Text.Trim) > 0 Then
                Dim lintVolume As Long = CLng(txtVolume.Text.Trim)
                txtDisclosedVolume.Text = Math.Ceiling(lintVolume * glngDQPercentage / 100)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Keeps only the numeric pieces between "." and "-" and joins them, so "12.5" becomes "125"
    ''' and "-3" becomes "3".
    ''' </summary>
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged, txtDisclosedVolume.TextChanged
        Dim delimStr As Char() = {"."c, "-"c}
        Dim iLoopCount As Integer
        Dim strBufferStr As New StringBuilder
        strBufferStr.Append("")
        Dim txtBox As TextBox = CType(sender, TextBox)
        Dim strArr() As String = txtBox.Text.Split(delimStr)
        For iLoopCount = 0 To strArr.Length - 1
            If IsNumeric(strArr(iLoopCount)) Then
                strBufferStr.Append(strArr(iLoopCount))
            End If
        Next
        ' Assigning Text raises TextChanged again. The second pass finds only digits and produces
        ' the same string.
        txtBox.Text = strBufferStr.ToString()
    End Sub

    Private Sub ctlContractSelector_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlContractSelector.SizeChanged
        pnlContractSelector.Width = ctlContractSelector.Width
    End Sub

    Private Sub mntBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntBuy.Click

        SetBuySellIndicator(BUY)

    End Sub

    Private Sub mntSell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSell.Click

        SetBuySellIndicator(SELL)

    End Sub

    Private Sub mnuOrderEntry_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOrderEntry.Popup
        If mobjOrderEntry.Mode = MODES.Edit Then Exit Sub
    End Sub

    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
        ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
    End Sub

    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged

        ' Only arbitrage entry broadcasts the new ID, so controls outside an arbitrage group stay
        ' independent.
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent BackOfficeIdChanged(Me, ctlBackOfficeId.SubUserBackOfficeId)
        End If

        ' Remembers the ID so the next order can start with the same client.
        If RETAIN_CLIENT = True Then
            BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserBackOfficeId
        End If
    End Sub

    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        txtVolume.Text = pstrQuantity
    End Sub

    Private Sub txtVolume_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent QuantityChanged(Me, txtVolume.Text)
        End If
    End Sub

    ''' <summary>
    ''' When either save button loses focus, focus returns to the exchange box, where the next order
    ''' starts.
    ''' </summary>
    Private Sub Buttons_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.LostFocus, btnSaveOrder.LostFocus
        cboExchange.Focus()
    End Sub

    ''' <summary>
    ''' A pro order stashes the client ID in the shared mstrTempBackOfficeId and locks the broker ID
    ''' in place. On NORVEVO the participant code is also disabled.
    ''' </summary>
    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        ' Skipped while the form is being cleared, so resetting the checkbox does not swap IDs.
        If mblnClearingControls = True Then Exit Sub
        If chkProClient.Checked Then
            cboClientType.Text = ""
            cboClientType.Enabled = False
            ' Stashed so that unchecking can put the client's ID back.
            mstrTempBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId.Trim


            ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID


            ctlBackOfficeId.Enabled = False

            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_NORVEVO_VALUE Then
                txtParticipantCode.Enabled = False
            Else
                txtParticipantCode.Enabled = True
            End If
        Else
            ' The stash is restored once and then emptied, so a later uncheck does not bring back
            ' a stale ID.
            If mstrTempBackOfficeId IsNot Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            ' If nothing was stashed and the box still shows the broker ID, it is blanked so a
            ' client order does not go out under the broker's ID.
            If (ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID) OrElse (ctlBackOfficeId.Text.Trim.ToUpper = BROKER_ID) Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
            txtParticipantCode.Enabled = True
            cboClientType.Enabled = True
        End If
    End Sub

#End Region

    Private Sub txtTriggerPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTriggerPrice.KeyPress
        ' On BSE/USE with a blank or RL book type, the trigger field is capped at 100.
        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = ORDER_TYPE_RL Then
                If txtTriggerPrice.Text.Trim.Length > 0 AndAlso IsNumeric(txtTriggerPrice.Text) AndAlso IsNumeric(e.KeyChar) Then
                    ' The typed digit is tested as appended to the current text. "10" plus "5"
                    ' gives 105 and is rejected, while "10" plus "0" gives 100 and is accepted.
                    ' The first digit typed is never blocked, because the text is empty.
                    If CLng(txtTriggerPrice.Text) < 0 OrElse CLng(txtTriggerPrice.Text & e.KeyChar) > 100 Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reacts to price edits on BSE/USE. In the currency market, an empty, "/" or zero price
    ''' switches the book type to PF_CONV, and a real price switches PF_CONV back to LIMIT. For any
    ''' market there, an empty price turns the trigger field into a protection percentage.
    ''' </summary>
    Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As System.EventArgs)
        If mblnClearingControls = True Then Exit Sub
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_BSE_VALUE OrElse gobjUtilityEMS.GetExchangeId(cboExchange.Text) = gobjUtilityEMS.GetExchangeId(EX_USE) Then
            If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market.Trim) = MKT_CURRENCY_VALUE Then
                ' The "/" test comes before CDbl, so that text is never converted.
                If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0) Then
                    ' Only symbols shorter than six characters switch to PF_CONV. On USE the
                    ' switch happens only from LIMIT; on BSE it replaces any book type.
                    If ctlContractSelector.Symbol.Length < 6 Then
                        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = EX_USE_VALUE Then
                            If cboBookType.Text = ORDER_TYPE_LIMIT Then
                                cboBookType.Text = ORDER_TYPE_PF_CONV
                            End If
                        Else
                            cboBookType.Text = ORDER_TYPE_PF_CONV
                        End If
                    End If
                Else
                    If cboBookType.Text = ORDER_TYPE_PF_CONV Then
                        cboBookType.Text = ORDER_TYPE_LIMIT
                    End If
                End If
            End If

            ' An empty or zero price relabels the trigger field "Prot %" and enables it. The
            ' method then exits before the trigger-price branch.
            If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0) Then
                lblTriggerPrice.Text = "Prot %"
                txtTriggerPrice.Enabled = True
                Exit Sub
            End If
            lblTriggerPrice.Text = "Trg Prc"
            ' Outside Edit mode, book types other than stop-loss or limit have their trigger value
            ' cleared and the field disabled. Edit mode leaves an existing trigger untouched.
            If mobjOrderEntry.Mode <> MODES.Edit Then
                If cboBookType.Text <> ORDER_TYPE_STOPLOSS_NONCONV AndAlso cboBookType.Text <> ORDER_TYPE_SL AndAlso cboBookType.Text <> ORDER_TYPE_LIMIT Then
                    txtTriggerPrice.Text = ""
                    txtTriggerPrice.Enabled = False
                End If
            End If
        Else
            lblTriggerPrice.Text = "Trg Prc"
        End If

    End Sub

    ''' <summary>
    ''' Passes the message and buy/sell indicator on unchanged as ForceFullOrderSent.
    ''' </summary>
    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

    ''' <summary>
    ''' For currency prices longer than five characters, the last gintHighlightedDecInMBPMW
    ''' characters are selected so typing replaces them. "82.4575" with a value of 2 selects "75",
    ''' starting at index 5.
    ''' </summary>
    Private Sub txtPrice_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.GotFocus
        If gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market) = MKT_CURRENCY_VALUE Then
            If txtPrice.Text.Length > 5 Then
                If txtPrice.Text.Length > 5 AndAlso gintHighlightedDecInMBPMW > 0 AndAlso txtPrice.Text.Length >= gintHighlightedDecInMBPMW Then
                    txtPrice.Select(txtPrice.Text.Length - gintHighlightedDecInMBPMW, gintHighlightedDecInMBPMW)
                Else
                    txtPrice.Focus()
                End If
            Else
                txtPrice.Focus()
            End If
        Else
            txtPrice.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The good-till panel hides when the date picker is hidden and the GTD text box is either
    ''' hidden or visible but disabled.
    ''' </summary>
    Private Sub dtpGoodTillDate_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlGoogTill.VisibleChanged, dtpGoodTillDate.VisibleChanged, txtGTD.VisibleChanged
        If txtGTD.Visible = True AndAlso txtGTD.Enabled = False AndAlso dtpGoodTillDate.Visible = False Then
            pnlGoogTill.Visible = False
        ElseIf txtGTD.Visible = False AndAlso dtpGoodTillDate.Visible = False Then
            pnlGoogTill.Visible = False

        End If
    End Sub

End Class

End Namespace
