' Turns one order message, already split into a string array, into a single line of display text.
' SetOrderMessage reads fixed array positions into private fields, filling blank numeric fields
' with defaults first. GetMessage then builds the text from those fields, so SetOrderMessage must
' run first on the same instance. GetMessage uses GetTransactionMsg to pick a label,
' GetScriptDescription to describe the instrument and DetermineDateBasedOnExchange for the
' good-till date.
Imports Utilities.ScreensConstants
Imports Utilities.UtilitiesHelper
Imports Utilities.LocalDbUtilitySQL
Imports System.Text
Imports GetDataForStocks.ModuleGetDataForStocks
Imports GetDataForStocks

Namespace LDB


Public Class OrderMessageProcessor
    ''' <summary>
    ''' GetScriptDescription compares mintSegmentId with these values: EQUITY is 1, and DERIVATIVE,
    ''' FUTURE and OPTIONS follow as 2, 3 and 4.
    ''' </summary>
    Private Enum SEGMENT_ID
        EQUITY = 1
        DERIVATIVE
        FUTURE
        OPTIONS
    End Enum

    Private Enum MESSAGE_TYPE
        INTERACTIVE = 1
        BROADCAST
        ADMIN
        ALERT
        ALL_CLIENTS = -1
    End Enum

    ''' <summary>
    ''' Several members share a value (2101, 2118, 2102, and 2222 for both TRADE_CONFIRMATION and
    ''' MBP_BROADCAST), so a Select Case cannot tell them apart; GetTransactionMsg names none of
    ''' them, and they produce no message text.
    ''' </summary>
    Private Enum TRANSACTION_CODE

        ORDER_ENTRY_REQUEST = 2000
        ORDER_ENTRY_REJECTION = 2231
        ORDER_ENTRY_CONFIRMATION = 2073
        ORDER_PRICE_CONFIRMATION = 2012
        ORDER_MODIFICATION_REQUEST = 2040
        ORDER_MODIFICATION_REJECTION = 2042
        ORDER_MODIFICATION_CONFIRMATION = 2074
        ORDER_CANCELLATION_REQUEST = 2070
        ORDER_CANCELLATION_REJECTION = 2072
        ORDER_CANCELLATION_CONFIRMATION = 2075
        SPREAD_ORDER_ENTRY_REQUEST = 2101
        SPREAD_ORDER_ENTRY_REJECTION = 2101
        SPREAD_ORDER_ENTRY_CONFIRMATION = 2101
        SPREAD_ORDER_MODIFICATION_REQUEST = 2118
        SPREAD_ORDER_MODIFICATION_REJECTION = 2118
        SPREAD_ORDER_MODIFICATION_CONFIRMATION = 2118
        TWO_LEGGED_ORDER_ENTRY_REQUEST = 2102
        TWO_LEGGED_ORDER_ENTRY_REJECTION = 2102
        TWO_LEGGED_ORDER_ENTRY_CONFIRMATION = 2102
        SENT_TO_FREEZE = 2170
        TRADE_CONFIRMATION = 2222
        ON_STOP_NOTIFICATION = 2212
        MBP_BROADCAST = 2222
        USER_ALERT_MESSAGE = 63
        SYSTEM_ERROR = 9999
        SYSTEM_ERROR_MESSAGE_NO = 65535

    End Enum




    Private mintExchangeId As Integer
    Private mlngTransactionCode As Long
    Private mstrOrderNo As String
    Private mstrOrderTime As String
    Private mlngQuantity As Long
    Private mdblPrice As Double
    Private mlngDisclosedVolume As Long
    Private mlngGoodTillDate As Long
    Private mstrErrorMsg As String
    Private mstrAdminBackOfficeId As String
    Private mstrForLoginId As String
    Private mstrLoginId As String
    Private mintBuySell As Integer
    Private mintSegmentId As Integer
    Private mstrInstrumentType As String
    Private mstrSymbol As String
    Private mstrSeries As String
    Private mlngExpiryDate As Long
    Private mstrOptionType As String
    Private mlngStrikePrice As Long
    Private mdblTriggerPrice As Double
    Private mstrReason As String = ""
    ''' <summary>
    ''' Indexed directly by mintBuySell, so that field must be 0 to 4; any other value makes
    ''' GetMessage throw IndexOutOfRangeException.
    ''' </summary>
    Private BuySell() As String = {"", "Buy", "Sell", "BOUGHT", "SOLD"}


    ''' <summary>
    ''' Blank fields at positions 14, 15, 27, 32 and 48 are overwritten in the caller's own array
    ''' before parsing. Long.Parse and CLng still throw if positions 1, 14, 15, 25, 27 or 48 hold
    ''' non-numeric text, and a short array throws on any index read.
    ''' </summary>
    Public Function SetOrderMessage(ByVal pstrOrderMsgArr() As String)


        mintBuySell = GetStringValue(pstrOrderMsgArr(24))
        mintExchangeId = GetStringValue(pstrOrderMsgArr(3))
        Dim strSegment As String = GetStringValue(pstrOrderMsgArr(4))
        mintSegmentId = GetStringValue(pstrOrderMsgArr(5))
        mstrInstrumentType = GetStringValue(pstrOrderMsgArr(11))
        mstrSymbol = GetStringValue(pstrOrderMsgArr(12))
        mstrSeries = GetStringValue(pstrOrderMsgArr(13))
        ' An empty expiry becomes -1 rather than 0, so GetScriptDescription receives -1 when no
        ' expiry was sent.
        If GetStringValue(pstrOrderMsgArr(14)) = "" Then pstrOrderMsgArr(14) = "-1"
        mlngExpiryDate = Long.Parse(GetStringValue(pstrOrderMsgArr(14)))
        mstrOptionType = GetStringValue(pstrOrderMsgArr(16))
        If GetStringValue(pstrOrderMsgArr(15)) = "" Then pstrOrderMsgArr(15) = "0"
        If GetStringValue(pstrOrderMsgArr(15)) = "" Then pstrOrderMsgArr(15) = "0"
        mlngStrikePrice = Long.Parse(GetStringValue(pstrOrderMsgArr(15)))

        If GetStringValue(pstrOrderMsgArr(32)) = "" Then
            pstrOrderMsgArr(32) = "0"
        End If
        If strSegment = Constants.General.MKT_CURRENCY_VALUE Then
            mdblTriggerPrice = GetFormattedValue(pstrOrderMsgArr(32), DataType.DATA_TYPE_DOUBLE, 4, "")
        Else
            mdblTriggerPrice = GetFormattedValue(pstrOrderMsgArr(32), DataType.DATA_TYPE_DOUBLE, 2, "")
        End If
        mstrAdminBackOfficeId = GetStringValue(pstrOrderMsgArr(58))
        ' Both login fields read position 20, so the " for " and " Client " parts of the message
        ' always show the same id.
        mstrForLoginId = GetStringValue(pstrOrderMsgArr(20))
        mstrLoginId = GetStringValue(pstrOrderMsgArr(20))
        mlngTransactionCode = CLng(GetStringValue(pstrOrderMsgArr(1)))
        mstrOrderNo = GetStringValue(pstrOrderMsgArr(22))
        ' For BSE the raw time at position 39 is shifted by subtracting EXPIRY_DATE_OFFSET and
        ' adding a fixed 19800 before formatting. Other exchanges format the raw value unchanged.
        If mintExchangeId = Constants.StockConstants.BSE Then
            mstrOrderTime = GetFormattedValue((Long.Parse(pstrOrderMsgArr(39)) - Constants.StockConstants.EXPIRY_DATE_OFFSET) + 19800L, DataType.DATA_TYPE_DATE_TIME, 0, "")
        Else
            mstrOrderTime = GetFormattedValue(pstrOrderMsgArr(39), DataType.DATA_TYPE_DATE_TIME, 0, "")
        End If
        mlngQuantity = CLng(GetStringValue(pstrOrderMsgArr(25)))
        If pstrOrderMsgArr(4) = Constants.General.MKT_CURRENCY_VALUE Then
            mdblPrice = GetFormattedValue(pstrOrderMsgArr(31), DataType.DATA_TYPE_DOUBLE, 4, "")
        Else
            mdblPrice = GetFormattedValue(pstrOrderMsgArr(31), DataType.DATA_TYPE_DOUBLE, 2, "")
        End If

        If GetStringValue(pstrOrderMsgArr(27)) = "" Then pstrOrderMsgArr(27) = "0"
        mlngDisclosedVolume = Long.Parse(GetStringValue(pstrOrderMsgArr(27)))
        If GetStringValue(pstrOrderMsgArr(48)) = "" Then pstrOrderMsgArr(48) = "0"
        mlngGoodTillDate = Long.Parse(GetStringValue(pstrOrderMsgArr(48)))
        mstrErrorMsg = GetStringValue(pstrOrderMsgArr(68))
        mstrReason = GetStringValue(pstrOrderMsgArr(59))


    End Function
    ''' <summary>
    ''' Returns an empty string when GetTransactionMsg does not recognise the transaction code.
    ''' Otherwise the text runs in this order: exchange, label, side, order number, time, scrip,
    ''' quantity, price, then the optional parts.
    ''' </summary>
    Public Function GetMessage() As String
        Dim strOrderMsg As New StringBuilder
        Dim strOrderType As New StringBuilder
        strOrderType.Append(GetTransactionMsg(mlngTransactionCode))
        If strOrderType.ToString.Trim.Length > 0 Then
            strOrderMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))
            strOrderMsg.Append(": ")
            strOrderMsg.Append(GetTransactionMsg(mlngTransactionCode))
            strOrderMsg.Append(": ")
            strOrderMsg.Append(BuySell(mintBuySell))
            strOrderMsg.Append(": ")
            strOrderMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))
            strOrderMsg.Append(" Ord No: ")
            strOrderMsg.Append(mstrOrderNo)
            strOrderMsg.Append(" Time: ")
            strOrderMsg.Append(mstrOrderTime)
            strOrderMsg.Append(" Scrip: ")
            strOrderMsg.Append(GetScriptDescription)
            strOrderMsg.Append(" Qty: ")
            strOrderMsg.Append(mlngQuantity)
            strOrderMsg.Append(" at Price : ")
            strOrderMsg.Append(mdblPrice)
            strOrderMsg.Append(" ")
            ' The trigger price and the disclosed quantity are shown only when positive, so the
            ' zeros that replace blank fields leave no trace in the text.
            If mdblTriggerPrice > 0 Then
                strOrderMsg.Append(" Trg Price: ")
                strOrderMsg.Append(mdblTriggerPrice)
            End If

            If mlngDisclosedVolume > 0 Then
                strOrderMsg.Append(" DQ: ")
                strOrderMsg.Append(mlngDisclosedVolume)
            End If
            ' A good-till value of 1 always reads as "Good For Day". A dated GTD is shown only for
            ' segment 2 with a value above 1; for example, 3 displays the server date plus two
            ' days.
            If mlngGoodTillDate = 1 Then
                strOrderMsg.Append(" Good For Day ")
            ElseIf mintSegmentId = 2 And mlngGoodTillDate > 0 Then
                strOrderMsg.Append(" GTD: ")
                strOrderMsg.Append(DetermineDateBasedOnExchange(CInt(mlngGoodTillDate)))
            End If
            ' The error text is appended straight after the previous part with no separator.
            strOrderMsg.Append(mstrErrorMsg)
            ' The back-office id is named only when it is present and differs from the login id.
            If mstrAdminBackOfficeId <> "" Then
                If mstrAdminBackOfficeId <> mstrLoginId Then
                    strOrderMsg.Append(" by ")
                    strOrderMsg.Append(mstrAdminBackOfficeId)
                    strOrderMsg.Append(" ")
                End If
            End If
            strOrderMsg.Append(" for ")
            strOrderMsg.Append(mstrForLoginId)
            strOrderMsg.Append(" Client ")
            strOrderMsg.Append(mstrLoginId)
            strOrderMsg.Append(" Reason : ")
            strOrderMsg.Append(mstrReason)

        End If
        Return strOrderMsg.ToString
    End Function

    ''' <summary>
    ''' Treats the count as inclusive of the server date, so 1 gives the server date itself and 5
    ''' gives four days later. Zero or a negative count gives an empty string. The caller's CInt
    ''' throws OverflowException for values beyond the Integer range.
    ''' </summary>
    Private Shared Function DetermineDateBasedOnExchange(ByVal pintNoOfDays As Integer) As String

        Dim strDateInDisplayFormat As String
        If pintNoOfDays > 0 Then


            Dim dtTempDate As Date = Order.SERVER_DATE
            dtTempDate = dtTempDate.AddDays(pintNoOfDays - 1)
            strDateInDisplayFormat = Format(dtTempDate, Constants.General.CUSTOM_DATE_FORMAT)

            Return strDateInDisplayFormat
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Maps a code to its label. SYSTEM_ERROR shares the "Order Rejection" label with
    ''' ORDER_ENTRY_REJECTION. Modification and cancellation requests, spread and two-legged codes,
    ''' and any other value fall to Case Else.
    ''' </summary>
    Private Shared Function GetTransactionMsg(ByVal plngTransactionCode As Long) As String
        Select Case plngTransactionCode
            Case TRANSACTION_CODE.ORDER_ENTRY_REQUEST
                Return "Order Request"
            Case TRANSACTION_CODE.ORDER_ENTRY_REJECTION
                Return "Order Rejection"
            Case TRANSACTION_CODE.ORDER_ENTRY_CONFIRMATION
                Return "Order Confirmation"
            Case TRANSACTION_CODE.ORDER_MODIFICATION_CONFIRMATION
                Return "Order Modification Confirmation"
            Case TRANSACTION_CODE.ORDER_MODIFICATION_REJECTION
                Return "Order Modification Rejection"
            Case TRANSACTION_CODE.ORDER_CANCELLATION_CONFIRMATION
                Return "Order Cancellation Confirmation"
            Case TRANSACTION_CODE.ORDER_CANCELLATION_REJECTION
                Return "Order Cancellation Rejection"
            Case TRANSACTION_CODE.ORDER_PRICE_CONFIRMATION
                Return "Order Price Confirmation"
            Case TRANSACTION_CODE.SENT_TO_FREEZE
                Return "Order To Freeze"
            Case TRANSACTION_CODE.SYSTEM_ERROR
                Return "Order Rejection"
            Case Else
                ' Unknown transaction code sent by exchange. In such a case, no message text is built.
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Equity gives "symbol - series", or the symbol alone when the series is blank. Every other
    ''' segment value, including 0 or values outside the enum, takes the derivative form. That form
    ''' appends the expiry, strike and option type only when each is present.
    ''' </summary>
    Private Function GetScriptDescription() As String
        Dim strTempScriptDescription As String
        Select Case mintSegmentId
            Case SEGMENT_ID.EQUITY
                If mstrSeries <> "" Then
                    GetScriptDescription = mstrSymbol & " - " & mstrSeries
                Else
                    GetScriptDescription = mstrSymbol
                End If
            Case Else
                strTempScriptDescription = mstrInstrumentType & " - " & mstrSymbol
                ' For example, instrument "OPTIDX", symbol "ABC", strike 200 and option type "CE",
                ' with an empty expiry string, give "OPTIDX - ABC - 200 - CE".
                If GetStringDate(mlngExpiryDate) <> "" Then
                    strTempScriptDescription = strTempScriptDescription & " - " & GetStringDate(mlngExpiryDate)
                End If
                If mlngStrikePrice > 0 Then
                    strTempScriptDescription = strTempScriptDescription & " - " & mlngStrikePrice
                End If
                If mstrOptionType <> "" Then
                    strTempScriptDescription = strTempScriptDescription & " - " & mstrOptionType
                End If
                Return strTempScriptDescription


        End Select
    End Function
End Class
End Namespace
