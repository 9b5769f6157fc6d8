' Copies selected positions of a split trade message into private fields and then turns those
' fields into a one-line, human-readable notice. SetTradeMessage reads the array only when entry
' 19 carries the trade-confirmation or stop-notification code. GetMessage later branches on that
' stored code to choose the wording and field order. GetScriptDescription builds the instrument
' part of the text, and GetTransactionMsg supplies the label. The fields are shared between these
' calls, so SetTradeMessage must run first, and the fields keep their values until the next
' accepted message.
Imports Utilities
Imports Constants
Imports Constants.StockConstants
Imports Constants.General

Namespace LDB
Public Class TradeMessageProcessor
    Private mlngTradeId As Long
    Private mintExchangeId As Integer
    Private mlngTransactionCode As Long
    Private mstrOrderNo As String
    Private mstrOrderTime As String
    Private mstrTradeNo As String
    Private mstrTradeTime As String
    Private mlngQuantity As Long
    Private mdblPrice As Double
    Private mlngAmount As String
    Private mlngVolumeFilledToday As Long
    Private mlngOriginalVolumne As Long
    Private mlngDisclosedVolume As Long
    Private mstrErrorMsg As String
    Private mstrAdminBackOfficeId As String
    Private mstrForLoginId As String
    Private mstrLoginId As String

    ''' <summary>
    ''' Used directly as an index into BuySell, so it must be between 0 and 4 or the lookup in
    ''' GetMessage throws.
    ''' </summary>
    Private mintBuySell As Integer
    Private mintSegmentId As Integer


    Private mstrInstrumentType As String
    Private mstrSymbol As String
    Private mstrSeries As String
    ''' <summary>
    ''' Holds -1 when the message leaves the expiry blank.
    ''' </summary>
    Private mlngExpiryDate As Long
    Private mstrOptionType As String
    ''' <summary>
    ''' Holds 0 when the message leaves the strike blank, which keeps it out of the scrip text.
    ''' </summary>
    Private mlngStrikePrice As Long
    Private mdblTriggerPrice As Long

    ''' <summary>
    ''' Index 0 is empty, so a side of 0 adds nothing but the surrounding spaces.
    ''' </summary>
    Dim BuySell() As String = {"", "Buy", "Sell", "BOUGHT", "SOLD"}

    Private mstrMessage As String

    Public Function SetTradeMessage(ByVal pstrTradeMsgArr As String()) As Object
        ' Any other code leaves every field as the previous accepted message set it. The array
        ' must hold at least 52 entries, because index 51 is read below.
        If pstrTradeMsgArr(19) = StockConstants.TRADE_CONFIRMATION Or pstrTradeMsgArr(19) = StockConstants.ON_STOP_NOTIFICATION Then
            ' These entries land in numeric fields, so they must hold text that converts to a
            ' number.
            mintBuySell = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(24))
            mintExchangeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(2))
            mintSegmentId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(4))
            mstrInstrumentType = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(10))
            mstrSymbol = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(11))
            mstrSeries = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(12))
            ' A blank expiry is written back into the caller's array as "-1" so that Long.Parse
            ' succeeds. For example, "" becomes -1, and GetScriptDescription then appends a date
            ' only if GetStringDate gives non-empty text for -1.
            If LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(13)) = "" Then pstrTradeMsgArr(13) = "-1"
            mlngExpiryDate = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(13)))
            mstrOptionType = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(15))
            ' A blank strike becomes "0" in the caller's array, so it parses to 0 and fails the ">
            ' 0" test in GetScriptDescription.
            If (LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)) = "") Then pstrTradeMsgArr(14) = "0"
            If (LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)) = "") Then pstrTradeMsgArr(14) = "0"

            mlngStrikePrice = Long.Parse(LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(14)))

            mstrAdminBackOfficeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(39))

            ' Both login fields come from entry 22, so the "for" and "Client"/"by" parts of the
            ' text show the same value.
            mstrForLoginId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(22))
            mstrLoginId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(22))

            mlngTradeId = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(1))
            mlngTransactionCode = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(19))

            mstrTradeNo = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(23))

            mlngQuantity = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(25))

            mlngVolumeFilledToday = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(34))

            mlngOriginalVolumne = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(30))

            ' Prices in the currency market are formatted to 4 decimal places, and all others to
            ' 2.
            If (pstrTradeMsgArr(3) = MKT_CURRENCY_VALUE) Then
                mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrTradeMsgArr(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 4, "")
            Else
                mdblPrice = LocalDbUtilitySQL.GetFormattedValue(pstrTradeMsgArr(26), ScreensConstants.DataType.DATA_TYPE_DOUBLE, 2, "")
            End If

            mstrOrderNo = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(27))

            mstrOrderTime = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(35))
            ' No separate trade time is read; the order time at entry 35 serves as both.
            mstrTradeTime = mstrOrderTime

            mstrErrorMsg = LocalDbUtilitySQL.GetStringValue(pstrTradeMsgArr(51))

        End If
    End Function

    Public Function GetMessage() As String
        Dim lstrMsg As New System.Text.StringBuilder
        ' The confirmation layout names the exchange three times and the side twice. It ends with
        ' the filled and original volumes, for example "Traded : 40 out of 100".
        If mlngTransactionCode = StockConstants.TRADE_CONFIRMATION Then
            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))
            lstrMsg.Append(": ")
            lstrMsg.Append(GetTransactionMsg(mlngTransactionCode))
            lstrMsg.Append(" ")
            lstrMsg.Append(BuySell(mintBuySell))
            lstrMsg.Append(" ")

            lstrMsg.Append(" Scrip: ")
            lstrMsg.Append(GetScriptDescription)

            lstrMsg.Append(" Qty: ")
            lstrMsg.Append(mlngQuantity)

            lstrMsg.Append(" at Price : ")
            lstrMsg.Append(mdblPrice)
            lstrMsg.Append(" ")
            lstrMsg.Append(" for ")
            lstrMsg.Append(mstrForLoginId)
            lstrMsg.Append(" Client ")
            lstrMsg.Append(mstrLoginId)
            lstrMsg.Append(" ")
            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))

            lstrMsg.Append(" Trd No: ")
            lstrMsg.Append(mstrTradeNo)

            lstrMsg.Append(" ")
            lstrMsg.Append(BuySell(mintBuySell))
            lstrMsg.Append(" against ")
            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))

            lstrMsg.Append(" Ord No. : ")
            lstrMsg.Append(mstrOrderNo)

            ' The time is added only when it is non-null and not blank after trimming, so a
            ' missing time leaves no empty " placed at " label.
            If Not mstrTradeTime Is Nothing Then
                If mstrTradeTime.Trim.Length > 0 Then
                    lstrMsg.Append(" placed at ")
                    lstrMsg.Append(mstrTradeTime)
                End If
            End If
            lstrMsg.Append(" Traded : ")
            lstrMsg.Append(mlngVolumeFilledToday)
            lstrMsg.Append(" out of ")
            lstrMsg.Append(mlngOriginalVolumne)
            Return lstrMsg.ToString
        ElseIf mlngTransactionCode = StockConstants.ON_STOP_NOTIFICATION Then
            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))
            lstrMsg.Append(": ")
            lstrMsg.Append(GetTransactionMsg(mlngTransactionCode))

            lstrMsg.Append(": ")
            lstrMsg.Append(BuySell(mintBuySell))

            lstrMsg.Append(": ")
            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))

            lstrMsg.Append(" Ord No. : ")
            lstrMsg.Append(mstrOrderNo)

            If Not mstrTradeTime Is Nothing Then
                If mstrTradeTime.Trim.Length > 0 Then
                    lstrMsg.Append(" Time: ")
                    lstrMsg.Append(mstrTradeTime)
                End If
            End If

            lstrMsg.Append(" Scrip: ")
            lstrMsg.Append(GetScriptDescription)

            lstrMsg.Append(" Qty: ")
            lstrMsg.Append(mlngQuantity)

            lstrMsg.Append(" at Price : ")
            lstrMsg.Append(mdblPrice)

            lstrMsg.Append(" for ")
            lstrMsg.Append(mstrForLoginId)

            lstrMsg.Append(" by ")
            lstrMsg.Append(mstrLoginId)

            Return lstrMsg.ToString
        ElseIf mlngTransactionCode = 1111 Then

            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))
            lstrMsg.Append(": ")
            lstrMsg.Append(GetTransactionMsg(mlngTransactionCode))

            lstrMsg.Append(" ")
            lstrMsg.Append(BuySell(mintBuySell))

            lstrMsg.Append(": ")
            lstrMsg.Append(gobjLDBUtilityEMS.GetExchangeString(mintExchangeId))

            lstrMsg.Append(" Ord No. : ")
            lstrMsg.Append(mstrOrderNo)

            If Not mstrTradeTime Is Nothing Then
                If mstrTradeTime.Trim.Length > 0 Then
                    lstrMsg.Append(" Time: ")
                    lstrMsg.Append(mstrTradeTime)
                End If
            End If

            lstrMsg.Append(" Scrip: ")
            lstrMsg.Append(GetScriptDescription)

            lstrMsg.Append(" Qty: ")
            lstrMsg.Append(mlngQuantity)

            lstrMsg.Append(" at Price : ")
            lstrMsg.Append(mdblPrice)

            lstrMsg.Append(" from ")
            lstrMsg.Append(mstrForLoginId)

            lstrMsg.Append(" to ")
            lstrMsg.Append(mstrLoginId)

            Return lstrMsg.ToString

        Else
        End If
    End Function

    ''' <summary>
    ''' The labels carry their own leading and trailing spaces, so joined with ": " or " " they
    ''' produce double spaces in the text. The method reads no instance state, which is why it can
    ''' be Shared.
    ''' </summary>
    Private Shared Function GetTransactionMsg(ByVal plngTransactionCode As Long) As String
        Select Case (plngTransactionCode)
            Case StockConstants.TRADE_CONFIRMATION
                Return " Trade Confirmation "
            Case StockConstants.ON_STOP_NOTIFICATION
                Return " StopLoss Trigger "
            Case 1111
                Return " Trade Modification "
            Case Else
        End Select
    End Function

    Private Enum MESSAGE_TYPE
        INTERACTIVE = 1
        BROADCAST
        ADMIN
        ALERT

        ALL_CLIENTS = -1
    End Enum

    ''' <summary>
    ''' Members after EQUITY count up implicitly as 2, 3 and 4. Only EQUITY is compared, so every
    ''' other segment value takes the derivative-style description.
    ''' </summary>
    Private Enum SEGMENT_ID
        EQUITY = 1
        DERIVATIVE
        FUTURE
        OPTIONS
    End Enum

    ''' <summary>
    ''' An equity gives "symbol - series", or the symbol alone when the series is empty, so "ABC"
    ''' with series "EQ" gives "ABC - EQ". Any other segment starts with "instrument - symbol" and
    ''' then appends the expiry date, the strike and the option type, each only when present.
    ''' </summary>
    Private Function GetScriptDescription() As String
        If mintSegmentId = SEGMENT_ID.EQUITY Then
            If mstrSeries <> "" Then
                Return mstrSymbol & " - " & mstrSeries
            Else
                Return mstrSymbol
            End If
        Else
            Dim lstrSymbol As String
            lstrSymbol = mstrInstrumentType & " - " & mstrSymbol

            ' The expiry text is added only when GetStringDate returns non-empty text for the
            ' stored number, which may be -1 after a blank expiry.
            If LocalDbUtilitySQL.GetStringDate(mlngExpiryDate) <> "" Then
                lstrSymbol = lstrSymbol & " - " & LocalDbUtilitySQL.GetStringDate(mlngExpiryDate)
            End If

            ' Requiring a strike above 0 drops the 0 that a blank strike is parsed to.
            If mlngStrikePrice > 0 Then
                lstrSymbol = lstrSymbol & " - " & mlngStrikePrice
            End If

            If mstrOptionType <> "" Then
                lstrSymbol = lstrSymbol & " - " & mstrOptionType
            End If
            Return lstrSymbol
        End If
    End Function
End Class
End Namespace
