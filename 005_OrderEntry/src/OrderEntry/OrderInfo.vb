' Holds one order's fields as strings and flags, and keeps a typed list of such orders. Setters
' turn null into an empty string and mostly trim. The Exchange, Destination, Market,
' BuySellIndicator, OrderRetentionStatus and BookType setters translate known code values from
' Constants.General into their display form, mostly through gobjUtilityEMS. Key goes the other
' way: it turns the stored exchange and market back into ids to build a composite lookup string.
' The order is checked for an entered transaction password, prompting through frmLockTerminal when
' none is held, and a short status message is built from Mode.
Namespace OrderEntry
Public Class OrderInfo
    Private mintMode As Integer
    ''' <summary>
    ''' Feeds Key: a value of zero or below makes Key return an empty string.
    ''' </summary>
    Private mlngToken As Long
    Private mstrBuySellIndicator As String = ""
    ''' <summary>
    ''' Backing store shared by both Exchange and Destination, so setting either one overwrites the
    ''' other.
    ''' </summary>
    Private mstrExchange As String = ""
    Private mstrMarket As String = ""
    Private mstrVolume As String = ""
    Private mstrVolumeRemaining As String = ""
    Private mstrDisclosedVolume As String = ""
    Private mstrPrice As String = ""
    Private mstrTriggerPrice As String = ""
    Private mstrBackOfficeId As String = ""
    Private mstrUserId As String = ""
    Private mstrLoginId As String = ""
    Private mstrOrderType As String = ""
    Private mstrBookType As String = ""
    Private mstrKey As String = ""
    ''' <summary>
    ''' Has no initial value, so MWLegID returns Nothing until it is assigned, unlike the string
    ''' fields around it.
    ''' </summary>
    Private mstrMWLegID As String
    Private mstrOrderRetentionStatus As String = ""
    Private mblnImmediateOrCancel As Boolean

    Private mstrOrderId As String = ""
    Private mstrOrderNumber As String = ""

    Private mstrRowState As String = ""
    Private mstrTransactionCode As String = ""
    Private mstrSource As String = ""
    Private mblnUsedForBulkOrders As Boolean = False

    Public Property Mode() As Integer
        Get
            Return mintMode
        End Get
        Set(ByVal Value As Integer)
            mintMode = Value
        End Set
    End Property

    Public Property Token() As Long
        Get
            Return mlngToken
        End Get
        Set(ByVal Value As Long)
            mlngToken = Value
        End Set
    End Property

    Public Property UsedForBulkOrders() As Boolean
        Get
            Return mblnUsedForBulkOrders
        End Get
        Set(ByVal Value As Boolean)
            mblnUsedForBulkOrders = Value
        End Set
    End Property

    ''' <summary>
    ''' A trimmed value equal to BUY_VALUE or SELL_VALUE is stored as the BUY or SELL form. Anything
    ''' else, including an already translated value, is kept as trimmed text, so assigning the
    ''' getter's result back leaves it unchanged.
    ''' </summary>
    Public Property BuySellIndicator() As String
        Get
            Return mstrBuySellIndicator
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value.Trim() = Constants.General.BUY_VALUE Then
                mstrBuySellIndicator = Constants.General.BUY
            ElseIf Value.Trim() = Constants.General.SELL_VALUE Then
                mstrBuySellIndicator = Constants.General.SELL
            Else : mstrBuySellIndicator = Value.Trim()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writes the same field as Exchange. The first four code comparisons use the untrimmed value
    ''' and the fallback stores it untrimmed, while the MCX, GBOT and USE checks compare the trimmed
    ''' value.
    ''' </summary>
    Public Property Destination() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            If Value = Constants.General.EX_BSE_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE)
            ElseIf Value = Constants.General.EX_NORVEVO_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
            ElseIf Value = Constants.General.EX_NCDEX_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE)
            ElseIf Value = Constants.General.EX_NMCE_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE)

            ElseIf Value.Trim() = Constants.General.EX_MCX_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE)

            ElseIf Value.Trim() = Constants.General.EX_GBOT_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_GBOT_VALUE)
            ElseIf Value.Trim() = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                mstrExchange = Constants.General.EX_USE
            Else : mstrExchange = Value
            End If
        End Set
    End Property

    Public Property Exchange() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            ' Every comparison and the fallback use the trimmed value, so " x " and "x" give the
            ' same stored exchange.
            If Value Is Nothing Then Value = ""

            If Value.Trim() = Constants.General.EX_BSE_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_BSE_VALUE)
            ElseIf Value.Trim() = Constants.General.EX_NORVEVO_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NORVEVO_VALUE)
            ElseIf Value.Trim() = Constants.General.EX_NCDEX_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NCDEX_VALUE)
            ElseIf Value.Trim() = Constants.General.EX_NMCE_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_NMCE_VALUE)

            ElseIf Value.Trim() = Constants.General.EX_MCX_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_MCX_VALUE)

            ElseIf Value.Trim() = Constants.General.EX_GBOT_VALUE Then
                mstrExchange = gobjUtilityEMS.GetExchangeString(Constants.General.EX_GBOT_VALUE)
            ElseIf Value.Trim() = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) Then
                mstrExchange = Constants.General.EX_USE
            Else : mstrExchange = Value.Trim()
            End If
        End Set
    End Property

    Public Property Market() As String
        Get
            Return mstrMarket
        End Get
        Set(ByVal Value As String)
            ' Known market code values become the display string from
            ' gobjUtilityEMS.GetMarketString. Key later turns that string back into an id with
            ' GetMarketId.
            If Value Is Nothing Then Value = ""
            If Value.Trim() = Constants.General.MKT_EQUITY_VALUE Then
                mstrMarket = gobjUtilityEMS.GetMarketString(Constants.General.MKT_EQUITY_VALUE)
            ElseIf Value.Trim() = Constants.General.MKT_DERIVATIVE_VALUE Then
                mstrMarket = gobjUtilityEMS.GetMarketString(Constants.General.MKT_DERIVATIVE_VALUE)
            ElseIf Value.Trim() = Constants.General.MKT_CURRENCY_VALUE Then
                mstrMarket = gobjUtilityEMS.GetMarketString(Constants.General.MKT_CURRENCY_VALUE)

            ElseIf Value.Trim() = Constants.General.MKT_COMMODITIES_VALUE Then
                mstrMarket = gobjUtilityEMS.GetMarketString(Constants.General.MKT_COMMODITIES_VALUE)
            Else
                mstrMarket = Value.Trim()
            End If
        End Set
    End Property

    Public Property Volume() As String
        Get
            Return mstrVolume
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrVolume = Value.Trim()
        End Set
    End Property

    Public Property VolumeRemaining() As String
        Get
            Return mstrVolumeRemaining
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrVolumeRemaining = Value.Trim()
        End Set
    End Property

    Public Property DisclosedVolume() As String
        Get
            Return mstrDisclosedVolume
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrDisclosedVolume = Value.Trim()
        End Set
    End Property

    Public Property Price() As String
        Get
            Return mstrPrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            ' A lone "/" is treated as zero price. For example "/" is stored as "0.00", and "
            ' 12.50 " is stored as "12.50". No numeric check is made.
            If Value.Trim() = "/" Then
                Value = "0.00"
            End If
            mstrPrice = Value.Trim()
        End Set
    End Property

    Public Property TriggerPrice() As String
        Get
            Return mstrTriggerPrice
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrTriggerPrice = Value.Trim()
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrBackOfficeId = Value.Trim()
        End Set
    End Property

    Public Property OrderRetentionStatus() As String
        Get
            Return mstrOrderRetentionStatus
        End Get
        Set(ByVal Value As String)
            ' The code value comparisons use the untrimmed value, so a padded code does not match
            ' and is stored trimmed as given.
            If Value Is Nothing Then Value = ""

            If Value = Constants.General.EOSESS_VALUE Then
                mstrOrderRetentionStatus = Constants.General.EOSESS
            ElseIf Value = Constants.General.EOTODY_VALUE Then
                mstrOrderRetentionStatus = Constants.General.EOTODY
            ElseIf Value = Constants.General.EOSTLM_VALUE Then
                mstrOrderRetentionStatus = Constants.General.EOSTLM
            Else : mstrOrderRetentionStatus = Value.Trim()
            End If
        End Set
    End Property

    Public Property OrderId() As String
        Get
            Return mstrOrderId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderId = Value.Trim()
        End Set
    End Property

    Public Property OrderNumber() As String
        Get
            Return mstrOrderNumber
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderNumber = Value.Trim()
        End Set
    End Property

    Public Property RowState() As String
        Get
            Return mstrRowState
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrRowState = Value.Trim()
        End Set
    End Property

    Public Property TransactionCode() As String
        Get
            Return mstrTransactionCode
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrTransactionCode = Value.Trim()
        End Set
    End Property

    Public Property Source() As String
        Get
            Return mstrSource
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrSource = Value.Trim()
        End Set
    End Property

    Public Property ImmediateOrCancel() As Boolean
        Get
            Return mblnImmediateOrCancel
        End Get
        Set(ByVal Value As Boolean)
            mblnImmediateOrCancel = Value
        End Set
    End Property

    Public Property UserId() As String
        Get
            Return mstrUserId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrUserId = Value.Trim()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrLoginId = Value.Trim()
        End Set
    End Property

    Public Property OrderType() As String
        Get
            Return mstrOrderType
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = ""
            mstrOrderType = Value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' No null guard here. The RL and SL code values become the ORDER_TYPE_RL or ORDER_TYPE_SL
    ''' form, and any other value is stored exactly as passed.
    ''' </summary>
    Public Property BookType() As String
        Get
            Return mstrBookType
        End Get
        Set(ByVal Value As String)
            If Value = Constants.General.ORDER_TYPE_RL_VALUE Then
                mstrBookType = Constants.General.ORDER_TYPE_RL
            ElseIf Value = Constants.General.ORDER_TYPE_SL_VALUE Then
                mstrBookType = Constants.General.ORDER_TYPE_SL
            Else : mstrBookType = Value
            End If
        End Set
    End Property

    Public Property Key() As String
        Get
            ' The key is rebuilt on every read, so a value given through the setter is replaced.
            ' For example Token 1234 gives "1234^" + exchange id + "^" + market id, with both ids
            ' taken from the stored display strings. Token 0 gives "".
            If mlngToken > 0 Then
                mstrKey = mlngToken & "^" & gobjUtilityEMS.GetExchangeId(mstrExchange) & "^" & gobjUtilityEMS.GetMarketId(mstrMarket)
            Else
                mstrKey = ""
            End If
            Return mstrKey
        End Get
        Set(ByVal Value As String)
            mstrKey = Value
        End Set
    End Property

    Public Property MWLegID() As String
        Get
            Return mstrMWLegID
        End Get
        Set(ByVal Value As String)
            mstrMWLegID = Value
        End Set
    End Property

    ''' <summary>
    ''' Modes 1 and 3 give " Order Submitted", mode 2 gives the modification text, and any other
    ''' mode gives an empty string. Both texts keep their leading space.
    ''' </summary>
    Public Function GetFakeMessage() As String
        Dim lsbFakeMessage As New System.Text.StringBuilder

        If Mode = 1 OrElse Mode = 3 Then
            lsbFakeMessage.Append(" Order Submitted")
        ElseIf Mode = 2 Then
            lsbFakeMessage.Append(" Order Submitted For Modification ")
        End If
        Return lsbFakeMessage.ToString
    End Function

    ''' <summary>
    ''' The dialog opens only when the global gstrTransactionPwd is empty. The result is judged
    ''' afterwards from that same global, so it is True only when a password is held once the dialog
    ''' has closed, or was already held.
    ''' </summary>
    Public Function ValidateTransactionPwd() As Boolean
        Dim bolReturn As Boolean = False
        If gstrTransactionPwd = "" Then
            Dim objfrmLockTerminal As New frmLockTerminal
            objfrmLockTerminal.TransactionPwdValidation = True
            objfrmLockTerminal.ShowDialog()
            ' The dialog is disposed straight after ShowDialog returns, because a modal form is
            ' not disposed on close.
            objfrmLockTerminal.Dispose()
            objfrmLockTerminal = Nothing

        End If
        If gstrTransactionPwd <> "" Then
            bolReturn = True
        End If
        Return bolReturn
    End Function
End Class

''' <summary>
''' CollectionBase list restricted by its members to OrderInfo items. Add places at the end, and
''' index access is range-checked.
''' </summary>
Public Class OrderInfoCollection
    Inherits CollectionBase
    Public Sub Add(ByRef pobjOrderInfo As OrderInfo)
        List.Add(pobjOrderInfo)
    End Sub

    Public Sub Remove(ByVal pintIndex As Integer)
        ' Out-of-range indexes, including any index on an empty list, raise a plain Exception
        ' rather than ArgumentOutOfRangeException.
        If pintIndex < 0 OrElse pintIndex > Count - 1 Then
            Throw New Exception("Index not Valid")
        End If
        List.RemoveAt(pintIndex)
    End Sub

    Default Public ReadOnly Property Item(ByVal pintIndex As Integer) As OrderInfo
        Get
            If pintIndex < 0 OrElse pintIndex > Count - 1 Then
                Throw New Exception("Index not Valid")
            End If
            ' The cast holds because Add is the only way items enter through this type's own
            ' members.
            Return CType(List.Item(pintIndex), OrderInfo)
        End Get
    End Property
End Class
End Namespace
