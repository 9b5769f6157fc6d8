' Implements a WinForms user control for entering, editing and confirming cash-market buy or sell
' orders on top of a CashOrderEntry object. AddOrder, EditOrder and AddArbitrageOrder replace that
' object, set its Mode and fill the controls through PopulateControls and SetValuesToControl.
' Every child control's KeyDown is routed to ControlKeyDown, which calls SaveOrder or, in
' arbitrage mode, raises SaveArbitrageOrder. SaveOrder copies the controls back with
' SetValuesFromControl and relies on OrderEntryState for a two-step flow: a first pass reaches
' SendForConfirmation and shows a prompt, and a later confirmed pass completes and hides the
' control. Shared fields such as RETAIN_CLIENT and BACKOFFICE_ID_OF_PREVIOUS_ORDER carry settings
' and the last client id across instances, and the Load handler must run before token lookups and
' error-code focusing take effect.
Imports System.Runtime.InteropServices
Imports MagicLibrary.MagicFunctions
Imports ContractSelector
Imports Utilities

Namespace OrderEntry
Partial Public Class BuySellCashControl
    Inherits BuySellControlBase
    Implements IBuySellControl

    ''' <summary>
    ''' Caption for every message box this control shows.
    ''' </summary>
    Private mstrTitle As String = modMDI.gstrMyTitle
    ''' <summary>
    ''' Copied from LoginDetails whenever BusinessLogic is assigned, and stamped as ActualApproverId
    ''' on Add and Arbitrage orders.
    ''' </summary>
    Private mlngUserId As Long

    ''' <summary>
    ''' Falls back to the global gobjBusinessLogic when the property is set to Nothing or when
    ''' PopulateExchange finds it empty.
    ''' </summary>
    Private mobjBusinessLogic As Utilities.BusinessLogic
    ''' <summary>
    ''' The order being worked on. AddOrder, EditOrder, AddArbitrageOrder and the OrderInfo setter
    ''' replace it. The initial instance lets event handlers read Mode and OrderEntryState before
    ''' any order is loaded.
    ''' </summary>
    Private mobjOrderEntry As New CashOrderEntry

    ''' <summary>
    ''' Snapshot of the editable fields taken at the end of EditOrder. CompareOrderDetailForChanges
    ''' diffs the current values against it so the details popup can mark the changed rows.
    ''' </summary>
    Private mobjOldOrderEntry As ChangedOrderDetails

    ''' <summary>
    ''' Maps an error code returned by ValidateOrder or SaveOrder to the control that should receive
    ''' focus. Only the slots set in MapControlToProperties are filled, and a code whose slot is
    ''' empty moves no focus; for example, code 8 focuses txtPrice.
    ''' </summary>
    Private mobjControls(34) As Object

    ''' <summary>
    ''' Win32 SetFocus imported under the name Putfocus. After a completed order it hands keyboard
    ''' focus back to a popup window or the active MDI child by window handle.
    ''' </summary>
    <DllImport("user32", EntryPoint:="SetFocus", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)> Private Shared Function Putfocus(ByVal hwnd As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Raised instead of saving while Mode is Arbitrage, carrying the key pressed, so the host can
    ''' handle the arbitrage order as a whole.
    ''' </summary>
    Public Event SaveArbitrageOrder(ByVal KeyPressed As Keys)

    ''' <summary>
    ''' Raised for bulk orders once they reach SendForConfirmation, passing CashOrderEntry.GetValues
    ''' instead of showing the confirmation prompt.
    ''' </summary>
    Public Event ReturnOrderValues(ByVal pstrValues() As String)

    ''' <summary>
    ''' Relays CashOrderEntry.OrderSent through OrderSentToServer, which AddOrder and EditOrder
    ''' subscribe.
    ''' </summary>
    Public Event ForceFullOrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)

    ''' <summary>
    ''' Raised when an edited order completes, so the host can move focus back to its order book.
    ''' </summary>
    Public Event SetFocusToOrderBook()

    ''' <summary>
    ''' Raised only in Arbitrage mode, so a linked control can mirror the client id.
    ''' </summary>
    Public Event BackOfficeIdChanged As IBuySellControl.BackOfficeIdChangedEventHandler Implements IBuySellControl.BackOfficeIdChanged

    ''' <summary>
    ''' Raised only in Arbitrage mode when txtVolume changes, so a linked control can mirror the
    ''' quantity.
    ''' </summary>
    Public Event QuantityChanged As IBuySellControl.QuantityChangedEventHandler Implements IBuySellControl.QuantityChanged

    ''' <summary>
    ''' Slot positions in mobjParameterNames and mobjParameterValues for the order-details popup.
    ''' The member order fixes the row order, and CompareOrderDetailForChanges returns these values
    ''' as row indices.
    ''' </summary>
    Private Enum Parameters
        BuySellIndicator
        Exchange
        Symbol
        Series
        Volume
        DisclosedVolume
        Price
        TriggerPrice
        BackOfficeId
        OrderRetentionStatus
        BookType
        InstitutionalClient
        Delivery
        ImmediateOrCancel
        Size
    End Enum

    ''' <summary>
    ''' Compared against mobjOrderEntry.OrderEntryState. A first successful SaveOrder moves from
    ''' ValidationRequired to SendForConfirmation, and SaveOrder also tests the raw value 3 to
    ''' detect a finished order.
    ''' </summary>
    Public Enum ORDER_ENTRY_STATE
        ValidationRequired = 1
        SendForConfirmation = 2
    End Enum

    ''' <summary>
    ''' AddOrder, EditOrder and AddArbitrageOrder write the literals 1, 2 and 3 into Mode, which
    ''' match Add, Edit and Arbitrage.
    ''' </summary>
    Public Enum MODES
        None = 0
        Add = 1
        Edit = 2
        Arbitrage = 3
    End Enum

    ''' <summary>
    ''' Copied into each new CashOrderEntry. ControlKeyDown also requires it before the Ctrl key
    ''' confirms an order.
    ''' </summary>
    Public Shared CONTROL_ON_ORDER_ENTRY As Boolean = True
    ''' <summary>
    ''' Drives both the pro-client panel (VisibleInvisiblePanel) and which client types
    ''' SetInstitutionalOrderList offers.
    ''' </summary>
    Public Shared DefaultProClient As Boolean
    ''' <summary>
    ''' For ordinary users, delivery starts checked when this is False, and the delivery box is
    ''' editable only when it is True.
    ''' </summary>
    Public Shared SpeculativeUser As Boolean
    ''' <summary>
    ''' Overwritten from LoginDetails each time BusinessLogic is set. Because it is shared, the last
    ''' assignment applies to every instance.
    ''' </summary>
    Public Shared DefaultInstitutionalOrders As Boolean
    ''' <summary>
    ''' Holds the client id typed before Pro Client was ticked so that unticking can put it back.
    ''' </summary>
    Public Shared mstrTempBackOfficeId As String = ""

    ''' <summary>
    ''' When True, the client id of the last order is reused for new Add and Arbitrage orders and
    ''' the retain-client checkbox is shown.
    ''' </summary>
    Public Shared RETAIN_CLIENT As Boolean
    ''' <summary>
    ''' Updated by SaveOrder and by every client id change while RETAIN_CLIENT is on.
    ''' SetValuesToControl and setFocusOnControl reapply it to non-edit orders.
    ''' </summary>
    Public Shared BACKOFFICE_ID_OF_PREVIOUS_ORDER As String = ""

    ''' <summary>
    ''' Applies only when a new order is loaded through AddOrder, and only if DEFAULT_EXCHANGE is
    ''' non-empty.
    ''' </summary>
    Public Shared ALWAYS_USE_DEFAULT_EXCHANGE As Boolean
    Public Shared DEFAULT_EXCHANGE As String

    ''' <summary>
    ''' A "~"-separated list of "value|display" pairs, e.g. "1|Cash~9|Other" yields two segments. A
    ''' blank string hides the segment panel.
    ''' </summary>
    Public Shared SEGMENT_VALUES As String
    ''' <summary>
    ''' Autocomplete list given to txtSymbol when the EX_NORVEVO_VALUE exchange is selected; the
    ''' next field plays the same role for EX_BSE_VALUE.
    ''' </summary>
    Public Shared SymbolEquityNorvevo() As String
    Public Shared SymbolEquityBse() As String

    ''' <summary>
    ''' Parallel name and value arrays handed to frmOrderDetails and indexed by Parameters.
    ''' </summary>
    Private mobjParameterNames(13) As String
    Private mobjParameterValues(13) As String
    ''' <summary>
    ''' The details popup opened by ShowOrderDetails, closed again when the order completes in
    ''' SaveOrder.
    ''' </summary>
    Private mobjOrderDetails As frmOrderDetails

    ''' <summary>
    ''' Token, exchange id and equity market joined with "^". It is rebuilt at the start of every
    ''' SaveOrder.
    ''' </summary>
    Private mstrCurrentKey As String
    ''' <summary>
    ''' Token of the security matching the typed symbol and series, or 0 when no match is found.
    ''' </summary>
    Private mintToken As Integer
    ''' <summary>
    ''' False until the Load handler finishes. PopulateCurrentToken does nothing before then, so
    ''' TextChanged events raised while the form is built run no script lookups.
    ''' </summary>
    Private mblnLoadingComplete As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Nothing until the first SaveOrder builds it.
    ''' </summary>
    Public ReadOnly Property CurrentKey() As String
        Get
            Return mstrCurrentKey
        End Get
    End Property

#Region "Interface"

    ''' <summary>
    ''' Pushes price, quantity and side into the order object and then shows the object's values in
    ''' the two text boxes. All other fields and controls are left as they are.
    ''' </summary>
    Public Sub setPriceNQty(ByVal pobjOrderInfo As OrderInfo)

        mobjOrderEntry.Price = pobjOrderInfo.Price
        mobjOrderEntry.Volume = pobjOrderInfo.Volume
        mobjOrderEntry.BuySellIndicator = pobjOrderInfo.BuySellIndicator
        txtPrice.Text = mobjOrderEntry.Price
        txtVolume.Text = mobjOrderEntry.Volume
        SetBuySellIndicatorColor()

    End Sub

    ''' <summary>
    ''' Whichever object is chosen must expose LoginDetails, because the user id and the shared
    ''' institutional default are read from it straight away. An order object that already exists
    ''' gets the same instance.
    ''' </summary>
    Public Property BusinessLogic() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal Value As Utilities.BusinessLogic)
            If Value Is Nothing Then
                mobjBusinessLogic = gobjBusinessLogic
            Else
                mobjBusinessLogic = Value
            End If
            mlngUserId = mobjBusinessLogic.LoginDetails.UserId
            DefaultInstitutionalOrders = mobjBusinessLogic.LoginDetails.InstitutionalClient
            If Not mobjOrderEntry Is Nothing Then
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter only wraps the value in a new CashOrderEntry; the OrderSent subscription and
    ''' BusinessLogic wiring that AddOrder and EditOrder perform are not applied here.
    ''' </summary>
    Public Property OrderInfo() As CashOrderInfo
        Get
            Return mobjOrderEntry
        End Get
        Set(ByVal Value As CashOrderInfo)
            mobjOrderEntry = New CashOrderEntry(Value)
        End Set
    End Property

#End Region

#Region " Miscelaneous Methods "

    ''' <summary>
    ''' Fills the exchange list from EMS, then strips the four exchanges named by the NCDEX, NMCE,
    ''' MCX and GBOT constants. Only the remaining exchanges can be picked here.
    ''' </summary>
    Private Sub PopulateExchange()
        If mobjBusinessLogic Is Nothing Then
            mobjBusinessLogic = gobjBusinessLogic
        End If
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
            mobjBusinessLogic.EMS.FillExchangeCombo(cboExchange, False)
            If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE)) Then
                cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE))
            End If
            If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE)) Then
                cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE))
            End If
            If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE)) Then
                cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE))
            End If
            If cboExchange.Items.Contains(gobjUtilityEMS.GetExchangeString(Constants.General.EX_GBOT_VALUE)) Then
                cboExchange.Items.Remove(gobjUtilityEMS.GetExchangeString(Constants.General.EX_GBOT_VALUE))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks the security up by exchange id, token and market id, from the local database when
    ''' gblnLDBAll or gblnLDBSelf is set and from the business-logic script cache otherwise. It
    ''' stores the result in SecurityInfo and copies its symbol. It returns False when nothing is
    ''' found or any exception occurs.
    ''' </summary>
    Private Function PopulateOrderEntrObjWithStaticData() As Boolean

        Try
            Dim lobjScriptInfo As Security

            If gblnLDBAll OrElse gblnLDBSelf Then
                lobjScriptInfo = CType(gobjUtilitySQLScript.GetScript(CInt(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)), mobjOrderEntry.Token, CInt(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))), Security)
            Else
                lobjScriptInfo = CType(gobjBusinessLogic.ScriptDetails.GetScript(CInt(gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange)), mobjOrderEntry.Token, CInt(gobjUtilityEMS.GetMarketId(mobjOrderEntry.Market))), Security)
            End If

            mobjOrderEntry.SecurityInfo = lobjScriptInfo
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                mobjOrderEntry.Symbol = mobjOrderEntry.SecurityInfo.Symbol
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Has two paths. The full path fills the exchange, book type and retention lists before
    ''' SetValuesToControl, so that the Text assignments there can match list items; its
    ''' SelectedIndex = -1 fallbacks depend on this. The price-and-quantity path leaves the controls
    ''' untouched and only refreshes the security from the token.
    ''' </summary>
    Private Sub PopulateControls(ByVal pblnAddOrderEntry As Boolean, Optional ByVal pbnUpdateOnlyPrcNQty As Boolean = False)

        If Not pbnUpdateOnlyPrcNQty Then
            PopulateExchange()
            FillBookType()
            modMDI.FillEOD(cboOrderRetentionStatus)
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.LoginDetails Is Nothing Then
                ctlBackOfficeId.LoginDetails = mobjBusinessLogic.LoginDetails
            End If

            ' New orders resolve their script details before the values are shown.
            If mobjOrderEntry.Mode = MODES.Add Then
                mobjOrderEntry.SetScriptInfoDetails()
            End If
            SetValuesToControl(pblnAddOrderEntry)
            ' Bulk orders keep the exchange they were created with.
            If mobjOrderEntry.UsedForBulkOrders = True Then
                cboExchange.Enabled = False
            End If
        Else
            PopulateOrderEntrObjWithStaticData()
        End If
    End Sub

    ''' <summary>
    ''' Reverse of SetValuesToControl. Add and Arbitrage copy every field. Edit copies only the
    ''' modifiable fields and keeps exchange, symbol and series from the loaded order. Mode None
    ''' copies nothing except the segment.
    ''' </summary>
    Private Sub SetValuesFromControl()

        If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
            mobjOrderEntry.Exchange = cboExchange.Text
            mobjOrderEntry.Symbol = txtSymbol.Text.Trim
            mobjOrderEntry.Series = txtSeries.Text.Trim
            mobjOrderEntry.Volume = txtVolume.Text.Trim
            mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim
            mobjOrderEntry.Price = txtPrice.Text.Trim
            mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim
            mobjOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
            mobjOrderEntry.ProClientIndicator = chkProClient.Checked
            mobjOrderEntry.OrderRetentionStatus = cboOrderRetentionStatus.Text
            mobjOrderEntry.InstitutionalClient = cboInstitutionalClient.Text
            mobjOrderEntry.ParticipantCode = txtParticipantCode.Text.Trim
            mobjOrderEntry.Delivery = chkDelivery.Checked
            ' The logged-in user id from the BusinessLogic setter becomes the approver.
            mobjOrderEntry.ActualApproverId = mlngUserId
            ' A fresh order has no remaining volume yet, while the remaining disclosed volume
            ' starts equal to the disclosed volume.
            mobjOrderEntry.VolumeRemaining = ""
            mobjOrderEntry.DisclosedVolumeRemaining = txtDisclosedVolume.Text.Trim
            mobjOrderEntry.AdminUsId = ""
            mobjOrderEntry.BatchOrder = False
            mobjOrderEntry.ImmediateOrCancel = chkImmediateOrCancel.Checked
            ' OrderType and BookType both take the book-type combo text.
            mobjOrderEntry.OrderType = cboBookType.Text.Trim
            mobjOrderEntry.BookType = cboBookType.Text.Trim

        ElseIf mobjOrderEntry.Mode = MODES.Edit Then
            mobjOrderEntry.Volume = txtVolume.Text.Trim
            mobjOrderEntry.DisclosedVolume = txtDisclosedVolume.Text.Trim
            mobjOrderEntry.Price = txtPrice.Text.Trim
            mobjOrderEntry.TriggerPrice = txtTriggerPrice.Text.Trim
            mobjOrderEntry.BackOfficeId = ctlBackOfficeId.SubUserBackOfficeId
            mobjOrderEntry.ProClientIndicator = chkProClient.Checked
            mobjOrderEntry.OrderRetentionStatus = cboOrderRetentionStatus.Text
            mobjOrderEntry.InstitutionalClient = cboInstitutionalClient.Text
            mobjOrderEntry.ParticipantCode = txtParticipantCode.Text.Trim
            mobjOrderEntry.Delivery = chkDelivery.Checked
            ' In Edit mode the security is fetched only when missing, and by symbol and series
            ' rather than by token.
            If mobjOrderEntry.SecurityInfo Is Nothing Then
                Dim lobjScriptInfo As Security
                If gblnLDBAll OrElse gblnLDBSelf Then
                    lobjScriptInfo = CType( _
                    gobjUtilitySQLScript.GetScript( _
                    CInt(mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange)) _
                    , CInt(mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market)) _
                    , mobjOrderEntry.Symbol, mobjOrderEntry.Series), Security)
                Else
                    lobjScriptInfo = CType( _
                    mobjBusinessLogic.ScriptDetails.GetScript( _
                    CInt(mobjBusinessLogic.EMS.GetExchangeId(mobjOrderEntry.Exchange)) _
                    , CInt(mobjBusinessLogic.EMS.GetMarketId(mobjOrderEntry.Market)) _
                    , mobjOrderEntry.Symbol, mobjOrderEntry.Series), Security)
                End If
                mobjOrderEntry.SecurityInfo = lobjScriptInfo
            End If
            mobjOrderEntry.ImmediateOrCancel = chkImmediateOrCancel.Checked
            mobjOrderEntry.OrderType = cboBookType.Text.Trim
            mobjOrderEntry.BookType = cboBookType.Text.Trim
        End If

        ' CmbSegment is visible only when FillSegmentValues has shown pnlSegment, i.e. when
        ' SEGMENT_VALUES is not blank.
        If CmbSegment.Visible Then
            mobjOrderEntry.SegmentValue = CmbSegment.SelectedValue
        End If

    End Sub

    ''' <summary>
    ''' The order of steps matters. The exchange text must be set before the retention-status
    ''' fallback reads it. The client id is set from the account prefix or the order, then
    ''' overridden by the retained id. Default values for new orders are applied last, so they win
    ''' over the loaded values.
    ''' </summary>
    Private Sub SetValuesToControl(ByVal pblnAddOrderEntry As Boolean)

        txtSymbol.Text = mobjOrderEntry.Symbol
        txtSeries.Text = mobjOrderEntry.Series
        txtVolume.Text = mobjOrderEntry.Volume
        txtPrice.Text = mobjOrderEntry.Price
        cboExchange.Text = mobjOrderEntry.Exchange
        ' The configured default exchange replaces the order's exchange only for orders added
        ' through AddOrder.
        If pblnAddOrderEntry AndAlso ALWAYS_USE_DEFAULT_EXCHANGE AndAlso DEFAULT_EXCHANGE.Length > 0 Then
            cboExchange.Text = DEFAULT_EXCHANGE
        End If
        chkProClient.Checked = mobjOrderEntry.ProClientIndicator
        cboOrderRetentionStatus.Text = mobjOrderEntry.OrderRetentionStatus
        ' When the loaded retention text matched no list item and the exchange is EX_BSE_VALUE,
        ' the status falls back to EOSESS.
        If cboOrderRetentionStatus.SelectedIndex = -1 AndAlso cboOrderRetentionStatus.Items.Count > 0 Then
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                    cboOrderRetentionStatus.Text = Constants.General.EOSESS
                End If
            End If
        End If
        txtDisclosedVolume.Text = mobjOrderEntry.DisclosedVolume
        ctlBackOfficeId.ResetText()

        ' For a new order, a non-blank account prefix is pre-typed in place of the order's own
        ' client id.
        If mobjOrderEntry.Mode = MODES.Add AndAlso gstrAccountPrefix.Trim.Length > 0 Then
            ctlBackOfficeId.SetTxtBackOfficeId = gstrAccountPrefix
        Else
            ctlBackOfficeId.SetTxtBackOfficeId = mobjOrderEntry.BackOfficeId
        End If

        ' Overrides both values above for Add and Arbitrage, even when the retained id is an empty
        ' string.
        If RETAIN_CLIENT Then
            If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
                chkRetainClient.Checked = True
            End If
        End If

        txtParticipantCode.Text = mobjOrderEntry.ParticipantCode
        chkDelivery.Checked = mobjOrderEntry.Delivery
        SetBuySellIndicatorColor()
        ' NRI users get delivery forced on and locked. Ordinary users (not administrator, not
        ' employee, no sub-users) get delivery from SpeculativeUser. Administrators, employees and
        ' users with sub-users keep the order's own value.
        If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.LoginDetails Is Nothing Then
            If CType(mobjBusinessLogic.LoginDetails.UserType, Double) = Constants.UserBean.USER_TYPE_NRI Then
                chkDelivery.Checked = True
                chkDelivery.Enabled = False
            Else
                If CType(mobjBusinessLogic.LoginDetails.UserType, Double) <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso CType(mobjBusinessLogic.LoginDetails.UserType, Double) <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso Not mobjBusinessLogic.LoginDetails.HasSubUsers Then
                    chkDelivery.Checked = Not SpeculativeUser
                    chkDelivery.Enabled = SpeculativeUser
                End If
            End If
        End If
        chkImmediateOrCancel.Checked = mobjOrderEntry.ImmediateOrCancel

        cboBookType.Text = mobjOrderEntry.BookType
        ' A book type that matches no list item falls back to regular.
        If cboBookType.SelectedIndex = -1 AndAlso cboBookType.Items.Count > 0 Then
            cboBookType.Text = Constants.General.ORDER_TYPE_RL
        End If
        ' For exchanges other than EX_BSE_VALUE, the trigger field is usable only for a
        ' non-regular book type. For EX_BSE_VALUE with a regular book type, an empty price turns
        ' the field into a protection-percentage input.
        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) <> Constants.General.EX_BSE_VALUE Then
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = Constants.General.ORDER_TYPE_RL Then
                txtTriggerPrice.Text = ""
                txtTriggerPrice.Enabled = False
            Else
                txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice
                txtTriggerPrice.Enabled = True
            End If
        Else
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = Constants.General.ORDER_TYPE_RL Then
                txtTriggerPrice.Text = ""
                ' A price of "0", "0.00", "" or "/" counts as no price.
                ' HandlePriceChangeForProtectionPrice and cboBookType_SelectedIndexChanged test
                ' the same set, so all three need to stay in step.
                If txtPrice.Text = "0" OrElse txtPrice.Text = "0.00" OrElse txtPrice.Text = "" OrElse txtPrice.Text.Trim = "/" Then
                    lblTriggerPrice.Text = "Prot %"
                    txtTriggerPrice.Enabled = True
                    If gblnUseDefaultProtectionPercentage Then
                        txtTriggerPrice.Text = glngDefaultProtectionPercentage
                    End If
                Else
                    lblTriggerPrice.Text = "Trg Prc"
                    txtTriggerPrice.Enabled = False
                End If
            Else
                txtTriggerPrice.Text = mobjOrderEntry.TriggerPrice
                txtTriggerPrice.Enabled = True
                ' A stop-loss order being edited on the EX_BSE_VALUE exchange cannot change its
                ' book type.
                If mobjOrderEntry.Mode = MODES.Edit AndAlso gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_BSE_VALUE Then
                    cboBookType.Enabled = False
                End If
            End If

        End If

        Me.ForeColor = Color.White
        ' The client-type and segment lists are rebuilt here and both select a default item, which
        ' is why the Edit branch restores the segment only afterwards.
        SetInstitutionalOrderList()
        FillSegmentValues()
        ' Edit starts on the quantity field and restores the saved segment, overriding the
        ' first-item selection made by FillSegmentValues.
        If mobjOrderEntry.Mode = MODES.Edit Then
            txtVolume.Focus()
            CmbSegment.SelectedValue = mobjOrderEntry.SegmentValue
        Else
            ' Configured defaults are applied in order: disclosed quantity, price, quantity, then
            ' disclosed quantity as a percentage of the final quantity. For example, quantity 255
            ' at 10 percent gives Ceiling(25.5) = 26.
            txtSymbol.Focus()
            If gblnUseDefaultDQ Then
                txtDisclosedVolume.Text = glngDefaultDisclosedQuantity
            End If

            If gblnUseDefaultPrice Then
                txtPrice.Text = glngDefaultPrice
            End If

            If gblnUseDefaultQuantity Then
                txtVolume.Text = glngDefaultQuantity
            End If
            If gblnUseDefaultDQPercent Then
                If IsNumeric(txtVolume.Text.Trim) AndAlso CLng(txtVolume.Text.Trim) > 0 Then
                    Dim llngQuantity As Long = CLng(txtVolume.Text.Trim)
                    txtDisclosedVolume.Text = Math.Ceiling(llngQuantity * glngDQPercentage / 100)
                End If
            End If

            ' The pro-client default applies only while VisibleInvisiblePanel has enabled the
            ' panel, which depends on DefaultProClient.
            If pnlProClient.Enabled Then
                If gblnDefaultSettingOfProClientIfApplicable Then
                    chkProClient.Checked = True
                End If
            End If

            ' A configured retention status replaces whatever the order carried.
            If gstrOrdRetentionStatus.Trim.Length > 0 Then
                cboOrderRetentionStatus.Text = gstrOrdRetentionStatus
            End If
        End If

    End Sub

    ''' <summary>
    ''' Parses SEGMENT_VALUES only while the combo is empty, so later calls reuse the bound list,
    ''' and each call selects the first item again. An entry without "|" raises an exception before
    ''' DataSource is set; the empty Catch absorbs it and the combo stays unbound.
    ''' </summary>
    Private Sub FillSegmentValues()

        Try
            If SEGMENT_VALUES.Trim <> "" Then
                pnlSegment.Visible = True
                If CmbSegment.Items.Count = 0 Then

                    CmbSegment.Items.Clear()
                    Dim larrSegment() As String = SEGMENT_VALUES.Split("~"c)
                    Dim lhshTable As New Hashtable
                    Dim larrClsSegment As ClsSegment
                    Dim larrSegmentList As New ArrayList
                    For Each lstrSegmentValue As String In larrSegment
                        If lstrSegmentValue.Trim <> "" Then
                            larrClsSegment = New ClsSegment
                            ' Text after the "|" is what the user sees, and text before it is the
                            ' value, so "1|Cash" gives display "Cash" and value "1".
                            larrClsSegment.mstrDisplay = lstrSegmentValue.Split("|"c)(1)
                            larrClsSegment.ItemValue = lstrSegmentValue.Split("|"c)(0)

                            larrSegmentList.Add(larrClsSegment)
                            larrClsSegment = Nothing
                        End If
                    Next
                    ' ClsSegment.ToString also returns mstrDisplay, so the shown text is the
                    ' display part either way.
                    CmbSegment.DisplayMember = "mstrDisplay"
                    CmbSegment.ValueMember = "ItemValue"
                    CmbSegment.DataSource = larrSegmentList

                End If
                If CmbSegment.Items.Count > 0 Then
                    CmbSegment.SelectedIndex = 0
                End If
            Else
                pnlSegment.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CmbSegment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbSegment.SelectedIndexChanged
        ' Segment values 1 and 9 leave delivery unchecked and free to change; any other segment
        ' forces delivery on and locks it.
        If CmbSegment.SelectedValue = 1 OrElse CmbSegment.SelectedValue = 9 Then
            chkDelivery.Checked = False
            chkDelivery.Enabled = True
        Else
            chkDelivery.Checked = True
            chkDelivery.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Blanks every input before a new order is loaded so nothing carries over from the previous
    ''' one. The save button caption is also blanked until SetBuySellIndicatorColor sets it again.
    ''' </summary>
    Private Sub ClearControls()

        cboExchange.Text = ""
        txtSymbol.Text = ""
        txtSeries.Text = ""
        txtVolume.Text = ""
        txtPrice.Text = ""
        chkProClient.Checked = False
        cboOrderRetentionStatus.Text = ""
        cboInstitutionalClient.Text = ""
        txtDisclosedVolume.Text = ""
        txtTriggerPrice.Text = ""
        txtParticipantCode.Text = ""
        chkDelivery.Checked = False
        btnSaveOrder.Text = ""
        chkImmediateOrCancel.Checked = False
    End Sub

    ''' <summary>
    ''' Forces the caller's object to Add mode before copying it. When pblnPrcNQty is True, the
    ''' current controls are kept and only the security is refreshed. A Nothing argument falls
    ''' through and returns False with no message; an exception returns False with its message.
    ''' </summary>
    Public Function AddOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String, Optional ByVal pblnPrcNQty As Boolean = False) As Boolean

        Try

            If Not pobjCashOrderInfo Is Nothing Then
                If gstrAccountPrefix.Trim.Length > 0 Then
                    ctlBackOfficeId.ShowAccountPrefix = True
                End If
                lblConfirm.Visible = False
                pobjCashOrderInfo.Mode = 1

                If Not pblnPrcNQty Then
                    ClearControls()
                End If

                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                ' Detaching before attaching leaves exactly one OrderSent subscription on the new
                ' object.
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                mobjOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                ' Controls are enabled before PopulateControls, so the Enabled states that
                ' SetValuesToControl chooses for trigger price and delivery are the ones that
                ' remain.
                EnableDisableControls(True)
                PopulateControls(True, pblnPrcNQty)
                Return True
            End If

        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Loads an order for modification in Edit mode. All controls are locked first, then only the
    ''' modifiable subset is re-enabled. Returns False with the exception message on error, and
    ''' returns False with no message for a Nothing argument.
    ''' </summary>
    Public Function EditOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean

        Try

            If Not pobjCashOrderInfo Is Nothing Then
                lblConfirm.Visible = False
                pobjCashOrderInfo.Mode = 2
                ClearControls()
                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                RemoveHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                AddHandler mobjOrderEntry.OrderSent, AddressOf OrderSentToServer
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                mobjOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                EnableDisableControls(False)
                EnableDisableEditableControls(True)
                PopulateControls(False, False)
                txtVolume.Focus()
                'Store old order entry object values 
                mobjOldOrderEntry = New ChangedOrderDetails(mobjOrderEntry)
                Return True
            End If

        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Arbitrage setup subscribes no OrderSent handler. It also enables the controls after
    ''' PopulateControls, so this blanket enable overrides the Enabled states that
    ''' SetValuesToControl chose.
    ''' </summary>
    Public Function AddArbitrageOrder(ByVal pobjCashOrderInfo As CashOrderInfo, ByRef pstrErrorMessage As String) As Boolean

        Try

            If Not pobjCashOrderInfo Is Nothing Then
                lblConfirm.Visible = False
                pobjCashOrderInfo.Mode = 3
                ClearControls()

                mobjOrderEntry = New CashOrderEntry(pobjCashOrderInfo)
                mobjOrderEntry.BusinessLogic = mobjBusinessLogic
                mobjOrderEntry.CONTROL_ON_ORDER_ENTRY = CONTROL_ON_ORDER_ENTRY
                PopulateControls(True)
                EnableDisableControls(True)
                Return True
            End If
        Catch ex As Exception
            pstrErrorMessage = ex.Message
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The loading flag stays False until every handler and the error-code map are in place. Only
    ''' then may token lookups run.
    ''' </summary>
    Private Sub BuySellCashControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        mblnLoadingComplete = False

        modMDI.FillEOD(cboOrderRetentionStatus)
        txtSeries.CharacterCasing = CharacterCasing.Upper
        ' The shared numeric filter is attached to the four number fields at runtime, in addition
        ' to any designer handlers.
        AddHandler txtVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtDisclosedVolume.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtTriggerPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrice.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtPrice.TextChanged, AddressOf HandlePriceChangeForProtectionPrice
        ' Hooks KeyDown on every descendant control so Enter, Ctrl and the custom keys work
        ' wherever focus is.
        SetKeyDownControl(Me.Controls)

        MapControlToProperties()
        ctlBackOfficeId.IS_INOrderEntryPanel = True
        mblnLoadingComplete = True
    End Sub

    ''' <summary>
    ''' Reapplies the retained client id to non-edit orders and moves focus to the field named in
    ''' gstrSetFocusOnControl. The name is compared case-insensitively with "Quantity", "Price" or
    ''' "LoginId"; any other value leaves focus where it is.
    ''' </summary>
    Public Sub setFocusOnControl()

        chkRetainClient.Visible = RETAIN_CLIENT
        If RETAIN_CLIENT AndAlso BACKOFFICE_ID_OF_PREVIOUS_ORDER.Trim.Length > 0 AndAlso mobjOrderEntry.Mode <> MODES.Edit Then
            chkRetainClient.Checked = True
            ctlBackOfficeId.SetTxtBackOfficeId = BACKOFFICE_ID_OF_PREVIOUS_ORDER
        End If
        If gstrSetFocusOnControl.Trim.ToUpper = "Quantity".Trim.ToUpper Then
            txtVolume.Focus()
        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "Price".Trim.ToUpper Then
            txtPrice.Focus()

        ElseIf gstrSetFocusOnControl.Trim.ToUpper = "LoginId".Trim.ToUpper Then
            ctlBackOfficeId.Focus()
        End If
    End Sub

    Private Sub HandlePriceChangeForProtectionPrice(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs on each price change. For the EX_BSE_VALUE exchange with a non-stop-loss book type,
        ' an empty-like price turns the trigger field into a protection-percentage input, and any
        ' real price clears and disables it. Other exchanges only reset the label.
        If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
            If Me.cboBookType.Text <> Constants.General.ORDER_TYPE_SL Then
                If txtPrice.Text = "0.00" OrElse txtPrice.Text = "0" OrElse txtPrice.Text.Trim.Length = 0 OrElse txtPrice.Text.Trim = "/" Then
                    lblTriggerPrice.Text = "Prot %"
                    ' In Edit mode the label still changes, but the field's Enabled state is left
                    ' alone.
                    If mobjOrderEntry.Mode <> MODES.Edit Then
                        txtTriggerPrice.Enabled = True
                    End If
                Else
                    lblTriggerPrice.Text = "Trg Prc"
                    txtTriggerPrice.Text = ""
                    txtTriggerPrice.Enabled = False
                End If
            End If
        Else
            lblTriggerPrice.Text = "Trg Prc"
        End If
    End Sub

    ''' <summary>
    ''' Switches every order field together. btnSaveOrder is visible only while the fields are
    ''' enabled. Disabling leaves btnSaveModifiedOrder untouched so EnableDisableEditableControls
    ''' keeps control of it in edit flows, while enabling hides it. The trigger price field is not
    ''' touched here.
    ''' </summary>
    Private Sub EnableDisableControls(ByVal pblnEnable As Boolean)

        cboExchange.Enabled = pblnEnable
        txtSymbol.Enabled = pblnEnable
        txtSeries.Enabled = pblnEnable
        txtVolume.Enabled = pblnEnable
        txtPrice.Enabled = pblnEnable
        chkProClient.Enabled = pblnEnable
        cboOrderRetentionStatus.Enabled = pblnEnable
        cboInstitutionalClient.Enabled = pblnEnable
        txtDisclosedVolume.Enabled = pblnEnable
        chkRetainClient.Enabled = pblnEnable
        ctlBackOfficeId.Enabled = pblnEnable
        CmbSegment.Enabled = pblnEnable
        If pblnEnable Then
            ctlBackOfficeId.ResetControlDisplay = True
        End If
        txtParticipantCode.Enabled = pblnEnable
        chkDelivery.Enabled = pblnEnable
        btnSaveOrder.Visible = pblnEnable

        If pblnEnable Then
            btnSaveModifiedOrder.Visible = Not pblnEnable
        End If
        chkImmediateOrCancel.Enabled = pblnEnable
        cboBookType.Enabled = pblnEnable

        CmbSegment.Enabled = pblnEnable


    End Sub

    ''' <summary>
    ''' Only NORVEVO and BSE change the panels. Any other exchange leaves them as they were.
    ''' </summary>
    Private Sub VisibleInvisiblePanel(ByVal pstrExchange As String)

        ' The institutional-client and retention panels are shown only for EX_BSE_VALUE, while the
        ' pro-client panel follows DefaultProClient on both exchanges. The retain-client box
        ' follows RETAIN_CLIENT for every exchange.
        If mobjBusinessLogic.EMS.GetExchangeId(pstrExchange) = Constants.General.EX_NORVEVO_VALUE Then
            pnlInstitutionalClient.Visible = False
            pnlOrderRetentionStatus.Visible = False
            pnlProClient.Visible = DefaultProClient
            pnlProClient.Enabled = DefaultProClient
        ElseIf mobjBusinessLogic.EMS.GetExchangeId(pstrExchange) = Constants.General.EX_BSE_VALUE Then
            pnlInstitutionalClient.Visible = True
            pnlOrderRetentionStatus.Visible = True
            pnlProClient.Visible = DefaultProClient
            pnlProClient.Enabled = DefaultProClient
        End If
        chkRetainClient.Visible = RETAIN_CLIENT

    End Sub

    ''' <summary>
    ''' The subset a user may change on an existing order. EditOrder and a failed edit validation
    ''' switch it on, and reaching confirmation in Edit mode switches it off.
    ''' </summary>
    Private Sub EnableDisableEditableControls(ByVal pblnEnable As Boolean)

        txtVolume.Enabled = pblnEnable
        txtPrice.Enabled = pblnEnable
        cboBookType.Enabled = pblnEnable
        txtDisclosedVolume.Enabled = pblnEnable
        chkImmediateOrCancel.Enabled = pblnEnable
        btnSaveModifiedOrder.Enabled = pblnEnable
        btnSaveModifiedOrder.Visible = pblnEnable
    End Sub

    ''' <summary>
    ''' Each index is the error code that should focus that control. For example, 3 focuses the
    ''' exchange, 7 volume, 11 client id and 27 book type.
    ''' </summary>
    Private Sub MapControlToProperties()

        mobjControls(3) = cboExchange
        mobjControls(5) = txtSymbol
        mobjControls(7) = txtVolume
        mobjControls(8) = txtPrice
        mobjControls(9) = txtTriggerPrice
        mobjControls(10) = txtDisclosedVolume
        mobjControls(11) = ctlBackOfficeId
        mobjControls(22) = chkProClient
        mobjControls(23) = txtParticipantCode
        mobjControls(24) = cboInstitutionalClient
        mobjControls(27) = cboBookType

    End Sub

    Private Sub SetInstitutionalOrderList()

        ' The four branches cover every combination of DefaultProClient and
        ' DefaultInstitutionalOrders. Both True gives the full FillBANK list. Pro-client alone
        ' gives CLIENT and OWN. Institutional alone gives the full list without OWN. Neither gives
        ' CLIENT only.
        If DefaultProClient AndAlso DefaultInstitutionalOrders Then
            FillBANK(cboInstitutionalClient)
        ElseIf DefaultProClient AndAlso Not DefaultInstitutionalOrders Then
            cboInstitutionalClient.Items.Clear()
            cboInstitutionalClient.Items.Add(Constants.General.CLIENT)
            cboInstitutionalClient.Items.Add(Constants.General.OWN)
            cboInstitutionalClient.Text = Constants.General.CLIENT
        ElseIf Not DefaultProClient AndAlso DefaultInstitutionalOrders Then
            FillBANK(cboInstitutionalClient)
            cboInstitutionalClient.Items.Remove(Constants.General.OWN)
            cboInstitutionalClient.Text = Constants.General.CLIENT
        ElseIf Not DefaultProClient AndAlso Not DefaultInstitutionalOrders Then
            cboInstitutionalClient.Items.Clear()
            cboInstitutionalClient.Items.Add(Constants.General.CLIENT)
            cboInstitutionalClient.Text = Constants.General.CLIENT
        End If

        ' Catches a client-type text that matches no list item and falls back to CLIENT.
        If cboInstitutionalClient.SelectedIndex = -1 AndAlso cboInstitutionalClient.Items.Count > 0 Then
            cboInstitutionalClient.Text = Constants.General.CLIENT
        End If
    End Sub

    ''' <summary>
    ''' Validates without saving. It copies the controls into the order object first, shows any
    ''' message (warning icon for code 0, information icon otherwise), then focuses the control
    ''' mapped to the error code. The result comes straight from CashOrderEntry.ValidateOrder.
    ''' </summary>
    Public Function ValidateOrder() As Boolean

        Dim lstrErrorMessage As String = ""
        Dim lintErrorCode As Integer = 0

        SetValuesFromControl()
        ValidateOrder = mobjOrderEntry.ValidateOrder(lstrErrorMessage, lintErrorCode, False)
        If Not lstrErrorMessage Is Nothing AndAlso lstrErrorMessage.Length > 0 Then
            If lintErrorCode = 0 Then
                MessageBox.Show(lstrErrorMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(lstrErrorMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        If lintErrorCode > 0 Then
            If Not mobjControls Is Nothing AndAlso mobjControls.Length > 0 Then
                If Not mobjControls(lintErrorCode) Is Nothing Then
                    CType(mobjControls(lintErrorCode), Control).Focus()
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Refreshes token and key from the typed text before copying the controls into the order
    ''' object and saving. Code 9 with a "MAX" message can be overridden by the user. Afterwards it
    ''' updates the retained client id, switches controls for the new OrderEntryState, and on
    ''' completion hides the control and returns focus.
    ''' </summary>
    Public Function SaveOrder() As Boolean

        Dim lstrErrorMessage As String = ""
        Dim lintErrorCode As Integer = 0
        Dim lblnValidate As Boolean
        Dim lblnSaveOrder As Boolean
        Dim lstrCurrentKey As String

        PopulateCurrentToken()
        PopulateCurrentKey()
        lstrCurrentKey = CurrentKey

        SetValuesFromControl()
        lblnSaveOrder = mobjOrderEntry.SaveOrder(lstrErrorMessage, lintErrorCode, False)

        ' A limit breach reported as code 9 with "MAX" in the message (compared upper-case) can be
        ' confirmed. Yes re-saves with the override flag True. Either answer sets lblnValidate so
        ' the same message is not shown a second time below.
        If lintErrorCode = 9 AndAlso txtVolume.Text.Length > 0 Then
            If Not lstrErrorMessage Is Nothing AndAlso lstrErrorMessage.Length > 0 AndAlso UCase(lstrErrorMessage).IndexOf("MAX") >= 0 Then
                If MessageBox.Show((lstrErrorMessage + ControlChars.CrLf + " Do you want to proceed ?"), mstrTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    lblnSaveOrder = mobjOrderEntry.SaveOrder(lstrErrorMessage, lintErrorCode, True)
                    lblnValidate = True
                Else
                    lblnValidate = True
                End If
            End If
        End If

        ' With retain-client checked, the first saved id is stored and later saves leave it as it
        ' is, since ctlBackOfficeId_BackOfficeIdChanged keeps it current. Unchecking clears it.
        If RETAIN_CLIENT Then
            If mobjOrderEntry.Mode = MODES.Add OrElse mobjOrderEntry.Mode = MODES.Arbitrage Then
                If chkRetainClient.Checked Then
                    If BACKOFFICE_ID_OF_PREVIOUS_ORDER = "" Then
                        BACKOFFICE_ID_OF_PREVIOUS_ORDER = mobjOrderEntry.BackOfficeId
                    End If
                Else
                    BACKOFFICE_ID_OF_PREVIOUS_ORDER = ""
                End If
            End If
        End If

        ' The first successful pass of a non-bulk order: fields are locked, details are optionally
        ' shown, and the confirmation prompt names the custom second key or Ctrl.
        If lblnSaveOrder AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso mobjOrderEntry.UsedForBulkOrders = False Then
            If mobjOrderEntry.Mode = MODES.Edit Then
                EnableDisableEditableControls(False)
            Else
                EnableDisableControls(False)
            End If

            If gblnShowOrderDetails Then
                ShowOrderDetails(mobjOrderEntry.Mode)
            End If

            If gblnCustomOrderEntryKeys AndAlso gstrOrderKey2 <> "" Then
                lblConfirm.Text = "Press " & gstrOrderKey2 & " To Confirm"
            ElseIf gblnControlOnOrderEntry Then
                lblConfirm.Text = "Press Ctrl To Confirm"
            End If

            lblConfirm.Visible = True

            lblConfirm.Focus()
        ElseIf lblnSaveOrder = False AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then

            If mobjOrderEntry.Mode = MODES.Edit Then
                EnableDisableEditableControls(True)
            Else
                EnableDisableControls(True)
            End If
            lblConfirm.Visible = False
        End If

        ' A message already shown by the override prompt is suppressed here.
        If Not lblnValidate AndAlso Not lstrErrorMessage Is Nothing AndAlso lstrErrorMessage.Length > 0 Then

            If lintErrorCode = 0 Then
                MessageBox.Show(lstrErrorMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(lstrErrorMessage, mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If
        If lintErrorCode > 0 Then
            If Not mobjControls Is Nothing AndAlso mobjControls.Length > 0 Then
                If Not mobjControls(lintErrorCode) Is Nothing Then
                    CType(mobjControls(lintErrorCode), Control).Focus()
                End If
            End If
        End If

        ' Bulk orders go back to the caller as values instead of through the confirmation prompt.
        If mobjOrderEntry.UsedForBulkOrders AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
            RaiseEvent ReturnOrderValues(mobjOrderEntry.GetValues)
            Me.Hide()
            Return lblnSaveOrder

        Else
            ' State 3 marks a finished order. The control, its parent and any details popup are
            ' hidden. New orders return focus to the active popup window or the active MDI child,
            ' while edits raise SetFocusToOrderBook.
            If mobjOrderEntry.OrderEntryState = 3 Then
                Me.Hide()
                If gblnShowOrderDetails Then
                    If Not mobjOrderDetails Is Nothing Then
                        mobjOrderDetails.Close()
                    End If
                End If
                If Not Me.Parent Is Nothing Then
                    Me.Parent.Visible = False
                End If
                If mobjOrderEntry.Mode <> MODES.Edit Then

                    Dim lfrmPopupWin As GUI.cmpForm
                    If Not gfrmPopupWinColl Is Nothing Then
                        ' A visible popup window takes precedence and ends the method early.
                        lfrmPopupWin = gfrmPopupWinColl.Item(gstrActivePopupWin)
                        If Not lfrmPopupWin Is Nothing Then
                            If lfrmPopupWin.Visible Then
                                Putfocus(lfrmPopupWin.Handle)
                                Return lblnSaveOrder
                            End If
                        End If
                    End If

                    Putfocus(gfrmMDIMain.ActiveMdiChild.Handle)
                Else

                    RaiseEvent SetFocusToOrderBook()

                End If

            End If
            Return lblnSaveOrder
        End If

    End Function

    ''' <summary>
    ''' Builds the name and value arrays and opens frmOrderDetails as an MDI child at a fixed
    ''' position. Edits also pass the indices of changed fields so the popup can mark them.
    ''' </summary>
    Private Sub ShowOrderDetails(ByVal pintAddOrder As Integer)

        SetOrderDetailNamesForDisplay()
        SetOrderDetailValuesForDisplay(mobjOrderEntry)

        If pintAddOrder <> MODES.Edit Then
            mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, Nothing)
        Else
            Dim mintIndices() As Integer = CompareOrderDetailForChanges(mobjOldOrderEntry)
            mobjOrderDetails = New frmOrderDetails(mobjParameterNames, mobjParameterValues, mintIndices)
        End If
        mobjOrderDetails.MdiParent = gfrmMDIMain
        mobjOrderDetails.Location = New System.Drawing.Point(300, 300)
        mobjOrderDetails.Show()
        mobjOrderDetails.SetSize()
    End Sub

    Private Sub SetOrderDetailValuesForDisplay(ByVal pobjOrderEntry As CashOrderEntry)

        ' Clears the value slots before refilling them, so a Nothing order leaves them cleared.
        Array.Clear(mobjParameterValues, 0, mobjParameterValues.Length - 1)

        If Not pobjOrderEntry Is Nothing Then
            mobjParameterValues(Parameters.BuySellIndicator) = pobjOrderEntry.BuySellIndicator
            mobjParameterValues(Parameters.Exchange) = pobjOrderEntry.Exchange
            mobjParameterValues(Parameters.Symbol) = pobjOrderEntry.Symbol
            mobjParameterValues(Parameters.Series) = pobjOrderEntry.Series
            mobjParameterValues(Parameters.Volume) = pobjOrderEntry.Volume
            mobjParameterValues(Parameters.DisclosedVolume) = pobjOrderEntry.DisclosedVolume
            mobjParameterValues(Parameters.Price) = pobjOrderEntry.Price
            mobjParameterValues(Parameters.TriggerPrice) = pobjOrderEntry.TriggerPrice
            ' Shows the client detail text from the client-id control rather than the order's
            ' BackOfficeId.
            mobjParameterValues(Parameters.BackOfficeId) = ctlBackOfficeId.SubUserDetail
            mobjParameterValues(Parameters.OrderRetentionStatus) = pobjOrderEntry.OrderRetentionStatus
            mobjParameterValues(Parameters.BookType) = pobjOrderEntry.BookType
            mobjParameterValues(Parameters.InstitutionalClient) = pobjOrderEntry.InstitutionalClient
            mobjParameterValues(Parameters.Delivery) = pobjOrderEntry.Delivery
            mobjParameterValues(Parameters.ImmediateOrCancel) = pobjOrderEntry.ImmediateOrCancel
        End If
    End Sub

    Private Sub SetOrderDetailNamesForDisplay()

        mobjParameterNames(Parameters.BuySellIndicator) = "BuySellIndicator"
        mobjParameterNames(Parameters.Exchange) = "Exchange"
        mobjParameterNames(Parameters.Symbol) = "Symbol"
        mobjParameterNames(Parameters.Series) = "Series"
        mobjParameterNames(Parameters.Volume) = "Volume"
        mobjParameterNames(Parameters.DisclosedVolume) = "DisclosedVolume"
        mobjParameterNames(Parameters.Price) = "Price"
        ' When the trigger field is disabled, the popup receives an empty name for that row.
        If txtTriggerPrice.Enabled Then
            mobjParameterNames(Parameters.TriggerPrice) = "TriggerPrice"
        Else
            mobjParameterNames(Parameters.TriggerPrice) = ""
        End If
        mobjParameterNames(Parameters.BackOfficeId) = "BackOfficeId"
        mobjParameterNames(Parameters.OrderRetentionStatus) = "OrderRetentionStatus"
        mobjParameterNames(Parameters.BookType) = "BookType"
        mobjParameterNames(Parameters.InstitutionalClient) = "Client Type"
        mobjParameterNames(Parameters.Delivery) = "Delivery"
        mobjParameterNames(Parameters.ImmediateOrCancel) = "ImmediateOrCancel"
    End Sub

    ''' <summary>
    ''' Compares trimmed current values with the snapshot and returns the Parameters values of the
    ''' fields that differ; for example, volume "100" edited to "150" adds Parameters.Volume. Book
    ''' type is compared with the snapshot's OrderType, which holds BookType. Trigger price counts
    ''' only while its field is enabled, and Delivery is compared as text.
    ''' </summary>
    Private Function CompareOrderDetailForChanges(ByVal pobjOldOrderEntryObject As ChangedOrderDetails) As Integer()
        Dim larrArrayList As New ArrayList

        If mobjParameterValues(Parameters.Volume).Trim <> pobjOldOrderEntryObject.Volume.Trim Then
            larrArrayList.Add(Parameters.Volume)
        End If
        If mobjParameterValues(Parameters.Price).Trim <> pobjOldOrderEntryObject.Price.Trim Then
            larrArrayList.Add(Parameters.Price)
        End If
        If mobjParameterValues(Parameters.DisclosedVolume).Trim <> pobjOldOrderEntryObject.DisclosedVolume.Trim Then
            larrArrayList.Add(Parameters.DisclosedVolume)
        End If
        If mobjParameterValues(Parameters.BookType).Trim <> pobjOldOrderEntryObject.OrderType.Trim Then
            larrArrayList.Add(Parameters.BookType)
        End If
        If txtTriggerPrice.Enabled Then
            If mobjParameterValues(Parameters.TriggerPrice).Trim <> pobjOldOrderEntryObject.TriggerPrice.Trim Then
                larrArrayList.Add(Parameters.TriggerPrice)
            End If
        End If
        If mobjParameterValues(Parameters.Delivery) <> pobjOldOrderEntryObject.Delivery Then
            larrArrayList.Add(Parameters.Delivery)
        End If
        Return CType(larrArrayList.ToArray(GetType(System.Int32)), Integer())
    End Function

    ''' <summary>
    ''' An order already awaiting confirmation is accepted without validating again.
    ''' </summary>
    Public Function ValidateArbitrageOrder() As Boolean

        If mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
            Return True
        Else
            Return ValidateOrder()
        End If
    End Function

    Private Sub btnSaveModifiedOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.Click

        SaveOrder()

    End Sub

    Private Sub btnSaveOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.Click
        ' In arbitrage mode the button hands the save to the host as if Enter were pressed.
        If mobjOrderEntry.Mode = MODES.Arbitrage Then
            RaiseEvent SaveArbitrageOrder(Keys.Enter)
        Else
            SaveOrder()

        End If
    End Sub

    ''' <summary>
    ''' An exchange change swaps the symbol autocomplete list, updates the panels, re-runs the
    ''' book-type rules against the new exchange, and refreshes the token.
    ''' </summary>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        If Not mobjBusinessLogic Is Nothing AndAlso _
            Not mobjBusinessLogic.EMS Is Nothing Then
            If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                txtSymbol.Choices = SymbolEquityBse
            ElseIf mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NORVEVO_VALUE Then
                txtSymbol.Choices = SymbolEquityNorvevo
            Else
                txtSymbol.Choices = Nothing
            End If

            VisibleInvisiblePanel(cboExchange.SelectedItem.ToString)
            cboBookType_SelectedIndexChanged(Nothing, Nothing)
            PopulateCurrentToken()
        End If
    End Sub

    ''' <summary>
    ''' Recurses into containers so nested controls are hooked as well.
    ''' </summary>
    Private Sub SetKeyDownControl(ByRef pobjControls As Control.ControlCollection)

        Dim lobjCtrl As Control
        For Each lobjCtrl In pobjControls
            AddHandler lobjCtrl.KeyDown, AddressOf ControlKeyDown

            If lobjCtrl.Controls.Count > 0 Then
                SetKeyDownControl(lobjCtrl.Controls)
            End If

        Next lobjCtrl
    End Sub

    ''' <summary>
    ''' With default keys, Enter saves while validation is required, and Ctrl saves while
    ''' confirmation is pending if CONTROL_ON_ORDER_ENTRY is set. Arbitrage mode raises the event
    ''' for either key whatever the state. With custom keys, both names must be set and are compared
    ''' with KeyCode.ToString, so a setting of "F2" matches Keys.F2.
    ''' </summary>
    Private Sub ControlKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If Not gblnCustomOrderEntryKeys Then

            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.ControlKey Then
                If mobjOrderEntry.Mode = MODES.Arbitrage Then
                    RaiseEvent SaveArbitrageOrder(e.KeyCode)
                Else
                    If (e.KeyCode = Keys.Enter AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.ValidationRequired) OrElse _
                       (e.KeyCode = Keys.ControlKey AndAlso mobjOrderEntry.OrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation AndAlso CONTROL_ON_ORDER_ENTRY) Then
                        SaveOrder()
                    End If

                End If
            End If
        Else ''for custom options as admin chooses.

            ''if both options are not null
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

        ' Handled after the save logic. Escape hides the control and its parent. Delete is
        ' swallowed. Ctrl+Tab jumps to the order form's parent. Every other key, Enter included,
        ' is passed to the MDI form's key handler so global shortcuts still work.
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Escape Then
            If e.KeyCode = Keys.Escape Then
                Me.Hide()
                Me.Parent.Visible = False
            End If
        ElseIf e.Control AndAlso e.KeyCode = Keys.Tab Then
            gfrmMDIMain.setFocusToOrdFormParent()
        Else
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is the regular type, which chkImmediateOrCancel_CheckStateChanged relies on when it
    ''' resets the book type.
    ''' </summary>
    Private Sub FillBookType()

        cboBookType.Items.Clear()
        cboBookType.Items.Add(Constants.General.ORDER_TYPE_RL)
        cboBookType.Items.Add(Constants.General.ORDER_TYPE_SL)
        cboBookType.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Regular orders clear and disable the trigger field and allow immediate-or-cancel; on
    ''' EX_BSE_VALUE with no price the field reopens for a protection percentage. Stop-loss enables
    ''' the trigger and clears and locks immediate-or-cancel. Any other text just enables the
    ''' trigger. The exchange handler also calls this directly with Nothing arguments.
    ''' </summary>
    Private Sub cboBookType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBookType.SelectedIndexChanged
        If cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_RL.ToUpper Then
            lblTriggerPrice.Text = "Trg Prc"
            txtTriggerPrice.Text = ""
            txtTriggerPrice.Enabled = False
            chkImmediateOrCancel.Enabled = True

            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                If txtPrice.Text = "0" OrElse txtPrice.Text = "0.00" OrElse txtPrice.Text = "" OrElse txtPrice.Text.Trim = "/" Then
                    lblTriggerPrice.Text = "Prot %"
                    txtTriggerPrice.Enabled = True
                End If
            End If

        ElseIf cboBookType.Text.Trim.ToUpper = Constants.General.ORDER_TYPE_SL.ToUpper Then
            txtTriggerPrice.Enabled = True
            chkImmediateOrCancel.Checked = False
            chkImmediateOrCancel.Enabled = False
            lblTriggerPrice.Text = "Trg Prc"
        Else
            txtTriggerPrice.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Up and Down step the price by the security's tick size, fetching the security first if it is
    ''' missing. The stored tick size is divided by 100, so a stored 5 steps by 0.05 and Up turns 10
    ''' into 10.05. Down skips a price equal to the tick size and floors a negative result at "0".
    ''' Unparsable text only writes to the debug output.
    ''' </summary>
    Private Sub txtPrice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyDown
        Dim ldblTickSize As Double = 0
        Dim ldblPrice As Double
        Try
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                    ldblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.BSETickSize.ToString) / 100
                Else
                    ldblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.NORVEVOTickSize.ToString) / 100
                End If
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                        ldblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.BSETickSize.ToString) / 100
                    Else
                        ldblTickSize = Double.Parse(mobjOrderEntry.SecurityInfo.NORVEVOTickSize.ToString) / 100
                    End If
                End If
            End If

            If txtPrice.Text.Trim = "/" Then
                ldblPrice = 0
            Else
                ldblPrice = CDbl(txtPrice.Text)
            End If

            If ldblTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                If ldblPrice <> ldblTickSize Then
                    txtPrice.Text = ldblPrice - ldblTickSize
                End If
                If ldblPrice - ldblTickSize < 0 Then
                    txtPrice.Text = "0"
                End If
            ElseIf ldblTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                txtPrice.Text = ldblPrice + ldblTickSize
            ElseIf e.KeyCode = Keys.Delete Then
                e.Handled = True
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in txtPrice.keydown:" + ex.Message)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                Debug.WriteLine(" Value for mobjOrderEntry.SecurityInfo.Token" & mobjOrderEntry.SecurityInfo.Token)
            End If
            Debug.WriteLine(" Value of TickSize " & ldblTickSize)
        End Try

    End Sub

    ''' <summary>
    ''' Up and Down step the quantity by the board lot of the selected exchange, e.g. lot 50 turns
    ''' 120 into 170 or 70. A quantity equal to the lot stays as it is, and a result below zero,
    ''' such as 30 - 50, becomes the lot itself. Any error, such as empty text, is swallowed.
    ''' </summary>
    Private Sub txtVolume_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVolume.KeyDown
        Try
            Dim llngTicksize As Long = 0

            Dim ltxtbxText As TextBox = CType(sender, TextBox)
            If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                    llngTicksize = mobjOrderEntry.SecurityInfo.BSEBoardLotQuantity
                Else
                    llngTicksize = mobjOrderEntry.SecurityInfo.NORVEVOBoardLotQuantity
                End If
            Else
                mobjOrderEntry.SetScriptInfoDetails()
                If Not mobjOrderEntry.SecurityInfo Is Nothing Then
                    If mobjBusinessLogic.EMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_BSE_VALUE Then
                        llngTicksize = mobjOrderEntry.SecurityInfo.BSEBoardLotQuantity
                    Else
                        llngTicksize = mobjOrderEntry.SecurityInfo.NORVEVOBoardLotQuantity
                    End If
                End If
            End If

            If e.KeyCode = Keys.Down Then
                If CInt(ltxtbxText.Text) <> llngTicksize Then
                    ltxtbxText.Text = CInt(ltxtbxText.Text) - llngTicksize
                End If
                If CInt(ltxtbxText.Text) < 0 Then
                    ltxtbxText.Text = llngTicksize
                End If
            ElseIf e.KeyCode = Keys.Up Then
                ltxtbxText.Text = CInt(ltxtbxText.Text) + llngTicksize
            End If

            ' When percentage disclosure is on, the disclosed quantity is recomputed after each
            ' step, rounded up as in SetValuesToControl.
            If gblnUseDefaultDQPercent AndAlso ltxtbxText.Name = "txtVolume" Then
                If IsNumeric(ltxtbxText.Text.Trim) AndAlso CLng(ltxtbxText.Text.Trim) > 0 Then
                    Dim llngQuantity As Long = CLng(ltxtbxText.Text.Trim)
                    txtDisclosedVolume.Text = Math.Ceiling(llngQuantity * glngDQPercentage / 100)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Strips the disclosed quantity to digits by splitting on "." and "-" and keeping only the
    ''' numeric pieces: "12.5" becomes "125", "-30" becomes "30" and "abc" becomes "". Setting Text
    ''' raises this handler again, but the second pass finds nothing to strip.
    ''' </summary>
    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisclosedVolume.TextChanged
        Dim lchrArray As Char() = {"."c, "-"c}
        Dim lstrBuilder As New System.Text.StringBuilder
        lstrBuilder.Append("")
        Dim lintloop As Integer
        Dim lstrArray As String()
        Dim ltxtSender As TextBox
        ltxtSender = CType(sender, TextBox)
        lstrArray = ltxtSender.Text.Split(lchrArray)
        For lintloop = 0 To lstrArray.Length - 1
            If IsNumeric(lstrArray(lintloop)) Then
                lstrBuilder.Append(lstrArray(lintloop))
            End If
        Next
        ltxtSender.Text = lstrBuilder.ToString

    End Sub

    Private Sub mntBuy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntBuy.Click
        SetBuySellIndicator(Constants.General.BUY)
    End Sub

    Private Sub mntSell_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mntSell.Click
        SetBuySellIndicator(Constants.General.SELL)
    End Sub

#End Region

#Region "BuySell IControl Members"
    ''' <summary>
    ''' Sets the side on the order object and recolours the control to match.
    ''' </summary>
    Public Sub SetBuySellIndicator(ByVal pstrBuySellIndicator As String)
        mobjOrderEntry.BuySellIndicator = pstrBuySellIndicator
        SetBuySellIndicatorColor()
    End Sub

    ''' <summary>
    ''' Buy shows navy with a "&amp;Buy" caption and sell shows red with "&amp;Sell". Any other
    ''' indicator keeps the previous colour and caption.
    ''' </summary>
    Private Sub SetBuySellIndicatorColor()
        If mobjOrderEntry.BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
            Me.BackColor = Color.Navy
            Me.btnSaveOrder.Text = "&Buy"
        ElseIf mobjOrderEntry.BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
            Me.BackColor = Color.Red
            Me.btnSaveOrder.Text = "&Sell"
        End If
    End Sub

    ''' <summary>
    ''' Receives the client id from a linked arbitrage control.
    ''' </summary>
    Public Sub ReceiveBackOfficeIdChange(ByVal pstrBackOfficeId As String) Implements IBuySellControl.ReceiveBackOfficeIdChange
        ctlBackOfficeId.SetTxtBackOfficeId = pstrBackOfficeId
    End Sub

    Private Sub ctlBackOfficeId_BackOfficeIdChanged() Handles ctlBackOfficeId.BackOfficeIdChanged
        ' Forwards the change only in arbitrage mode and only when a handler is attached. With
        ' RETAIN_CLIENT on, the latest id is remembered for the next order.
        If mobjOrderEntry.Mode = MODES.Arbitrage AndAlso Not BackOfficeIdChangedEvent Is Nothing Then
            RaiseEvent BackOfficeIdChanged(Me, Me.ctlBackOfficeId.SubUserBackOfficeId)
        End If
        If RETAIN_CLIENT Then BACKOFFICE_ID_OF_PREVIOUS_ORDER = ctlBackOfficeId.SubUserBackOfficeId
    End Sub

    ''' <summary>
    ''' Receives the quantity from a linked arbitrage control. Setting Text runs
    ''' txtVolume_TextChanged.
    ''' </summary>
    Public Sub ReceiveQuantityChange(ByVal pstrQuantity As String) Implements IBuySellControl.ReceiveQuantityChange
        txtVolume.Text = pstrQuantity
    End Sub

    Private Sub txtVolume_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVolume.TextChanged
        If mobjOrderEntry.Mode = MODES.Arbitrage AndAlso Not QuantityChangedEvent Is Nothing Then
            RaiseEvent QuantityChanged(Me, Me.txtVolume.Text)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Leaving the save button sends focus back to the exchange combo, so entry starts again from
    ''' the first field.
    ''' </summary>
    Private Sub btnSaveOrder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveOrder.LostFocus
        cboExchange.Focus()
    End Sub

    ''' <summary>
    ''' Immediate-or-cancel clears disclosed quantity and trigger price, resets the book type to the
    ''' first item (regular) and locks it. Unticking unlocks the book type only.
    ''' </summary>
    Private Sub chkImmediateOrCancel_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImmediateOrCancel.CheckStateChanged
        txtDisclosedVolume.Enabled = Not chkImmediateOrCancel.Checked
        If chkImmediateOrCancel.Checked Then
            txtDisclosedVolume.Text = ""
            txtTriggerPrice.Text = ""
            cboBookType.SelectedIndex = 0
            cboBookType.Enabled = False
        Else
            cboBookType.Enabled = True
        End If
    End Sub

    Private Sub cboInstitutionalClient_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInstitutionalClient.SelectedValueChanged
        ' An NRI client type forces delivery on and locks it. Otherwise ordinary users get edit
        ' rights from SpeculativeUser, and the checked state is left as it is.
        If cboInstitutionalClient.Text.Trim.ToUpper = Constants.General.NRI.ToUpper Then
            chkDelivery.Checked = True
            chkDelivery.Enabled = False
        Else
            If CType(mobjBusinessLogic.LoginDetails.UserType, Double) <> Constants.UserBean.USER_TYPE_ADMINISTRATOR AndAlso CType(mobjBusinessLogic.LoginDetails.UserType, Double) <> Constants.UserBean.USER_TYPE_EMPLOYEE AndAlso Not mobjBusinessLogic.LoginDetails.HasSubUsers Then
                chkDelivery.Enabled = SpeculativeUser
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index 1 is CLIENT, so the default selection depends on this add order.
    ''' </summary>
    Public Sub FillBANK(ByRef pcboBank As ComboBox)
        pcboBank.Items.Clear()
        pcboBank.Items.Add(Constants.General.BANK)
        pcboBank.Items.Add(Constants.General.CLIENT)
        pcboBank.Items.Add(Constants.General.DFI)
        pcboBank.Items.Add(Constants.General.FII)
        pcboBank.Items.Add(Constants.General.MF)
        pcboBank.Items.Add(Constants.General.OWN)
        pcboBank.Items.Add(Constants.General.INSTITUTION)
        pcboBank.Items.Add(Constants.General.NRI)
        'Set client as default value in Client type dropdown
        pcboBank.SelectedIndex = 1
    End Sub

    Private Sub chkProClient_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProClient.CheckedChanged
        If chkProClient.Checked Then
            ' Ticking Pro Client saves the typed id, substitutes BROKER_ID and locks the field. On
            ' NORVEVO the participant code is also locked.
            mstrTempBackOfficeId = ctlBackOfficeId.SubUserBackOfficeId.Trim
            ctlBackOfficeId.SetTxtBackOfficeId = BROKER_ID
            ctlBackOfficeId.Enabled = False
            If gobjUtilityEMS.GetExchangeId(cboExchange.Text) = Constants.General.EX_NORVEVO_VALUE Then
                txtParticipantCode.Enabled = False
            Else
                txtParticipantCode.Enabled = True
            End If
        Else
            ' Unticking restores the saved id and clears the holder. If the field still shows
            ' BROKER_ID (compared upper-case), it is blanked before the control is re-enabled.
            If Not mstrTempBackOfficeId Is Nothing AndAlso mstrTempBackOfficeId.Trim.Length > 0 Then
                ctlBackOfficeId.SetTxtBackOfficeId = mstrTempBackOfficeId
                mstrTempBackOfficeId = ""
            End If
            If ctlBackOfficeId.SubUserBackOfficeId.Trim.ToUpper = BROKER_ID Then
                ctlBackOfficeId.SetTxtBackOfficeId = ""
            End If
            ctlBackOfficeId.Enabled = True
            ctlBackOfficeId.ResetControlDisplay = True
            txtParticipantCode.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After the modify button loses focus, focus returns to the quantity field for the next
    ''' change.
    ''' </summary>
    Private Sub btnSaveModifiedOrder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveModifiedOrder.LostFocus
        txtVolume.Focus()
    End Sub
    Private Sub txtTriggerPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTriggerPrice.KeyPress
        ' When the trigger field holds a protection percentage (EX_BSE_VALUE order with a regular
        ' or blank book type), it blocks a digit that would push the value above 100: "10" then
        ' "5" is refused, while "10" then "0" gives 100. The exchange comes from the order object,
        ' not the combo.
        If gobjUtilityEMS.GetExchangeId(mobjOrderEntry.Exchange) = Constants.General.EX_BSE_VALUE Then
            If cboBookType.Text.Trim.Length = 0 OrElse cboBookType.Text = Constants.General.ORDER_TYPE_RL Then
                If txtTriggerPrice.Text.Trim.Length > 0 AndAlso IsNumeric(txtTriggerPrice.Text) AndAlso IsNumeric(e.KeyChar) Then
                    If CLng(txtTriggerPrice.Text) < 0 OrElse CLng(txtTriggerPrice.Text + e.KeyChar) > 100 Then
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Republishes the order object's OrderSent as ForceFullOrderSent.
    ''' </summary>
    Private Sub OrderSentToServer(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        RaiseEvent ForceFullOrderSent(pstrMessage, pstrBuySellIndicator)
    End Sub

#Region "ChangedOrderDetails Structure"
    ''' <summary>
    ''' Snapshot of the fields an edit may change, all held as strings. Delivery is converted from
    ''' the order's Boolean to text. A Nothing order leaves every field Nothing.
    ''' </summary>
    Public Structure ChangedOrderDetails

        Private lstrVolume As String
        Private lstrPrice As String
        Private lstrBookType As String
        Private lstrDisclosedVolume As String
        Private lstrTriggerPrice As String
        Private lstrDelivery As String
        Public Sub New(ByVal pobjOrderEntry As CashOrderEntry)
            If Not pobjOrderEntry Is Nothing Then
                lstrVolume = pobjOrderEntry.Volume
                lstrPrice = pobjOrderEntry.Price
                lstrBookType = pobjOrderEntry.BookType
                lstrDisclosedVolume = pobjOrderEntry.DisclosedVolume
                lstrTriggerPrice = pobjOrderEntry.TriggerPrice
                lstrDelivery = pobjOrderEntry.Delivery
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

        Public ReadOnly Property Delivery() As String
            Get
                Return lstrDelivery
            End Get
        End Property
    End Structure
#End Region

#Region " ClsSegment Class "
    ''' <summary>
    ''' List item bound to CmbSegment. ItemValue is the value part and mstrDisplay the text shown.
    ''' </summary>
    Public Class ClsSegment
        Private mstrValue As String = ""
        Public mstrDisplay As String = ""

        Public Overrides Function ToString() As String
            Return mstrDisplay
        End Function

        Public Property ItemValue() As String
            Get
                Return mstrValue
            End Get
            Set(ByVal Value As String)
                mstrValue = Value
            End Set
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Joins the current token, the exchange id of the combo text and the equity market constant
    ''' with "^". A token of 0 means no matching security was found.
    ''' </summary>
    Private Sub PopulateCurrentKey()
        mstrCurrentKey = mintToken.ToString + "^" + gobjUtilityEMS.GetExchangeId(cboExchange.Text) + "^" + Constants.General.MKT_EQUITY_VALUE
    End Sub

    ''' <summary>
    ''' Does nothing until Load has completed. Exchange, symbol and series must all pass
    ''' CheckParameters; otherwise the token is set to 0. The lookup uses the local database or
    ''' gobjUtilityScript, and a missing script also gives 0. An exception keeps the previous token.
    ''' </summary>
    Private Sub PopulateCurrentToken()
        Dim lintExchangeId As Integer
        Dim lobjScript As Security

        If mblnLoadingComplete = True Then
            lintExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange.Text)
            Try
                If CheckParameters(lintExchangeId, txtSymbol.Text, txtSeries.Text) = True Then
                    If gblnLDBAll OrElse gblnLDBSelf Then
                        lobjScript = CType(gobjUtilitySQLScript.GetScript(lintExchangeId, Constants.General.MKT_EQUITY_VALUE, txtSymbol.Text, txtSeries.Text), Security)
                    Else
                        lobjScript = CType(gobjUtilityScript.GetScript(lintExchangeId, Constants.General.MKT_EQUITY_VALUE, txtSymbol.Text, txtSeries.Text), Security)
                    End If
                    If lobjScript Is Nothing Then
                        mintToken = 0
                    Else
                        mintToken = lobjScript.Id
                    End If
                Else
                    mintToken = 0
                End If
            Catch ex As Exception
                Debug.WriteLine("Error in Current Token" + ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rejects a non-positive exchange id and a blank symbol or series, so lookups run only on
    ''' complete input.
    ''' </summary>
    Private Function CheckParameters(ByVal pintExchangeId As Integer, ByVal pstrSymbol As String, ByVal pstrSeries As String) As Boolean

        If pintExchangeId <= 0 Then
            Return False
        ElseIf pstrSymbol.Trim.Length = 0 OrElse pstrSeries.Trim.Length = 0 Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Each keystroke in symbol or series repeats the token lookup.
    ''' </summary>
    Private Sub txtSymbol_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSymbol.TextChanged
        PopulateCurrentToken()
    End Sub

    Private Sub txtSeries_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries.TextChanged
        PopulateCurrentToken()
    End Sub


End Class
End Namespace
