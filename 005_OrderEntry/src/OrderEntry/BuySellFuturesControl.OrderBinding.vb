' Moves a futures order between the DerivativesOrderEntry held in mobjOrderEntry and the form's
' controls, in both directions. PopulateControls fills the exchange, book type, validity, expiry
' and client type lists, then calls SetValuesToControl to show the order's values. New orders get
' global or contract defaults, and edited orders show their own values. SetValuesFromControl later
' reads the controls back into the same object, copying the contract identity only for new or
' arbitrage orders. PopulateOrderEntrObjWithStaticData resolves the contract from exchange, token
' and market and sets a starting lot size. mobjBusinessLogic falls back to the global business
' logic and should be in place before the lists are filled, because its login details drive the
' back office id control.
Imports System.Math
Imports Utilities.clsUtilities

Namespace OrderEntry
    Partial Public Class BuySellFuturesControl
        Inherits BuySellControlBase
        Implements IBuySellControl


#Region "Local Events"
        ''' <summary>
        ''' Builds the key from the selector's current token, the exchange id of the exchange combo
        ''' text and the market id of the order's market, joined by "^", and also caches it in
        ''' mstrCurrentKey. With token 1234, exchange id 2 and market id 1 the key is "1234^2^1".
        ''' </summary>
        Public ReadOnly Property CurrentKey() As String
            Get
                mstrCurrentKey = Me.ctlContractSelector.CurrentToken & "^" & _
                gobjUtilityEMS.GetExchangeId(Me.cboExchange.Text) & "^" & _
                gobjUtilityEMS.GetMarketId(Me.mobjOrderEntry.Market)

                Return mstrCurrentKey
            End Get
        End Property
        ''' <summary>
        ''' Copies price, volume and side from the given order into the order object. The text boxes
        ''' then show either those values or the global defaults. SetValuesFromControl later reads
        ''' the text boxes, so a shown default is what a submitted order carries. Disclosed quantity
        ''' is overwritten only when its default is on; otherwise the box keeps its current text.
        ''' </summary>
        Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)
            mobjOrderEntry.Price = pobjOrderInfo.Price
            mobjOrderEntry.Volume = pobjOrderInfo.Volume
            mobjOrderEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator
            If Not gblnUseDefaultPrice Then
                Me.txtPrice.Text = mobjOrderEntry.Price
            Else
                Me.txtPrice.Text = glngDefaultPrice
            End If
            If Not gblnUseDefaultQuantity Then
                Me.txtVolume.Text = mobjOrderEntry.Volume
            Else
                Me.txtVolume.Text = glngDefaultQuantity
            End If
            If gblnUseDefaultDQ = True Then
                Me.txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
            End If

            ' Pro-client is ticked only when its panel is enabled and the global setting asks for
            ' it; it is never cleared here.
            If pnlProClient.Enabled = True AndAlso gblnDefaultSettingOfProClientIfApplicable Then
                chkProClient.Checked = True
            End If
            SetBuySellIndicatorColor()

        End Sub

#End Region
        ''' <summary>
        ''' Gets the business logic.
        ''' </summary>
        ''' <value>The business logic.</value>
        Public Property BusinessLogic() As Utilities.BusinessLogic
            ''' <summary>
            ''' Gets the business logic.
            ''' </summary>
            ''' <value>The business logic.</value>
            Get
                Return mobjBusinessLogic
            End Get

            ''' <summary>
            ''' Sets the business logic.
            ''' </summary>
            ''' <value>The business logic.</value>
            Set(ByVal Value As Utilities.BusinessLogic)
                ' A Nothing value falls back to the global business logic, so callers can reset
                ' the control to the shared instance.
                If Value Is Nothing Then

                    mobjBusinessLogic = gobjBusinessLogic
                Else


                    mobjBusinessLogic = Value
                End If

                ' Login related fields are re-read for every business logic assigned, including
                ' the global fallback.
                Me.SetLoginRelatedInfo()
            End Set
        End Property
        ''' <summary>
        ''' Reads the institutional flag from mobjBusinessLogic's login details, so
        ''' mobjBusinessLogic must be set first. The business logic is passed on only to an order
        ''' object that already exists at the time of the call.
        ''' </summary>
        Private Sub SetLoginRelatedInfo()
            mblnInstitutionalClient = mobjBusinessLogic.LoginDetails.InstitutionalClient
            If Not mobjOrderEntry Is Nothing Then Me.mobjOrderEntry.BusinessLogic = mobjBusinessLogic
        End Sub
        ''' <summary>
        ''' Gets or sets the order info.
        ''' </summary>
        ''' <value>The order entry details.</value>
        Public Property OrderInfo() As DerivativesOrderInfo
            Get
                Return mobjOrderEntry
            End Get

            ''' <summary>
            ''' Sets the order info.
            ''' </summary>
            ''' <value></value>
            Set(ByVal Value As DerivativesOrderInfo)
                ' The given order info is wrapped in a new DerivativesOrderEntry, and the getter
                ' returns that wrapper.
                mobjOrderEntry = New DerivativesOrderEntry(Value)
            End Set

        End Property


        ''' <summary>
        ''' Populate exchange combobox
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub PopulateExchange()
            ' When no BusinessLogic was assigned, the global one is taken and the login related
            ' fields are refreshed, as the setter would do.
            If mobjBusinessLogic Is Nothing Then
                mobjBusinessLogic = gobjBusinessLogic
                Me.SetLoginRelatedInfo()
            End If

            If Not mobjBusinessLogic Is Nothing Then
                ' Without an EMS object the exchange combo is left as it is, and later lookups by
                ' exchange text work on whatever text it holds.
                If Not mobjBusinessLogic.EMS Is Nothing Then
                    Me.mobjBusinessLogic.EMS.FillExchangeCombo(Me.cboExchange, False)
                End If
            End If

        End Sub
        ''' <summary>
        ''' Looks up the contract by exchange id, token and market id and copies its display fields
        ''' into the order. Depending on gblnLDBSelf, the lookup goes through the local script
        ''' utility or the business logic's script details. Returns True when a contract was found
        ''' and copied, and False when none was found or any step threw.
        ''' </summary>
        Private Function PopulateOrderEntrObjWithStaticData() As Boolean

            Try
                Dim objContract As Utilities.Contract


                If gblnLDBSelf = True Or gblnLDBSelf = True Then
                    objContract = gobjUtilitySQLScript.GetScript( _
                    CType(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), Integer), mobjOrderEntry.Token, CType(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market), Integer))
                Else


                    objContract = gobjBusinessLogic.ScriptDetails.GetScript( _
                    CType(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange), Integer), mobjOrderEntry.Token, CType(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market), Integer))
                End If

                ' ContractInfo is assigned before the Nothing test, so a lookup that finds nothing
                ' also clears any contract the order held before.
                Me.mobjOrderEntry.ContractInfo = objContract
                If Not Me.mobjOrderEntry.ContractInfo Is Nothing Then
                    Me.mobjOrderEntry.InstrumentName = Me.mobjOrderEntry.ContractInfo.InstrumentName
                    mobjOrderEntry.Symbol = Me.mobjOrderEntry.ContractInfo.Symbol
                    mobjOrderEntry.Name = mobjOrderEntry.ContractInfo.Name
                    mobjOrderEntry.ExpiryDate = Me.mobjOrderEntry.ContractInfo.DisplayExpiryDate
                    mobjOrderEntry.StrikePrice = mobjOrderEntry.ContractInfo.DisplayStrikePrice
                    mobjOrderEntry.OptionType = mobjOrderEntry.ContractInfo.OptionType

                    ' MCX and GBOT orders, and currency orders on USE, start at a quantity of 1.
                    ' Every other order starts at the contract's board lot, so a board lot of 50
                    ' gives a volume of "50".
                    If CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_MCX_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_GBOT_VALUE Then
                        mobjOrderEntry.Volume = CType(1, String)
                    ElseIf CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso CStr(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)) = Constants.General.MKT_CURRENCY_VALUE Then
                        mobjOrderEntry.Volume = CType(1, String)
                    Else
                        mobjOrderEntry.Volume = mobjOrderEntry.ContractInfo.BoardLotQuantity
                    End If
                Else
                    Return False
                End If
            Catch ex As Exception

                ' Exceptions are swallowed, and any fields copied before the failure stay on the
                ' order object.
                Return False
            End Try
            Return True

        End Function
        ''' <summary>
        ''' Populate the controls for a new order entry
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub PopulateControls(ByVal pblnAddOrderEntery As Boolean, Optional ByVal pbnUpdateOnlyPrcNQty As Boolean = False)
            ' With pbnUpdateOnlyPrcNQty set, only the contract data and starting volume are
            ' reloaded, and every list and control keeps its state. Otherwise the lists are
            ' rebuilt and the values pushed to the controls.
            If Not pbnUpdateOnlyPrcNQty Then
                Me.PopulateExchange()


                ' For a new order with a configured default exchange, book types, validity choices
                ' and expiry dates are filled for that exchange instead of the order's own. This
                ' matches the exchange text SetValuesToControl puts in the combo.
                If pblnAddOrderEntery AndAlso
                    BuySellControl.ALWAYS_USE_DEFAULT_EXCHANGE AndAlso BuySellControl.DEFAULT_EXCHANGE.Length > 0 Then
                    Me.FillBookType(BuySellControl.DEFAULT_EXCHANGE)
                    Me.FillGoodTillCancel(BuySellControl.DEFAULT_EXCHANGE, Me.mobjOrderEntry.Market.Trim)
                    Me.SetExpiryDates(BuySellControl.DEFAULT_EXCHANGE, Me.mobjOrderEntry.Market.Trim)
                Else
                    Me.FillBookType(Me.mobjOrderEntry.Exchange.Trim.ToUpper)
                    Me.FillGoodTillCancel(Me.mobjOrderEntry.Exchange.Trim.ToUpper, Me.mobjOrderEntry.Market.Trim)
                    Me.SetExpiryDates(Me.mobjOrderEntry.Exchange.Trim, Me.mobjOrderEntry.Market.Trim)
                End If
                Me.FillClientTypes()

                ' LoginDetails reach the back office control before SetValuesToControl runs. That
                ' method fills the back office id from the order only when the control has login
                ' details.
                If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.LoginDetails Is Nothing Then
                    Me.ctlBackOfficeId.LoginDetails = Me.mobjBusinessLogic.LoginDetails
                End If

                ' The client type panel is hidden unless institutional orders are enabled
                ' globally; it is never shown from here.
                If gblnInstitutionalOrders <> True Then
                    pnlClientType.Visible = False
                End If

                SetValuesToControl(pblnAddOrderEntery)

                ' New and arbitrage orders start on the first book type. The protection price
                ' handler runs straight after so the trigger field follows that selection.
                If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                    If Me.cboBookType.Items.Count > 0 Then
                        Me.cboBookType.SelectedIndex = 0
                        HandlePriceChangeForProtectionPrice(Nothing, Nothing)

                        If gblnUseDefaultProtectionPercentage = True Then
                            If lblTriggerPrice.Text = "Prot %" Then
                                ' Blank and "/" are tested first, so CDbl is reached only for
                                ' other price text. The default protection percent is used only
                                ' when there is no real price.
                                If txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" OrElse (txtPrice.Text.Trim.Length > 0 AndAlso CDbl(txtPrice.Text) = 0) Then
                                    txtTriggerPrice.Text = glngDefaultProtectionPercentage
                                End If
                            End If
                        End If
                    End If
                    ' New and arbitrage orders on MCX and GBOT default to day validity.
                    If CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_MCX_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_GBOT_VALUE Then
                        Me.cboGoodTillCancel.Text = Constants.General.GOOD_FOR_A_DAY
                    End If
                End If


                If Me.mobjOrderEntry.Mode = MODES.Edit Then
                    ' On amendment, NORVEVO derivatives keep book type editable. Elsewhere it stays
                    ' editable only for stop-loss orders.
                    If CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_NORVEVO_VALUE AndAlso CStr(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)) = Constants.General.MKT_DERIVATIVE_VALUE Then
                        cboBookType.Enabled = True
                    Else
                        If cboBookType.Text.ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper Then
                            cboBookType.Enabled = True
                        Else
                            cboBookType.Enabled = False
                        End If
                    End If
                    ' The currency market overrides the rule above: NORVEVO and MCX are editable, USE
                    ' and BSE are locked, and any other exchange keeps the earlier decision.
                    If CStr(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market)) = Constants.General.MKT_CURRENCY_VALUE Then
                        If CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_NORVEVO_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_MCX_VALUE Then
                            cboBookType.Enabled = True
                        ElseIf CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_USE_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_BSE_VALUE Then
                            cboBookType.Enabled = False
                        End If
                    End If

                    ' The date box is editable only when the validity is not a day order.
                    If Me.cboGoodTillCancel.Text.ToUpper = Constants.General.GOOD_FOR_A_DAY Then
                        txtGTD.Enabled = False
                    Else
                        txtGTD.Enabled = True
                    End If
                End If

                ' Orders opened for bulk entry keep their exchange fixed.
                If Me.mobjOrderEntry.UsedForBulkOrders = True Then
                    Me.cboExchange.Enabled = False
                End If
            Else
                ' Will Load Default price and lot size
                Me.PopulateOrderEntrObjWithStaticData()
            End If



        End Sub
        ''' <summary>
        ''' Set the values from the controls to order entry object 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetValuesFromControl()
            ' New and arbitrage orders take everything from the controls, including the contract
            ' identity from the selector. Edits take only quantities, prices, validity, client
            ' fields and remarks, leaving exchange, symbol, expiry, strike and option type as they
            ' were.
            If Me.mobjOrderEntry.Mode = MODES.Add OrElse Me.mobjOrderEntry.Mode = MODES.Arbitrage Then
                Me.mobjOrderEntry.Exchange = Me.cboExchange.Text
                mobjOrderEntry.InstrumentName = Me.ctlContractSelector.InstrumentName

                ' A blank or Nothing symbol stores empty strings for both symbol and name.
                If Not Me.ctlContractSelector.Symbol Is Nothing AndAlso Me.ctlContractSelector.Symbol.Trim <> "" Then
                    mobjOrderEntry.Symbol = CStr(Me.ctlContractSelector.Symbol)
                    mobjOrderEntry.Name = Me.ctlContractSelector.Name
                Else
                    mobjOrderEntry.Symbol = ""
                    mobjOrderEntry.Name = ""
                End If


                mobjOrderEntry.ExpiryDate = Me.ctlContractSelector.ExpiryDate

                mobjOrderEntry.StrikePrice = Me.ctlContractSelector.DisplayStrikePrice
                mobjOrderEntry.OptionType = Me.ctlContractSelector.OptionType

                mobjOrderEntry.Volume = Me.txtVolume.Text.Trim
                mobjOrderEntry.DisclosedVolume = Me.txtDisclosedVolume.Text.Trim
                mobjOrderEntry.Price = Me.txtPrice.Text.Trim

                mobjOrderEntry.TriggerPrice = Me.txtTriggerPrice.Text.Trim
                mobjOrderEntry.BackOfficeId = Me.ctlBackOfficeId.SubUserBackOfficeId
                mobjOrderEntry.UserId = CStr(Me.ctlBackOfficeId.UserId)
                ' Derivative and currency orders keep the good-till-date as typed and blank the
                ' retention status. Commodity orders below convert a picked date to seconds
                ' instead.
                If Me.mobjOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse Me.mobjOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
                    Me.mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text
                    Me.mobjOrderEntry.OrderRetentionStatus = ""
                    Me.mobjOrderEntry.GoodTillDate = Me.txtGTD.Text.Trim
                ElseIf Me.mobjOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then
                    Me.mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text
                    If Me.cboGoodTillCancel.Text.Trim.ToUpper = Constants.General.GOOD_TILL_DATE.ToUpper Then
                        Dim strDate As String = "1980-01-01"
                        If CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_MCX_VALUE.ToUpper OrElse CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_GBOT_VALUE Then
                            strDate = "1970-01-01"
                        End If
                        ' The date is sent as whole seconds from a base date, using only the date
                        ' part of the picker. The base is 1970-01-01 for MCX and GBOT and
                        ' 1980-01-01 otherwise. Picking 1970-01-02 on MCX gives "86400", and
                        ' picking 1980-01-02 on another exchange gives the same.
                        Me.mobjOrderEntry.GoodTillDate = CStr(DateDiff(DateInterval.Second, CType(strDate, Date), Me.dtpGoodTillDate.Value.Date))
                    Else
                        Me.mobjOrderEntry.GoodTillDate = Me.txtGTD.Text.Trim
                    End If
                End If
                Me.mobjOrderEntry.ProClientIndicator = Me.chkProClient.Checked
                Me.mobjOrderEntry.ClientType = Me.cboClientType.Text.Trim

                ' This trimmed combo text replaces the validity set in the market branch above, so
                ' it is the value the order keeps.
                Me.mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text.Trim

                ' The book type's display text is turned into an order type id by GetOrderTypeId.
                Me.mobjOrderEntry.OrderType = GetOrderTypeId(Me.cboBookType.Text.Trim)
                Me.mobjOrderEntry.UserRemarks = Me.txtUserRemarks.Text


                Me.mobjOrderEntry.ParticipantCode = Me.txtParticipantCode.Text

            ElseIf Me.mobjOrderEntry.Mode = MODES.Edit Then

                Me.mobjOrderEntry.Volume = Me.txtVolume.Text.Trim
                Me.mobjOrderEntry.DisclosedVolume = Me.txtDisclosedVolume.Text.Trim
                Me.mobjOrderEntry.Price = Me.txtPrice.Text.Trim

                Me.mobjOrderEntry.TriggerPrice = Me.txtTriggerPrice.Text.Trim


                If Me.mobjOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_DERIVATIVE.ToUpper OrElse Me.mobjOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_CURRENCY.ToUpper Then
                    Me.mobjOrderEntry.GoodTillCancel = ""
                    Me.mobjOrderEntry.OrderRetentionStatus = ""
                    Me.mobjOrderEntry.GoodTillDate = Me.txtGTD.Text.Trim
                ElseIf Me.mobjOrderEntry.Market.Trim.ToUpper = Constants.General.MKT_COMMODITIES.ToUpper Then

                    Me.mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text
                    If Me.cboGoodTillCancel.Text.Trim.ToUpper = Constants.General.GOOD_TILL_DATE.ToUpper Then
                        Dim strDate As String = "1980-01-01"
                        If CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_MCX_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)) = Constants.General.EX_GBOT_VALUE Then
                            strDate = "1970-01-01"
                        End If
                        Me.mobjOrderEntry.GoodTillDate = CStr(DateDiff(DateInterval.Second, CType(strDate, Date), Me.dtpGoodTillDate.Value.Date))
                    Else
                        Me.mobjOrderEntry.GoodTillDate = Me.txtGTD.Text.Trim

                    End If
                End If
                ' An edited order without contract data takes the selector's current contract for
                ' the order's exchange id.
                If Me.mobjOrderEntry.ContractInfo Is Nothing Then
                    Dim objContract As Utilities.Contract
                    objContract = GetContractBasedOnExchange(Me.ctlContractSelector, _
                    CType(gobjUtilityEMS.GetExchangeId(Me.mobjOrderEntry.Exchange), Integer))
                    Me.mobjOrderEntry.ContractInfo = objContract
                End If
                Me.mobjOrderEntry.ProClientIndicator = Me.chkProClient.Checked
                Me.mobjOrderEntry.ClientType = Me.cboClientType.Text.Trim


                ' As in the add branch, this trimmed combo text replaces whatever validity the
                ' market branch stored, in every market.
                Me.mobjOrderEntry.GoodTillCancel = Me.cboGoodTillCancel.Text.Trim

                Me.mobjOrderEntry.OrderType = GetOrderTypeId(Me.cboBookType.Text.Trim)
                Me.mobjOrderEntry.UserRemarks = Me.txtUserRemarks.Text

                Me.mobjOrderEntry.ParticipantCode = Me.txtParticipantCode.Text


            End If

        End Sub

        ''' <summary>
        ''' Sets values from the order entry object to the controls 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub SetValuesToControl(ByVal pblnAddOrderEntry As Boolean)
            ' Validity, date and exchange are shown first because the exchange text decides the
            ' client type list and the exchange-specific defaults below.
            Me.cboGoodTillCancel.Text = mobjOrderEntry.GoodTillCancel
            Me.txtGTD.Text = Me.mobjOrderEntry.GoodTillDate
            Me.cboExchange.Text = mobjOrderEntry.Exchange
            ' For a new order a configured default exchange overrides the order's exchange, the
            ' same choice PopulateControls made when filling the lists.
            If pblnAddOrderEntry Then
                If ALWAYS_USE_DEFAULT_EXCHANGE AndAlso DEFAULT_EXCHANGE.Length > 0 Then
                    Me.cboExchange.Text = DEFAULT_EXCHANGE
                End If
            End If

            ' On USE the client type list is rebuilt as blank, institution and others, replacing
            ' any items already in it.
            If CStr(gobjUtilityEMS.GetExchangeId(cboExchange.Text)) = Constants.General.EX_USE_VALUE Then
                Me.cboClientType.Items.Clear()
                Me.cboClientType.Items.Add("")
                Me.cboClientType.Items.Add(Constants.General.INSTITUTION)
                Me.cboClientType.Items.Add(Constants.General.OTHERS)
            End If


            Me.ctlContractSelector.ExpiryDate = mobjOrderEntry.ExpiryDate
            Me.ctlContractSelector.InstrumentName = Me.mobjOrderEntry.InstrumentName
            Me.ctlContractSelector.Symbol = Me.mobjOrderEntry.Symbol
            Me.ctlContractSelector.Name = Me.mobjOrderEntry.Name
            Me.txtVolume.Focus()
            Me.ctlContractSelector.DisplayStrikePrice = mobjOrderEntry.StrikePrice
            Me.ctlContractSelector.OptionType = mobjOrderEntry.OptionType

            ' In edit mode the order's own volume, price and disclosed quantity are always shown.
            ' In other modes each is shown only when its global default is off, and defaults may
            ' be applied further down.
            If gblnUseDefaultQuantity = False Or Me.mobjOrderEntry.Mode = MODES.Edit Then
                Me.txtVolume.Text = Me.mobjOrderEntry.Volume
            End If

            If gblnUseDefaultPrice = False Or Me.mobjOrderEntry.Mode = MODES.Edit Then
                Me.txtPrice.Text = Me.mobjOrderEntry.Price
            End If

            If gblnUseDefaultDQ = False Or Me.mobjOrderEntry.Mode = MODES.Edit Then
                Me.txtDisclosedVolume.Text = mobjOrderEntry.DisclosedVolume
            End If

            Me.cboClientType.Text = mobjOrderEntry.ClientType
            Me.txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice

            ' Set the View Control
            SetOrderType()
            Me.txtUserRemarks.Text = Me.mobjOrderEntry.UserRemarks


            Me.txtParticipantCode.Text = Me.mobjOrderEntry.ParticipantCode

            'this is logic for retain client condition. here first if authentication is for Retain client has true then for new buy sell order and in the from
            'of Proop and kind of other is not selected then after reading valiable of "BACKOFFICE_ID_OF_PREVIOUS_ORDER" value is assign to backoffice
            'text box for this order and retain clinet will be checked. another condition also there if retailed client is false then either previous selected
            'back office id or selected back office id of current order is set to the back office text box
            If Me.mobjOrderEntry.ProClientIndicator = False Then
                chkProClient.Checked = False
                If RETAIN_CLIENT Then
                    If Me.mobjOrderEntry.Mode = MODES.Add OrElse Me.mobjOrderEntry.Mode = MODES.Arbitrage Then
                        ' A previous broker id, or an institution or others client type, leaves
                        ' the back office box untouched. Every other new or arbitrage order reuses
                        ' the previous back office id and ticks retain client.
                        If BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.ToUpper = "BROKER" Then

                        ElseIf Me.cboClientType.Text.Trim = Constants.General.INSTITUTION Then

                        ElseIf Me.cboClientType.Text.Trim = Constants.General.OTHERS Then

                        Else
                            Me.ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                            Me.chkRetainClient.Checked = True
                        End If
                    End If
                Else
                    If Not Me.ctlBackOfficeId.LoginDetails Is Nothing Then
                        ' A new order with a non-blank account prefix starts from that prefix.
                        ' Every other case shows the order's own back office id.
                        If Me.mobjOrderEntry.Mode = MODES.Add AndAlso gstrAccountPrefix.Trim.Length > 0 Then
                            Me.ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
                        Else
                            Me.ctlBackOfficeId.SetTxtBackOfficeId = Me.mobjOrderEntry.BackOfficeId
                        End If
                    End If

                End If

            Else
                Me.chkProClient.Checked = True
                ' For a pro order under login "OWN", the order object's back office id becomes
                ' "BROKER"; the text box is not changed here.
                If Me.mobjOrderEntry.LoginId.Trim.ToUpper = "OWN" Then
                    Me.mobjOrderEntry.BackOfficeId = "BROKER"
                End If
            End If

            ' New orders on NMCE, MCX, GBOT and BSE default the client type to CLIENT, replacing
            ' the value shown above.
            If CStr(gobjUtilityEMS.GetExchangeId(cboExchange.Text)) = Constants.General.EX_NMCE_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(cboExchange.Text)) = Constants.General.EX_MCX_VALUE OrElse CStr(gobjUtilityEMS.GetExchangeId(cboExchange.Text)) = Constants.General.EX_GBOT_VALUE Then
                If Me.mobjOrderEntry.Mode = MODES.Add Then
                    Me.cboClientType.Text = Constants.General.CLIENT
                End If
            ElseIf CStr(gobjUtilityEMS.GetExchangeId(cboExchange.Text)) = Constants.General.EX_BSE_VALUE Then
                If Me.mobjOrderEntry.Mode = MODES.Add Then
                    Me.cboClientType.Text = Constants.General.CLIENT
                End If
            End If
            If Me.mobjOrderEntry.Mode = MODES.Edit Then

                ' An edited order whose back office id equals the broker id is shown with the OWN
                ' client type.
                If mobjOrderEntry.BackOfficeId = BROKER_ID Then
                    Me.cboClientType.Text = Constants.General.OWN

                End If

                ' An edited pro order shows "BROKER" in the back office box whatever id it holds.
                ' A non-pro order shows its own id.
                If mobjOrderEntry.ProClientIndicator = True Then

                    ctlBackOfficeId.SetTxtBackOfficeId = "BROKER"

                    If Me.mobjOrderEntry.LoginId.Trim.ToUpper = "OWN" Then
                        Me.mobjOrderEntry.BackOfficeId = "BROKER"
                    End If
                Else
                    Me.ctlBackOfficeId.SetTxtBackOfficeId = Me.mobjOrderEntry.BackOfficeId

                End If

            Else
                ' The defaults below apply only to non-edit orders that were not opened for bulk
                ' entry. Bulk orders keep the values already shown.
                If Not Me.mobjOrderEntry.UsedForBulkOrders Then
                    If gblnInstitutionalOrders = True Then
                        Me.cboClientType.Text = Constants.General.INSTITUTION

                    End If

                    If Not Me.mobjOrderEntry.ContractInfo Is Nothing Then
                        ' When the contract has no saved order settings, enabled global defaults
                        ' fill disclosed quantity, price and volume. Otherwise each numeric
                        ' database default replaces the shown value, and non-numeric ones are
                        ' skipped.
                        If Me.mobjOrderEntry.ContractInfo.IsDefaultOrdSettings = False Then
                            If gblnUseDefaultDQ = True Then
                                Me.txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
                            End If
                            If gblnUseDefaultPrice Then
                                Me.txtPrice.Text = glngDefaultPrice
                            End If

                            If gblnUseDefaultQuantity Then
                                Me.txtVolume.Text = glngDefaultQuantity
                            End If

                            ' The percentage is applied after the default quantity, so it uses the
                            ' volume now in the box, and the result is rounded up: 105 at 10
                            ' percent gives 10.5, shown as 11. A blank, non-numeric or zero volume
                            ' leaves disclosed quantity unchanged.
                            If gblnUseDefaultDQPercent Then
                                If IsNumeric(Me.txtVolume.Text.Trim()) AndAlso CLng(Me.txtVolume.Text.Trim()) > 0 Then
                                    Dim qty As Long = CLng(Me.txtVolume.Text.Trim())
                                    Me.txtDisclosedVolume.Text = Math.Ceiling(qty * glngDQPercentage / 100)

                                End If

                            End If

                        Else
                            'This is for picking data from db if available
                            If IsNumeric(Me.mobjOrderEntry.ContractInfo.defaultDQ) Then
                                Me.txtDisclosedVolume.Text = Me.mobjOrderEntry.ContractInfo.defaultDQ
                            End If
                            If IsNumeric(Me.mobjOrderEntry.ContractInfo.defaultQTY) Then
                                Me.txtVolume.Text = Me.mobjOrderEntry.ContractInfo.defaultQTY
                            End If

                            If IsNumeric(Me.mobjOrderEntry.ContractInfo.defaultPrice) Then
                                Me.txtPrice.Text = Me.mobjOrderEntry.ContractInfo.defaultPrice
                            End If
                        End If
                    End If
                    ' Pro-client is ticked, never cleared, when its panel is enabled and the
                    ' global setting asks for it.
                    If Me.pnlProClient.Enabled = True AndAlso gblnDefaultSettingOfProClientIfApplicable Then
                        chkProClient.Checked = True
                    End If
                End If
            End If
            SetBuySellIndicatorColor()
            ' Color formating for included board lot order ,proprietry order,Pro order,Sebi check,Minimum fill eligible, (imposing default color for disable page)
            Me.ForeColor = Color.White
            ' Focus ends on the volume box after every value and colour has been set.
            Me.txtVolume.Focus()

        End Sub

    End Class
End Namespace
