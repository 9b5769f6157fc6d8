' Validates a cash-market order held in the inherited CashOrderInfo properties and sends it either
' as a fixed-width-plus-pipe message over the interactive socket or as a name/value HTTP post.
' SaveOrder drives a three-state flow kept in mintOrderEntryState: it resolves the security, calls
' ValidateOrder, may stop for a confirming call, then checks the transaction password and sends.
' For HTTP, GetNames and GetValues build two parallel arrays indexed by CMBuySellParameters, and
' the reply reaches OrderResponseArrived through a delegate bound in the constructors. OrderSent
' reports a message plus "1" for buy or "2" for sell. The BusinessLogic property must be set
' before validating or sending, since most steps resolve exchange and market ids through its EMS
' member.
Option Explicit On

Imports System.Data.Common
Imports System.Windows.Forms
Imports RecordSplitter
Imports OrderEntry.CashOrderEntry.CMBuySellParameters
Imports System.Text

Namespace OrderEntry
    Public Class CashOrderEntry
        Inherits CashOrderInfo
        ''' <summary>
        ''' Carries a display message and a side code, "1" for buy and "2" for sell. SaveOrder
        ''' raises it after an HTTP send when gblnShowOrderSent is set, and OrderResponseArrived
        ''' raises it for replies not flagged as success.
        ''' </summary>
        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ''' <summary>
        ''' Equals the number of CMBuySellParameters slots, 0 to 33. The arrays built by GetNames
        ''' and GetValues hold 37 elements, so slots 34 to 36 stay Nothing.
        ''' </summary>
        Public Const NO_OF_PARAMETERS As Integer = 34
        ''' <summary>
        ''' Set through the BusinessLogic property. ValidateOrder, GetNames, GetValues and
        ''' sendOrderOverTCP use it without a Nothing check, so it must be assigned before any of
        ''' them runs.
        ''' </summary>
        Dim mobjBusinessLogic As Utilities.BusinessLogic
        ''' <summary>
        ''' Progress of SaveOrder: ValidationRequired until validation passes, SendForConfirmation
        ''' until a send is attempted, then OrderEntered. Nothing in this class moves it backwards,
        ''' so one instance carries one submission.
        ''' </summary>
        Dim mintOrderEntryState As Integer = ORDER_ENTRY_STATE.ValidationRequired
        ''' <summary>
        ''' Shared by every instance. When True, a first successful SaveOrder stops after validation
        ''' and returns True, and only a second call on the same instance performs the send.
        ''' </summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean

        ''' <summary>
        ''' Callback passed to GetDataFromServer for HTTP sends; both constructors bind it to
        ''' OrderResponseArrived.
        ''' </summary>
        Dim mobjMessageArrivedDelegate As HTTPRequestHelper.HTTPHelper.ResponseReturned
        ''' <summary>
        ''' These padded constants are appended verbatim to the fixed-width header in
        ''' sendOrderOverTCP, so each string's length sets the width of its header field. Changing a
        ''' length shifts every later header field.
        ''' </summary>
        Private mstrMsgCode As String = "          "
        Private mstrTblName As String = "Orders                        "
        ''' <summary>
        ''' Order code for new orders; mstrEditOrdercd replaces it when Mode is Edit. The same codes
        ''' appear again, unpadded, in the pipe-delimited body.
        ''' </summary>
        Private mstrAddOrdercd As String = "2000      "
        Private mstrEditOrdercd As String = "2040      "
        Private mstrDirection As String = "1"
        Private mstrIntToken As String = "0         "
        Private mstrISINNo As String = "                              "
        Private mstrInstName As String = "          "
        Private mstrExpDate As String = "0000000000"
        Private mstrStkPrc As String = "00000000000000000000"
        Private mstrOptType As String = "0         "
        Private mstrMsgType As String = " "
        Private mstrFiller As String = "  "
        Private mstrToken2 As String = "0         "
        Private mstrMsgOrgTime As String = "0         "
        Private mstrPurpose As String = "P"

        ''' <summary>
        ''' Slot numbers for the parallel name and value arrays of GetNames and GetValues.
        ''' ValidateOrder also reports the failing field by these numbers through pintPropertyId,
        ''' for example 7 for Volume and 9 for TriggerPrice.
        ''' </summary>
        Enum CMBuySellParameters
            Token = 0
            NorvevoToken = 1
            BseToken = 2
            Destination = 3
            Market = 4
            Symbol = 5
            Series = 6
            Volume = 7
            Price = 8
            TriggerPrice = 9
            DisclosedVolume = 10
            BackOfficeId = 11
            Delivery = 12
            BuySellIndicator = 13
            AlphaChar = 14
            ActualApproverId = 15
            VolumeRemaining = 16
            DisclosedVolumeRemaining = 17
            AdminUsId = 18
            UserId = 19
            LoginId = 20
            BatchOrder = 21
            ProClientIndicator = 22
            ParticipantCode = 23
            IntuitionalClient = 24
            GoodTillDate = 25
            IOC = 26
            TransactionCode = 27
            OrderId = 28
            OrderNumber = 29
            Source = 30
            BookType = 31
            RowState = 32
            Segment = 33
            NO_OF_PARAMETERS = 34
        End Enum
        ''' <summary>
        ''' With None = 0, Add = 1 and Edit = 2, the test Mode &lt;&gt; 2 in ValidateOrder separates
        ''' edits from every other mode.
        ''' </summary>
        Enum MODES
            None
            Add
            Edit
            Arbitrage
        End Enum
        ''' <summary>
        ''' Stored as an Integer in mintOrderEntryState and exposed through OrderEntryState, so a
        ''' caller can tell whether a True from SaveOrder meant validated only (SendForConfirmation)
        ''' or sent (OrderEntered).
        ''' </summary>
        Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
            OrderEntered = 3
        End Enum


        ''' <summary>
        ''' Binds the response callback only; order properties and BusinessLogic keep their defaults
        ''' until the caller sets them.
        ''' </summary>
        Sub New()
            mobjMessageArrivedDelegate = AddressOf OrderResponseArrived
        End Sub

        ''' <summary>
        ''' Copies each public property of the given CashOrderInfo onto this instance by matching
        ''' name, so order data held elsewhere carries into a new entry object. A Nothing argument
        ''' skips the copy. Any exception, for example from a property without a setter, is written
        ''' to Debug and swallowed.
        ''' </summary>
        Public Sub New(ByVal pobjCashOrderInfo As CashOrderInfo)
            Try
                If Not pobjCashOrderInfo Is Nothing Then
                    Dim lobjPropertyInfo As System.Reflection.PropertyInfo
                    Dim larrPropertyInfoCollection() As System.Reflection.PropertyInfo
                    ' GetProperties returns the public properties of the argument's runtime type,
                    ' which may be a subclass of CashOrderInfo with more properties than this
                    ' class.
                    larrPropertyInfoCollection = pobjCashOrderInfo.GetType().GetProperties()

                    Dim lobjPropertyInfoCollectionEntered As System.Reflection.PropertyInfo
                    For Each lobjPropertyInfoCollectionEntered In larrPropertyInfoCollection
                        lobjPropertyInfo = Me.GetType.GetProperty(lobjPropertyInfoCollectionEntered.Name)
                        If lobjPropertyInfo.MemberType = Reflection.MemberTypes.Field OrElse lobjPropertyInfo.MemberType = Reflection.MemberTypes.Property Then
                            If Not lobjPropertyInfo Is Nothing Then
                                lobjPropertyInfo.SetValue(Me, lobjPropertyInfoCollectionEntered.GetValue(pobjCashOrderInfo, Nothing), Nothing)
                            End If
                        End If
                    Next
                End If
                ' The delegate is bound only after the copy completes, inside the same Try, so an
                ' exception while copying leaves it unbound.
                mobjMessageArrivedDelegate = Nothing
                mobjMessageArrivedDelegate = AddressOf OrderResponseArrived

            Catch lex As Exception
                Debug.WriteLine(lex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Assigning Nothing falls back to the global gobjBusinessLogic, so the field ends up
        ''' Nothing only when that global is Nothing too.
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
            End Set
        End Property

        ''' <summary>
        ''' Read-only view of mintOrderEntryState; only SaveOrder changes it.
        ''' </summary>
        Public ReadOnly Property OrderEntryState() As Integer
            Get
                Return mintOrderEntryState
            End Get
        End Property

        ''' <summary>
        ''' Resolves the order's security and rewrites Symbol, Series, Token and AlphaChar from it,
        ''' so validation and sending use the stored values rather than what was typed. It acts only
        ''' when BusinessLogic and its ScriptDetails are set and Market is the equity market;
        ''' SaveOrder calls it in Add mode only.
        ''' </summary>
        Public Sub SetScriptInfoDetails()
            Try
                If Not mobjBusinessLogic Is Nothing Then
                    If Not mobjBusinessLogic.ScriptDetails Is Nothing AndAlso Market.ToUpper = Constants.General.MKT_EQUITY.ToUpper Then
                        ' Cleared first, so when no lookup succeeds SecurityInfo stays Nothing;
                        ' GetValues then leaves the token slots empty and the TCP message cannot
                        ' be built.
                        SecurityInfo = Nothing
                        ' With a symbol, the lookup is by exchange, market, symbol and series,
                        ' with a positive Token as the fallback; with a blank symbol, Token alone
                        ' is used.
                        If Symbol.Trim.Length > 0 Then
                            ' The local script database is queried when gblnLDBAll or gblnLDBSelf
                            ' is set, otherwise the ScriptDetails held by the business logic;
                            ' every lookup in this file makes the same choice.
                            If gblnLDBAll OrElse gblnLDBSelf Then
                                SecurityInfo = gobjUtilitySQLScript.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)), Symbol, Series)
                            Else
                                SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)), Symbol, Series)
                            End If
                            If SecurityInfo Is Nothing AndAlso Token > 0 Then
                                If gblnLDBAll OrElse gblnLDBSelf Then
                                    SecurityInfo = gobjUtilitySQLScript.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)))
                                Else
                                    SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)))
                                End If
                            End If
                        ElseIf Token > 0 Then
                            If gblnLDBAll OrElse gblnLDBSelf Then
                                SecurityInfo = gobjUtilitySQLScript.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)))
                            Else
                                SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market)))
                            End If
                            If SecurityInfo Is Nothing AndAlso Symbol.Trim.Length > 0 Then
                                If gblnLDBAll OrElse gblnLDBSelf Then
                                    SecurityInfo = gobjUtilitySQLScript.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(Market)), Symbol, Series)
                                Else
                                    SecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(Market)), Symbol, Series)
                                End If
                            End If
                        End If
                        If Not SecurityInfo Is Nothing Then
                            Symbol = SecurityInfo.Symbol
                            Series = SecurityInfo.Series
                            Token = SecurityInfo.Id
                            ' Takes the first two characters of the BSE token's text, so token
                            ' 500325 gives "50". A token shorter than two characters makes
                            ' Substring throw; the Catch logs it, and Symbol, Series and Token
                            ' have already been overwritten by then.
                            AlphaChar = SecurityInfo.BSEToken.ToString.Substring(0, 2)
                        End If
                    End If
                End If
            Catch lex As Exception
                Debug.WriteLine("Error in SetScriptInfoDetails" & lex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Checks the order's fields in a fixed sequence and stops at the first failure, returning
        ''' False with the message in pstrError and the failing field's CMBuySellParameters number
        ''' in pintPropertyId (3 exchange, 5 symbol, 7 volume, 8 price, 9 trigger price, 10
        ''' disclosed volume, 11 back office id). pblnAllowQtyAboveMaxQty skips both the maximum and
        ''' the minimum quantity limits, not only the maximum.
        ''' </summary>
        Public Function ValidateOrder(ByRef pstrError As String, Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False) As Boolean
            Dim lstrError As String
            Dim lobjSecurityInfo As Utilities.Security
            Dim lLotSize As Long
            Dim lStockVolume As Long
            If Exchange Is Nothing OrElse Exchange.Length = 0 Then
                lstrError = "Please select a valid exchanage"
                pstrError = lstrError
                pintPropertyId = 3
                Return False
            End If
            Dim lstrSymbol As String = Symbol
            Dim lstrSeries As String = Series
            ' Outside edit mode the security is looked up by symbol and series and must exist. In
            ' edit mode it is looked up by Token and, when found, its symbol and series overwrite
            ' the order's; a miss is not an error but skips the lot and tick checks further down.
            If Mode <> 2 Then
                If gblnLDBSelf OrElse gblnLDBAll Then
                    lobjSecurityInfo = gobjUtilitySQLScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(Market)), lstrSymbol, lstrSeries)
                Else
                    lobjSecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), CInt(mobjBusinessLogic.EMS.GetMarketId(Market)), lstrSymbol, lstrSeries)
                End If
                If lobjSecurityInfo Is Nothing Then
                    lstrError = "Symbol not found"
                    pstrError = lstrError
                    pintPropertyId = 5
                    Return False
                End If
            Else
                If gblnLDBSelf OrElse gblnLDBAll Then
                    lobjSecurityInfo = gobjUtilitySQLScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, CInt(mobjBusinessLogic.EMS.GetMarketId(Market)))
                Else
                    lobjSecurityInfo = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, CInt(mobjBusinessLogic.EMS.GetMarketId(Market)))
                End If
                If Not lobjSecurityInfo Is Nothing Then
                    lstrSymbol = lobjSecurityInfo.Symbol
                    lstrSeries = lobjSecurityInfo.Series
                    Symbol = lobjSecurityInfo.Symbol
                    Series = lobjSecurityInfo.Series
                End If
            End If
            ' The shared validators return the text Success when a value passes and an error
            ' message otherwise; each check here compares the result trimmed and
            ' case-insensitively.
            lstrError = Utilities.UtilityValidateChar.ValidateVolume(Volume, 9999999999, 1, 0, False)
            If lstrError.Trim.ToUpper <> "Success".ToUpper Then
                lstrError = "Volume : " & lstrError
                pstrError = lstrError
                pintPropertyId = 7
                Return False
            End If
            ' The global limits are strings and apply only when IsNumeric accepts them, so an
            ' empty setting turns the limit off. Both limits compare against the whole Volume, not
            ' lots.
            If IsNumeric(gstrMaxOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                If CLng(gstrMaxOrderQuantity) < Long.Parse(Volume) Then
                    lstrError = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                    pstrError = lstrError
                    pintPropertyId = 7
                    Return False
                End If
            End If
            If IsNumeric(gstrMinOrderQuantity) AndAlso pblnAllowQtyAboveMaxQty = False Then
                If CLng(gstrMinOrderQuantity) > Long.Parse(Volume) Then
                    lstrError = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                    pstrError = lstrError
                    pintPropertyId = 7
                    Return False
                End If
            End If

            If lobjSecurityInfo IsNot Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE Then
                    lLotSize = lobjSecurityInfo.BSEBoardLotQuantity
                Else
                    lLotSize = lobjSecurityInfo.NORVEVOBoardLotQuantity
                End If
                ' A blank volume leaves lStockVolume at 0, which passes the lot test because 0 Mod
                ' n is 0.
                If Volume IsNot Nothing AndAlso Volume.Trim.Length > 0 Then
                    lStockVolume = CLng(Volume)
                End If
                ' A lot size of 0 skips the check, which also keeps Mod from dividing by zero.
                ' With a lot of 50, a quantity of 150 passes and 120 fails. BSE orders use the BSE
                ' board lot; every other exchange uses the NORVEVO board lot.
                If lLotSize <> 0 AndAlso lStockVolume Mod lLotSize <> 0 Then
                    lstrError = "Please enter a valid Qty which is multiple of " & lLotSize

                    pstrError = lstrError
                    pintPropertyId = 7
                    Return False
                End If

                ' The lot test is then repeated, normally on the disclosed volume, and its failure
                ' is reported against slot 10 instead of 7.
                If DisclosedVolume.Length > 0 AndAlso IsNumeric(DisclosedVolume) Then
                    If (Not CLng(DisclosedVolume)) <> 0 AndAlso DisclosedVolume.Trim.Length > 0 Then lStockVolume = CLng(DisclosedVolume)
                    If lLotSize <> 0 AndAlso lStockVolume Mod lLotSize <> 0 Then
                        lstrError = "Please enter a valid Qty which is multiple of " & lLotSize

                        pstrError = lstrError
                        pintPropertyId = 10
                        Return False
                    End If
                End If
            End If

            ' A blank or "0" disclosed volume means none was given and skips the 10% rule in
            ' ValiadateDQ.
            If DisclosedVolume.Trim <> "" AndAlso DisclosedVolume.Trim <> "0" AndAlso IsNumeric(DisclosedVolume) Then
                lstrError = ValiadateDQ(CLng(Volume), CLng(DisclosedVolume))
                If lstrError <> "" Then
                    pstrError = lstrError
                    pintPropertyId = 10
                    Return False
                End If
            End If
            ' Bulk orders pass False as the last argument of ValidatePrice, other orders pass
            ' True; the remaining price rules are shared.
            If UsedForBulkOrders = True Then
                lstrError = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, 0, 2, False)
            Else
                lstrError = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, 0, 2, True)
            End If

            If lstrError.Trim.ToUpper <> "Success".ToUpper Then
                pstrError = lstrError
                pintPropertyId = 8
                Return False
            End If
            ' Order value is the price shifted two decimal places times the volume, and the
            ' message divides the limit by 100, so gstrMaxOrderValue is kept on that shifted
            ' scale. For example price 250.50 and volume 100 give 25050 × 100 = 2505000, which
            ' fails against a limit of 2000000, shown as 20000.00.
            If IsNumeric(gstrMaxOrderValue) Then
                If CLng(gstrMaxOrderValue) < Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 2)) * Long.Parse(Volume) Then
                    lstrError = "The Order value entered is more than the Maximum Order Value " & Strings.Format(CDbl(gstrMaxOrderValue) / 100, "###0.00") & " set."
                    pstrError = lstrError
                    pintPropertyId = 8
                    Return False
                End If
            End If
            ' The trigger price always uses the non-bulk setting of ValidatePrice, even for bulk
            ' orders.
            lstrError = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, 0, 2, True)
            If lstrError.Trim.ToUpper <> "Success".ToUpper Then
                pstrError = lstrError
                pintPropertyId = 9
                Return False
            End If

            ' This is the only format check on the disclosed volume; the lot and 10% checks above
            ' test it only when IsNumeric accepts it.
            lstrError = Utilities.UtilityValidateChar.ValidateVolume(DisclosedVolume, 9999999999, 0, 0, True)
            If lstrError.Trim.ToUpper <> "Success".ToUpper Then
                lstrError = "Disclosed Volume : " & lstrError
                pstrError = lstrError
                pintPropertyId = 10
                Return False
            End If

            ' Stop-loss orders need a nonzero trigger price; an empty trigger fails on the Length
            ' test before CDbl sees it.
            If BookType = Constants.General.ORDER_TYPE_SL Then
                If TriggerPrice.Length = 0 OrElse CDbl(TriggerPrice.Trim) = 0 Then
                    lstrError = "Please enter TriggerPrice for StopLoss order."
                    pstrError = lstrError
                    pintPropertyId = 9
                    Return False
                End If
            End If


            ' Outside BSE, a positive trigger must sit on the correct side of the price, both
            ' compared in hundredths. A buy with price 100.00 and trigger 101.00 fails because
            ' 10100 > 10000, while a sell with the same values passes. A positive trigger with an
            ' empty price fails without setting pintPropertyId.
            If gobjUtilityEMS.GetExchangeId(Exchange) <> Constants.General.EX_BSE_VALUE Then
                If TriggerPrice.Length > 0 Then
                    Dim lTriggerPrice As Long
                    lTriggerPrice = CLng(CDbl(TriggerPrice) * 100)

                    If lTriggerPrice > 0 Then
                        If Price.Length > 0 Then
                            Dim lPrice As Long
                            lPrice = CLng(CDbl(Price) * 100)

                            If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                                If lTriggerPrice > lPrice Then
                                    lstrError = "The Trigger Price should be less than the Price."
                                    pstrError = lstrError
                                    pintPropertyId = 9
                                    Return False
                                End If
                            Else
                                If lTriggerPrice < lPrice Then
                                    lstrError = "The Trigger Price should be greater than the Price."
                                    pstrError = lstrError
                                    pintPropertyId = 9
                                    Return False
                                End If
                            End If
                        Else
                            lstrError = "Please enter a valid Price and Trigger Price"
                            pstrError = lstrError
                            Return False
                        End If
                    End If
                End If

            End If
            If Not lobjSecurityInfo Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE Then
                    If Price.Length > 0 Then
                        ' The price is checked in paise against the NORVEVO tick size. With a tick of
                        ' 5, a price of 100.05 gives 10005 Mod 5 = 0 and passes, while 100.03
                        ' gives 10003 Mod 5 = 3 and fails. This check applies only on NORVEVO and only
                        ' when the security was found.
                        If CLng(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 2)) Mod lobjSecurityInfo.NORVEVOTickSize <> 0 Then
                            lstrError = "Please enter Price in multiples of " & lobjSecurityInfo.NORVEVOTickSize & " paise"
                            pstrError = "Please enter Price in multiples of " & lobjSecurityInfo.NORVEVOTickSize & " paise"
                            pintPropertyId = 8
                            Return False
                        End If
                    End If

                    ' The trigger price must meet the same tick rule, reported against slot 9,
                    ' although the message speaks of Price.
                    If TriggerPrice.Length > 0 Then
                        If CLng(Utilities.UtilityValidateChar.ShiftDecimalInText(TriggerPrice, 2)) Mod lobjSecurityInfo.NORVEVOTickSize <> 0 Then
                            lstrError = "Please enter Price in multiples of " & lobjSecurityInfo.NORVEVOTickSize & " paise"
                            pstrError = lstrError
                            pintPropertyId = 9
                            Return False
                        End If
                    End If
                End If
            End If
            ' A back office id is required. When gblnDisallowOrderEntryForSelfFOR_C_OR_T is set, a
            ' client order whose back office id equals the logged-in user's login id, compared
            ' trimmed and case-insensitively, is refused; pro orders are exempt.
            If BackOfficeId.Trim.Length = 0 Then

                lstrError = "Please enter a BackOfficeId"
                pstrError = lstrError
                pintPropertyId = 11
                Return False
            Else
                If gblnDisallowOrderEntryForSelfFOR_C_OR_T Then
                    If gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = BackOfficeId.Trim.ToUpper Then
                        If ProClientIndicator = False Then
                            lstrError = "Order entry for self not allowed."
                            pstrError = lstrError
                            pintPropertyId = 11
                            Return False
                        End If
                    End If
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Runs the entry flow from mintOrderEntryState, so repeated calls on one instance continue
        ''' where the last one stopped. From ValidationRequired it resolves the security (Add only)
        ''' and validates; a failure returns False with the message and field id and leaves the
        ''' state unchanged. After validation it returns True without sending when gstrOrderKey2 is
        ''' set, CONTROL_ON_ORDER_ENTRY is True or the order is a bulk order, leaving the send to
        ''' the next call.
        ''' </summary>
        Public Function SaveOrder(Optional ByRef pstrReturnMessage As String = "", Optional ByRef pintPropertyId As Integer = 0, Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False) As Boolean
            Dim sblnSendOrderOverTCP As Boolean = False
            Dim lstrError As String
            Dim lvarReturnValue As Boolean
            If mintOrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                If Mode = MODES.Add Then
                    ' Only new orders are resolved here; edits rely on the token lookup inside
                    ' ValidateOrder.
                    SetScriptInfoDetails()
                End If
                lvarReturnValue = ValidateOrder(lstrError, pintPropertyId, pblnAllowQtyAboveMaxQty)
                If lvarReturnValue = False Then
                    pstrReturnMessage = lstrError
                    SaveOrder = False
                    Exit Function
                Else
                    mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
                    ' The empty Then branch means no confirmation step applies, so execution falls
                    ' through and sends in this same call.
                    If gstrOrderKey2 = "" AndAlso CONTROL_ON_ORDER_ENTRY = False AndAlso (Me.UsedForBulkOrders = False) Then

                    Else
                        SaveOrder = True
                        Exit Function

                    End If

                End If

            End If
            ' Checked on each call that gets past validation, including the confirming call. A
            ' False leaves the state at SendForConfirmation, so the call can be repeated.
            If Me.ValidateTransactionPwd = False Then
                SaveOrder = False
                Exit Function
            End If
            If mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
                If Mode = MODES.Add OrElse Mode = MODES.Edit Then
                    If Mode = MODES.Add Then
                        ' TCP is tried first when the socket exists, TCP ordering is on and the
                        ' socket is connected. The state becomes OrderEntered even when building
                        ' or sending the TCP message fails, and in that case the HTTP path below
                        ' still runs.
                        If Not gobjInteractiveSocket Is Nothing Then
                            If gblnOrdOverTCP = True Then
                                If gobjInteractiveSocket.ConnectedToServer = True Then
                                    sblnSendOrderOverTCP = sendOrderOverTCP()
                                    mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered

                                End If
                            End If
                        End If
                        If sblnSendOrderOverTCP = False Then
                            ' Posts the parallel name and value arrays; the reply comes back
                            ' through mobjMessageArrivedDelegate to OrderResponseArrived.
                            GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, Me.GetNames, Me.GetValues, False, mobjMessageArrivedDelegate, False, "")
                        End If
                    ElseIf Mode = MODES.Edit Then
                        If Not gobjInteractiveSocket Is Nothing Then
                            If gblnOrdOverTCP = True Then
                                If gobjInteractiveSocket.ConnectedToServer = True Then
                                    sblnSendOrderOverTCP = sendOrderOverTCP()
                                    mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered

                                End If
                            End If
                        End If
                        If sblnSendOrderOverTCP = False Then
                            GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, Me.GetNames, Me.GetValues, False, mobjMessageArrivedDelegate, False, "")
                        End If
                    ElseIf Mode = MODES.Arbitrage Then
                        Return True
                    End If
                    ' After an HTTP send the optional OrderSent carries GetFakeMessage and the
                    ' side code, and the method returns True; a TCP send instead falls through to
                    ' the final Return.
                    If sblnSendOrderOverTCP = False Then
                        If Mode = MODES.Add OrElse Mode = MODES.Edit Then
                            If gblnShowOrderSent = True Then
                                If BuySellIndicator.Trim.ToUpper = "BUY" Then
                                    RaiseEvent OrderSent(GetFakeMessage, "1")
                                Else
                                    RaiseEvent OrderSent(GetFakeMessage, "2")
                                End If
                            End If
                            mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                            Return True
                        End If
                    End If

                End If
            End If
            ' Reached after a TCP send, giving True; when Mode is neither Add nor Edit; or on a
            ' later call once the state is OrderEntered, where nothing is sent and lvarReturnValue
            ' is still False.
            Return lvarReturnValue OrElse sblnSendOrderOverTCP
        End Function
        ''' <summary>
        ''' Handles the HTTP reply: RecordHelper parses it and, when field (0, 0) is not the success
        ''' flag, field (0, 1) is raised through OrderSent as the message. The side code comes from
        ''' that text, "1" when it contains BUY in any case and "2" otherwise. A successful reply
        ''' raises nothing here.
        ''' </summary>
        Private Sub OrderResponseArrived(ByVal pstrResponse As String)
            Dim gobjRecordHelper As RecordHelper = New RecordHelper(pstrResponse)

            If gobjRecordHelper.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                If gobjRecordHelper.getField(0, 1).Trim.ToUpper.IndexOf("BUY") >= 0 Then
                    RaiseEvent OrderSent(gobjRecordHelper.getField(0, 1), "1")
                Else
                    RaiseEvent OrderSent(gobjRecordHelper.getField(0, 1), "2")
                End If

            End If

        End Sub

        ''' <summary>
        ''' Builds one order message and writes it to the interactive socket: a fixed-width header
        ''' of padded constants and order fields, then a pipe-delimited body. Fields have positions
        ''' only, no names, so adding, removing or reordering an append shifts every later field.
        ''' Returns True only when the message was sent; any exception, including a Nothing
        ''' SecurityInfo at the BSE token, returns False so SaveOrder falls back to HTTP.
        ''' </summary>
        Private Function sendOrderOverTCP() As Boolean
            Try
                Dim lobjStringBuilder As StringBuilder = New StringBuilder
                lobjStringBuilder.Append(mstrMsgCode)
                lobjStringBuilder.Append(mstrTblName)
                If Mode = MODES.Edit Then
                    lobjStringBuilder.Append(mstrEditOrdercd)
                Else
                    lobjStringBuilder.Append(mstrAddOrdercd)
                End If
                lobjStringBuilder.Append(mstrDirection)
                lobjStringBuilder.Append(mstrIntToken)
                lobjStringBuilder.Append(mstrISINNo)
                lobjStringBuilder.Append(mstrInstName)
                ' Symbol and series go through appendBlankSpaces with widths 20 and 2 to fill
                ' their header fields.
                lobjStringBuilder.Append(appendBlankSpaces(Symbol, 20))
                lobjStringBuilder.Append(appendBlankSpaces(Series, 2))
                lobjStringBuilder.Append(mstrExpDate)
                lobjStringBuilder.Append(mstrStkPrc)
                lobjStringBuilder.Append(mstrOptType)
                lobjStringBuilder.Append(mstrMsgType)
                lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetMarketId(Market))
                lobjStringBuilder.Append(SegmentValue)
                lobjStringBuilder.Append(mstrFiller)
                ' New orders repeat the destination exchange id in the first of these two
                ' positions; edits put the stored Source there.
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetExchangeId(Destination))
                Else
                    lobjStringBuilder.Append(Source)
                End If
                lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetExchangeId(Destination))
                lobjStringBuilder.Append(appendBlankSpaces(CStr(SecurityInfo.BSEToken), 10))
                lobjStringBuilder.Append(mstrToken2)
                lobjStringBuilder.Append(mstrMsgOrgTime)
                lobjStringBuilder.Append(mstrPurpose)
                lobjStringBuilder.Append("|")
                lobjStringBuilder.Append("0|")
                lobjStringBuilder.Append("0|")
                lobjStringBuilder.Append(AlphaChar & "|")
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append("2000|")
                Else
                    lobjStringBuilder.Append("2040|")
                End If
                lobjStringBuilder.Append("0|0|0|")
                lobjStringBuilder.Append(UserId & "|")
                lobjStringBuilder.Append(ParticipantCode & "|")
                lobjStringBuilder.Append("1|")
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append("0|")
                Else
                    lobjStringBuilder.Append(OrderNumber & "|")
                End If
                ' BookType is sent here as its text, while GetValues converts it to an id with
                ' GetBookTypeId.
                lobjStringBuilder.Append(BookType & "|")
                If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                    lobjStringBuilder.Append(Constants.General.BUY_VALUE & "|")
                Else
                    lobjStringBuilder.Append(Constants.General.SELL_VALUE & "|")
                End If
                ' Quantities and prices are sent as the entered text, with no rescaling.
                lobjStringBuilder.Append(Volume & "|")
                lobjStringBuilder.Append(VolumeRemaining & "|")
                lobjStringBuilder.Append(DisclosedVolume & "|")
                lobjStringBuilder.Append(DisclosedVolumeRemaining & "|")
                lobjStringBuilder.Append("0|0|")
                lobjStringBuilder.Append(Price & "|")
                ' An empty trigger price is sent as 0.
                If TriggerPrice.Length = 0 Then
                    lobjStringBuilder.Append("0|")
                Else
                    lobjStringBuilder.Append(TriggerPrice & "|")
                End If
                lobjStringBuilder.Append("0|")
                lobjStringBuilder.Append("0|0|0|")
                lobjStringBuilder.Append("0|")
                lobjStringBuilder.Append("0|0|")
                ' Pro orders send BROKER where client orders send their back office id.
                If ProClientIndicator = True Then
                    lobjStringBuilder.Append("BROKER")
                Else
                    lobjStringBuilder.Append(BackOfficeId)
                End If
                lobjStringBuilder.Append("|0|0|T|")
                lobjStringBuilder.Append("0|0|||")
                ' Same retention rule as the GoodTillDate slot in GetValues.
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE Then
                    lobjStringBuilder.Append("0|")
                Else
                    lobjStringBuilder.Append(GetRetentionTypeId(OrderRetentionStatus.ToUpper) & "|")
                End If
                lobjStringBuilder.Append("0|")
                ' Participant flag is 2 for pro orders and for BSE orders whose institutional
                ' client is OWN, otherwise 1; GetValues applies the same rule.
                If ProClientIndicator = True OrElse (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE AndAlso InstitutionalClient.ToUpper = Constants.General.OWN.ToUpper) Then
                    lobjStringBuilder.Append("2|")
                Else
                    lobjStringBuilder.Append("1|")
                End If
                lobjStringBuilder.Append("0|30||||0|")
                lobjStringBuilder.Append(mobjBusinessLogic.LoginDetails.UserId & "|")
                lobjStringBuilder.Append("|")
                lobjStringBuilder.Append("0|0|" & ActualApproverId & "||0|0|")
                ' Date.Now is concatenated as text, so its format follows the current culture.
                lobjStringBuilder.Append(mobjBusinessLogic.LoginDetails.UserId & "|" & Date.Now & "|||")
                lobjStringBuilder.Append(BookType & "|")
                lobjStringBuilder.Append("|||")
                If Mode = MODES.Edit Then
                    lobjStringBuilder.Append(RowState & "|")
                Else
                    lobjStringBuilder.Append("0|")
                End If
                ' The socket conditions are checked again here, so a disconnect after SaveOrder's
                ' check returns False and leads to the HTTP fallback.
                If Not gobjInteractiveSocket Is Nothing Then
                    If gblnOrdOverTCP = True Then
                        If gobjInteractiveSocket.ConnectedToServer = True Then
                            gobjInteractiveSocket.send(lobjStringBuilder.ToString)
                            lobjStringBuilder.Length = 0
                            Return True
                        End If
                    End If
                End If
                Return False
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Builds the field names for the HTTP post, each at the CMBuySellParameters slot so it
        ''' pairs with the value GetValues puts in the same slot. Several names differ from their
        ''' slot names: Delivery is sent as f_Field3, BatchOrder as f_Status and ParticipantCode as
        ''' f_ParticipantType. Slots 34 to 36 are never filled and stay Nothing.
        ''' </summary>
        Public Function GetNames() As String()
            Dim lstrName(36) As String

            lstrName(CMBuySellParameters.Token) = Constants.OrderBean.f_Token
            lstrName(CMBuySellParameters.NorvevoToken) = Constants.OrderBean.f_NorvevoToken
            lstrName(CMBuySellParameters.BseToken) = Constants.OrderBean.f_BseToken
            lstrName(CMBuySellParameters.Destination) = Constants.OrderBean.f_Destination
            lstrName(CMBuySellParameters.Market) = Constants.OrderBean.f_Market
            lstrName(CMBuySellParameters.Symbol) = Constants.OrderBean.f_Symbol
            lstrName(CMBuySellParameters.Series) = Constants.OrderBean.f_Series
            lstrName(CMBuySellParameters.Volume) = Constants.OrderBean.f_Volume
            lstrName(CMBuySellParameters.Price) = Constants.OrderBean.f_Price
            lstrName(CMBuySellParameters.TriggerPrice) = Constants.OrderBean.f_TriggerPrice
            lstrName(CMBuySellParameters.DisclosedVolume) = Constants.OrderBean.f_DisclosedVolume

            lstrName(CMBuySellParameters.BackOfficeId) = Constants.UserBean.f_BackOfficeId

            lstrName(CMBuySellParameters.Delivery) = Constants.OrderBean.f_Field3

            lstrName(CMBuySellParameters.BuySellIndicator) = Constants.OrderBean.f_BuySellIndicator
            lstrName(CMBuySellParameters.AlphaChar) = Constants.OrderBean.f_AlphaChar
            lstrName(CMBuySellParameters.ActualApproverId) = Constants.OrderBean.f_ActualApproverId
            lstrName(CMBuySellParameters.VolumeRemaining) = Constants.OrderBean.f_VolumeRemaining
            lstrName(CMBuySellParameters.DisclosedVolumeRemaining) = Constants.OrderBean.f_DisclosedVolumeRemaining
            lstrName(CMBuySellParameters.AdminUsId) = Constants.OrderBean.f_AdminUsId
            lstrName(CMBuySellParameters.BatchOrder) = Constants.OrderBean.f_Status

            lstrName(CMBuySellParameters.ProClientIndicator) = Constants.OrderBean.f_ProClientIndicator
            lstrName(CMBuySellParameters.ParticipantCode) = Constants.OrderBean.f_ParticipantType
            lstrName(CMBuySellParameters.IntuitionalClient) = Constants.OrderBean.f_IntuitionalClient
            lstrName(CMBuySellParameters.GoodTillDate) = Constants.OrderBean.f_GoodTillDate

            lstrName(CMBuySellParameters.BookType) = Constants.OrderBean.f_BookType
            ' Edit-only fields get empty names in other modes. On edits, IOC is named only for
            ' NORVEVO.
            If Mode = MODES.Edit Then
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE Then
                    lstrName(CMBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
                Else
                    lstrName(CMBuySellParameters.IOC) = ""
                End If
                lstrName(CMBuySellParameters.TransactionCode) = Constants.OrderBean.f_TransactionCode
                lstrName(CMBuySellParameters.OrderId) = Constants.OrderBean.f_Id
                lstrName(CMBuySellParameters.OrderNumber) = Constants.OrderBean.f_OrderNumber
                lstrName(CMBuySellParameters.RowState) = Constants.OrderBean.f_RowState
                lstrName(CMBuySellParameters.Source) = Constants.OrderBean.f_Source

                lstrName(CMBuySellParameters.UserId) = Constants.UserBean.f_Id
                lstrName(CMBuySellParameters.LoginId) = Constants.UserBean.f_LoginId
            Else
                lstrName(CMBuySellParameters.IOC) = Constants.OrderConstants.PARAMORDERIOC
                lstrName(CMBuySellParameters.TransactionCode) = ""
                lstrName(CMBuySellParameters.OrderId) = ""
                lstrName(CMBuySellParameters.OrderNumber) = ""
                lstrName(CMBuySellParameters.RowState) = ""
                lstrName(CMBuySellParameters.Source) = ""
                lstrName(CMBuySellParameters.UserId) = ""

                lstrName(CMBuySellParameters.LoginId) = ""

            End If
            lstrName(CMBuySellParameters.Segment) = Constants.OrderBean.f_Segment
            Return lstrName
        End Function

        ''' <summary>
        ''' Builds the values for the HTTP post, slot for slot with GetNames, so a new field needs
        ''' the same slot filled in both. Token slots are filled only when a security was resolved,
        ''' the side slot stays Nothing for text other than buy or sell, and booleans become Y/N,
        ''' 1/empty or 1/0 depending on the field.
        ''' </summary>
        Public Function GetValues() As String()
            Dim lstrValue(36) As String

            If Not SecurityInfo Is Nothing Then
                lstrValue(CMBuySellParameters.Token) = SecurityInfo.Id
                lstrValue(CMBuySellParameters.NorvevoToken) = SecurityInfo.NORVEVOToken
                lstrValue(CMBuySellParameters.BseToken) = SecurityInfo.BSEToken
            End If
            ' Exchange and market are sent as ids resolved through EMS, not as their names.
            lstrValue(CMBuySellParameters.Destination) = mobjBusinessLogic.EMS.GetExchangeId(Exchange)
            lstrValue(CMBuySellParameters.Market) = mobjBusinessLogic.EMS.GetMarketId(Market)
            If BuySellIndicator.ToUpper = Constants.General.BUY.ToUpper Then
                lstrValue(CMBuySellParameters.BuySellIndicator) = Constants.General.BUY_VALUE
            ElseIf BuySellIndicator.ToUpper = Constants.General.SELL.ToUpper Then
                lstrValue(CMBuySellParameters.BuySellIndicator) = Constants.General.SELL_VALUE
            End If
            lstrValue(CMBuySellParameters.Symbol) = Symbol
            lstrValue(CMBuySellParameters.Series) = Series
            lstrValue(CMBuySellParameters.Volume) = Volume
            lstrValue(CMBuySellParameters.VolumeRemaining) = VolumeRemaining
            lstrValue(CMBuySellParameters.DisclosedVolume) = DisclosedVolume
            lstrValue(CMBuySellParameters.DisclosedVolumeRemaining) = DisclosedVolumeRemaining
            lstrValue(CMBuySellParameters.Price) = Price
            lstrValue(CMBuySellParameters.TriggerPrice) = TriggerPrice
            lstrValue(CMBuySellParameters.BackOfficeId) = BackOfficeId

            ' BSE orders for an OWN institutional client are treated like pro orders: the back
            ' office id set just above is replaced by BROKER and the flag becomes 2.
            If ProClientIndicator = True OrElse (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE AndAlso InstitutionalClient.ToUpper = Constants.General.OWN.ToUpper) Then
                lstrValue(CMBuySellParameters.BackOfficeId) = "BROKER"
                lstrValue(CMBuySellParameters.ProClientIndicator) = "2"
            Else
                lstrValue(CMBuySellParameters.ProClientIndicator) = "1"
            End If

            lstrValue(CMBuySellParameters.IntuitionalClient) = InstitutionalClient
            lstrValue(CMBuySellParameters.ParticipantCode) = ParticipantCode
            If Delivery = True Then
                lstrValue(CMBuySellParameters.Delivery) = Constants.General.YESNO_Y
            Else
                lstrValue(CMBuySellParameters.Delivery) = Constants.General.YESNO_N
            End If
            lstrValue(CMBuySellParameters.AlphaChar) = AlphaChar
            lstrValue(CMBuySellParameters.ActualApproverId) = ActualApproverId
            lstrValue(CMBuySellParameters.AdminUsId) = AdminUsId
            If BatchOrder = True Then
                lstrValue(CMBuySellParameters.BatchOrder) = "1"
            Else
                lstrValue(CMBuySellParameters.BatchOrder) = ""
            End If
            ' NORVEVO always sends 0 here. Other exchanges send the retention type id, which is empty
            ' for unrecognised text.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE Then
                lstrValue(CMBuySellParameters.GoodTillDate) = CStr(0)
            Else

                lstrValue(CMBuySellParameters.GoodTillDate) = GetRetentionTypeId(OrderRetentionStatus.ToUpper)
            End If
            ' Outside edit mode the edit-only slots hold empty strings, matching the empty names
            ' GetNames gives them.
            If Mode = MODES.Edit Then
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE Then
                    If ImmediateOrCancel = True Then
                        lstrValue(CMBuySellParameters.IOC) = "1"
                    Else
                        lstrValue(CMBuySellParameters.IOC) = "0"
                    End If
                Else
                    lstrValue(CMBuySellParameters.IOC) = ""
                End If

                lstrValue(CMBuySellParameters.TransactionCode) = TransactionCode

                lstrValue(CMBuySellParameters.OrderId) = OrderId
                lstrValue(CMBuySellParameters.OrderNumber) = OrderNumber

                lstrValue(CMBuySellParameters.Source) = Source

                lstrValue(CMBuySellParameters.RowState) = RowState
                lstrValue(CMBuySellParameters.UserId) = UserId
                lstrValue(CMBuySellParameters.LoginId) = LoginId

            Else
                If ImmediateOrCancel = True Then
                    lstrValue(CMBuySellParameters.IOC) = "1"
                Else
                    lstrValue(CMBuySellParameters.IOC) = "0"
                End If
                lstrValue(CMBuySellParameters.TransactionCode) = ""
                lstrValue(CMBuySellParameters.OrderId) = ""
                lstrValue(CMBuySellParameters.OrderNumber) = ""
                lstrValue(CMBuySellParameters.Source) = ""
                lstrValue(CMBuySellParameters.RowState) = ""
                lstrValue(CMBuySellParameters.UserId) = ""
                lstrValue(CMBuySellParameters.LoginId) = ""

            End If
            ' Unrecognised book type text sends an empty value.
            lstrValue(CMBuySellParameters.BookType) = GetBookTypeId(Me.BookType)
            lstrValue(CMBuySellParameters.Segment) = SegmentValue

            Return lstrValue
        End Function

        ''' <summary>
        ''' Maps order type text to its id, comparing trimmed and case-insensitively. Only the RL
        ''' and SL types are known; anything else gives an empty string, and a Nothing argument
        ''' throws at Trim.
        ''' </summary>
        Public Shared Function GetBookTypeId(ByVal pstrBookType As String) As String
            Dim lstrBookType As String
            lstrBookType = pstrBookType.Trim.ToUpper

            Select Case lstrBookType
                Case Constants.General.ORDER_TYPE_RL.ToUpper
                    Return Constants.General.ORDER_TYPE_RL_VALUE
                Case Constants.General.ORDER_TYPE_SL.ToUpper

                    Return Constants.General.ORDER_TYPE_SL_VALUE
                Case Else
                    Return ""
            End Select

        End Function
        ''' <summary>
        ''' Reverse of GetBookTypeId, but the id must match exactly after trimming, with no case
        ''' folding. Nothing or blank input returns an empty string.
        ''' </summary>
        Public Shared Function GetBookTypeString(ByVal pstrBookTypeId As String) As String
            If pstrBookTypeId Is Nothing OrElse pstrBookTypeId.Trim.Length = 0 Then Return ""
            Dim lstrBookTypeId As String
            lstrBookTypeId = pstrBookTypeId.Trim
            Select Case lstrBookTypeId
                Case Constants.General.ORDER_TYPE_RL_VALUE
                    Return Constants.General.ORDER_TYPE_RL
                Case Constants.General.ORDER_TYPE_SL_VALUE
                    Return Constants.General.ORDER_TYPE_SL
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Maps a retention type id back to its text for the three known ids, otherwise an empty
        ''' string. Unlike GetBookTypeString it has no Nothing check, so a Nothing id throws at
        ''' Trim.
        ''' </summary>
        Public Shared Function GetRetentionTypeString(ByVal pstrRetentionTypeId As String) As String
            Dim lstrRetentionTypeId As String
            lstrRetentionTypeId = pstrRetentionTypeId.Trim

            Select Case lstrRetentionTypeId
                Case Constants.General.EOSESS_VALUE
                    Return Constants.General.EOSESS
                Case Constants.General.EOSTLM_VALUE
                    Return Constants.General.EOSTLM
                Case Constants.General.EOTODY_VALUE
                    Return Constants.General.EOTODY
                Case Else
                    Return ""
            End Select
        End Function
        ''' <summary>
        ''' Maps retention text to its id, comparing trimmed and case-insensitively; unknown text
        ''' gives an empty string, which GetValues and the TCP message then send unchanged.
        ''' </summary>
        Public Shared Function GetRetentionTypeId(ByVal pstrRetentionTypeString As String) As String
            Dim lstrRetentionTypeString As String
            lstrRetentionTypeString = pstrRetentionTypeString.Trim.ToUpper

            Select Case lstrRetentionTypeString
                Case (Constants.General.EOSESS.ToUpper)
                    Return Constants.General.EOSESS_VALUE
                Case (Constants.General.EOSTLM.ToUpper)
                    Return Constants.General.EOSTLM_VALUE
                Case (Constants.General.EOTODY.ToUpper)
                    Return Constants.General.EOTODY_VALUE
                Case Else
                    Return ""

            End Select
        End Function
        ''' <summary>
        ''' Returns an empty string when the disclosed quantity is at least 10% of the quantity and
        ''' no more than the quantity, otherwise the error text. The bound is a Double with no
        ''' rounding: a quantity of 1000 gives 100.0, so 100 and 1000 pass while 99 and 1001 fail,
        ''' and a quantity of 15 gives 1.5, so 2 is the smallest passing value.
        ''' </summary>
        Public Shared Function ValiadateDQ(ByVal plngQuantity As Long, ByVal plngDisclosedVolume As Long) As String
            Dim lngDQ As Double
            lngDQ = plngQuantity * 0.1
            If lngDQ <= plngDisclosedVolume AndAlso plngDisclosedVolume <= plngQuantity Then
                Return ""
            Else
                Return "DQ should be minimum 10%"
            End If
        End Function
    End Class
End Namespace
