' Validates a derivatives, currency or commodities order held in the inherited
' DerivativesOrderInfo fields, then submits it. The copy constructor clones an existing order by
' reflection and wires OrderResponseArrived as the reply callback. SetScriptInfoDetails resolves
' the contract and writes its canonical fields back. SaveOrder moves mintOrderEntryState from
' ValidationRequired to SendForConfirmation to OrderEntered: ValidateOrder runs first, then a
' transaction-password check, then a send, either as a fixed-width/pipe message over the shared
' TCP socket from SetValuesForOrderDtls or as paired name/value arrays from GetNames and GetValues
' over HTTP. Replies and optional local notices reach the UI through the OrderSent event.
Imports System.Text
Imports System.Reflection
Imports System.Windows.Forms
Imports HTTPRequestHelper.HTTPHelper
Imports RecordSplitter.RecordHelper
Imports Utilities
Imports Utilities.BusinessLogic
Imports Constants

Namespace OrderEntry
    ''' <summary>
    ''' Adds the entry workflow on top of DerivativesOrderInfo, whose properties (Exchange, Market,
    ''' Symbol, Price, Volume and so on) hold the order and are mostly read as text. Nearly every
    ''' member resolves exchange and market ids through BusinessLogic.EMS, so that property must be
    ''' set before validation or sending.
    ''' </summary>
    Public Class DerivativesOrderEntry
        Inherits DerivativesOrderInfo
        ''' <summary>
        ''' The second argument is "1" for a buy and "2" otherwise. SaveOrder raises it with a
        ''' locally built message, and OrderResponseArrived raises it with the server's text for
        ''' non-success replies.
        ''' </summary>
        Public Event OrderSent(ByVal pstrMessage As String, ByVal pstrBuySellIndicator As String)
        ''' <summary>
        ''' Stored as an Integer in mintOrderEntryState. Passing ValidateOrder moves it to
        ''' SendForConfirmation, and a send moves it to OrderEntered. No member of this class moves
        ''' it back, so an instance validates at most once.
        ''' </summary>
        Public Enum ORDER_ENTRY_STATE
            ValidationRequired = 1
            SendForConfirmation = 2
            OrderEntered = 3
        End Enum
        ''' <summary>
        ''' Add and Arbitrage post to the add-order URL and Edit to the edit-order URL. Edit also
        ''' fills the order identity slots (OrderId, OrderNumber, RowState and others) in GetNames
        ''' and GetValues. With None, SaveOrder validates but sends nothing.
        ''' </summary>
        Public Enum MODES
            None = 0
            Add = 1
            Edit = 2
            Arbitrage = 3
        End Enum
        ''' <summary>
        ''' Index into the arrays built by GetNames and GetValues, so a name and its value share a
        ''' slot. ValidateOrder also reports these numbers through pintPropertyId so the caller can
        ''' point at the failing field. The literal 5 it uses equals Symbol and 17 equals
        ''' BackOfficeId.
        ''' </summary>
        Public Enum FNOBuySellParameters
            Token = 0
            NorvevoToken = 1
            Destination = 2
            Market = 3
            InstrumentType = 4
            Symbol = 5
            ExpiryDate = 6
            StrikePrice = 7
            OptionType = 8
            Volume = 9
            Price = 10
            TriggerPrice = 11
            GoodTillDate = 12
            VolumeRemaining = 13
            BuySellIndicator = 14
            UserId = 15
            LoginId = 16
            BackOfficeId = 17
            GoodTillCancel = 18
            IOC = 19
            ProClientIndicator = 20
            ParticipantCode = 21
            TransactionCode = 22
            OrderId = 23
            OrderNumber = 24
            Source = 25
            RowState = 26
            OrderType = 27
            ClientType = 28
            Settlor = 29
            DisclosedVolume = 30
            UserRemarks = 31
            Name = 32
        End Enum
        ''' <summary>
        ''' Equals the count of FNOBuySellParameters members (0 to 32). Arrays declared with upper
        ''' bound NO_OF_PARAMETERS + 2 have 36 slots, and slots 33 to 35 stay Nothing.
        ''' </summary>
        Public Const NO_OF_PARAMETERS = 33

        ''' <summary>
        ''' Copies the source order into this instance by matching public property names. Properties
        ''' are read from the source's runtime type and written to the same-named property here. Any
        ''' exception is caught and only written to the debug output, so a failure partway leaves
        ''' the earlier properties copied and the rest at their defaults.
        ''' </summary>
        Public Sub New(ByVal pobjDerivativesOrderInfo As DerivativesOrderInfo)
            MyBase.New()
            Try
                Dim lobjPropInfo As PropertyInfo
                If pobjDerivativesOrderInfo IsNot Nothing Then
                    Dim lobjProps As PropertyInfo() = pobjDerivativesOrderInfo.GetType.GetProperties
                    For Each lobjPropertyInfo As PropertyInfo In lobjProps
                        lobjPropInfo = Me.GetType.GetProperty(lobjPropertyInfo.Name)
                        If lobjPropInfo.MemberType = MemberTypes.Field OrElse lobjPropInfo.MemberType = MemberTypes.Property Then
                            If lobjPropInfo IsNot Nothing Then lobjPropInfo.SetValue(Me, lobjPropertyInfo.GetValue(pobjDerivativesOrderInfo, Nothing), Nothing)
                        End If
                    Next
                End If
                mobjMessageArrivedDelegate = Nothing
                ' Builds the callback handed to the HTTP helpers in SaveOrder. Only this
                ' constructor builds it. An instance made with New() passes Nothing, and its
                ' replies do not reach OrderResponseArrived.
                mobjMessageArrivedDelegate = New ResponseReturned(AddressOf OrderResponseArrived)
            Catch lobjEx As Exception
                Debug.WriteLine(lobjEx.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Source of the EMS id lookups, ScriptDetails and LoginDetails. SetScriptInfoDetails,
        ''' ValidateOrder, SaveOrder, SetValuesForOrderDtls, getGTD and GetNames dereference it
        ''' without a null test. GetValues tests it only around some of its uses.
        ''' </summary>
        Private mobjBusinessLogic As BusinessLogic
        Public Property BusinessLogic() As BusinessLogic
            Get
                Return mobjBusinessLogic
            End Get
            Set(ByVal Value As BusinessLogic)
                ' Assigning Nothing selects the application-wide gobjBusinessLogic. The field
                ' itself still starts as Nothing until the setter runs once.
                If Value Is Nothing Then
                    mobjBusinessLogic = gobjBusinessLogic ' default to the main one
                Else
                    mobjBusinessLogic = Value
                End If

            End Set
        End Property

        ''' <summary>
        ''' Resolves the contract for this order into ContractInfo, then copies its canonical
        ''' display values back over the order's fields. The lookup is by Token when the descriptive
        ''' key is incomplete, and by exchange, market, symbol, instrument, expiry, strike and
        ''' option type otherwise. The local-database flags gblnLDBSelf and gblnLDBAll choose
        ''' gobjUtilitySQLScript over BusinessLogic.ScriptDetails. Example: Symbol "" and Token 1234
        ''' selects the token lookup.
        ''' </summary>
        Public Sub SetScriptInfoDetails()
            ' True means InstrumentName, Symbol or ExpiryDate is blank, so the descriptive lookup
            ' cannot be keyed and the Token path is used instead.
            Dim lblnPassed As Boolean = False
            If InstrumentName.Trim.Length = 0 OrElse Symbol.Trim.Length = 0 OrElse ExpiryDate.Trim.Length = 0 Then
                lblnPassed = True
            End If
            If mobjBusinessLogic IsNot Nothing AndAlso mobjBusinessLogic.ScriptDetails IsNot Nothing OrElse gobjUtilitySQLScript IsNot Nothing Then
                If Market.ToUpper() = Constants.General.MKT_DERIVATIVE.ToUpper() _
                OrElse Market.ToUpper() = Constants.General.MKT_CURRENCY.ToUpper() _
                OrElse Market.ToUpper() = Constants.General.MKT_COMMODITIES.ToUpper() Then
                    ' Cleared first so a failed lookup leaves Nothing and the copy-back at the end
                    ' is skipped instead of reapplying an earlier contract. Markets outside these
                    ' three skip this block, so any ContractInfo already present is copied back
                    ' unchanged.
                    ContractInfo = Nothing
                    If Market.ToUpper() = Constants.General.MKT_COMMODITIES.ToUpper() OrElse _
                        Market.ToUpper() = Constants.General.MKT_CURRENCY.ToUpper() OrElse Market.ToUpper() = Constants.General.MKT_DERIVATIVE.ToUpper() Then
                        If lblnPassed Then
                            ' With an incomplete key and a Token of 0 or less, no lookup runs,
                            ' ContractInfo stays Nothing and the order's fields are left as
                            ' entered.
                            If Token > 0 Then
                                If gblnLDBSelf OrElse gblnLDBAll Then
                                    ' The EMS ids come back as text and are parsed with
                                    ' Integer.Parse. A non-numeric id throws out of this method,
                                    ' which has no Try block.
                                    ContractInfo = gobjUtilitySQLScript.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)))
                                Else
                                    ContractInfo = mobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), Token, Integer.Parse(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)))
                                End If
                            End If

                        Else
                            If gblnLDBSelf OrElse gblnLDBAll Then
                                ' Expiry and strike arrive in display form, so they are converted
                                ' first: GetLongExpiryDateForScript yields the stored expiry form
                                ' and GetActualStrikePrice the stored strike form expected by
                                ' GetScript.
                                ContractInfo = gobjUtilitySQLScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                        CInt(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)), Symbol, _
                                                                        InstrumentName, _
                                                                        gobjUtilitySQLScript.GetLongExpiryDateForScript( _
                                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                            ExpiryDate, _
                                                                            mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                                        UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice), _
                                                                        OptionType)
                            Else
                                ContractInfo = mobjBusinessLogic.ScriptDetails.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                        CInt(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)), Symbol, _
                                                                        InstrumentName, _
                                                                        mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript( _
                                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                            ExpiryDate, _
                                                                            mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                                        UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice), _
                                                                        OptionType)
                            End If
                        End If

                    End If
                End If
            End If
            ' On a match, the display fields are overwritten with the contract's values, and Token
            ' takes the contract's Id rather than its Token. GetValues later sends ContractInfo.Id
            ' in the Token slot and ContractInfo.Token in the NorvevoToken slot.
            If ContractInfo IsNot Nothing Then
                InstrumentName = ContractInfo.InstrumentName
                Symbol = ContractInfo.Symbol
                Name = ContractInfo.Name
                ExpiryDate = ContractInfo.DisplayExpiryDate
                StrikePrice = ContractInfo.DisplayStrikePrice
                OptionType = ContractInfo.OptionType
                Token = ContractInfo.Id
            End If
        End Sub

        ''' <summary>
        ''' Runs the checks in a fixed order and stops at the first failure, returning False with
        ''' the message in pstrError and the field slot in pintPropertyId. On success it returns
        ''' True and leaves both untouched. pblnAllowQtyAboveMaxQty waives the maximum, minimum and
        ''' maximum-disclosed quantity limits. pblnAllowValueAboveMaxValue waives the order-value
        ''' limit. pblncheckProtPercn set to False skips the protection band. A blank
        ''' DisclosedVolume may be rewritten to "0" on the object.
        ''' </summary>
        Public Function ValidateOrder(ByRef pstrError As String, _
                                      Optional ByRef pintPropertyId As Integer = 0, _
                                      Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, _
                                      Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, _
                                      Optional ByVal pblncheckProtPercn As Boolean = True) As Boolean
            Dim lstrReturn As String
            Dim lobjContract As Contract
            Dim llngExpiryDate As Long
            Dim llngCurrentDate As Long
            Dim lintDateDiff As Long
            Dim llngTriggerPrice As Long
            Dim llngTotalQuantity As Long
            ' Minimum disclosed quantity as a percentage of Volume. It is recomputed per exchange
            ' and market before use.
            Dim dblDPQtyError As Double = 10
            Dim llngTotalAmount As Long

            ' Checked first because every later step derives EMS exchange ids from Exchange.
            If Exchange = "" Then
                lstrReturn = "Please select a valid Exchange"
                pstrError = lstrReturn
                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Destination
                Return False
            End If
            ' The contract is re-resolved here from the descriptive fields, independently of
            ' ContractInfo. For other markets lobjContract stays Nothing, and the tick-size,
            ' board-lot and contract default protection checks below are skipped.
            If Market.Trim.ToUpper() = Constants.General.MKT_DERIVATIVE.ToUpper() _
                    OrElse Market.Trim.ToUpper() = Constants.General.MKT_CURRENCY.ToUpper() _
                    OrElse Market.Trim.ToUpper() = Constants.General.MKT_COMMODITIES.ToUpper() Then
                If gblnLDBSelf OrElse gblnLDBAll Then
                    lobjContract = gobjUtilitySQLScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                        CInt(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)), Symbol, _
                                                                        InstrumentName, _
                                                                        gobjUtilitySQLScript.GetLongExpiryDateForScript( _
                                                                            CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                            ExpiryDate, _
                                                                            mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                                        UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice), _
                                                                        OptionType)

                Else
                    lobjContract = gobjUtilityScript.GetScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), _
                                                                        CInt(mobjBusinessLogic.EMS.GetMarketId(Market.Trim)), Symbol, _
                                                                        InstrumentName, _
                                                                        mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), ExpiryDate, _
                                                                            mobjBusinessLogic.EMS.GetMarketId(Market)), _
                                                                        UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice), _
                                                                        OptionType)
                End If
                ' Reports slot 5 (Symbol) and writes the lookup keys to the debug output so a
                ' failed match can be traced.
                If lobjContract Is Nothing Then
                    lstrReturn = "Contract not found"
                    pstrError = lstrReturn
                    pintPropertyId = 5
                    Debug.WriteLine("Exchange : -" & mobjBusinessLogic.EMS.GetExchangeId(Exchange))
                    Debug.WriteLine("Market : -" & mobjBusinessLogic.EMS.GetMarketId(Market.Trim))
                    Debug.WriteLine("Symbol : -" & Symbol)
                    Debug.WriteLine("InstrumentName : -" & InstrumentName)
                    Debug.WriteLine("Expiry Date : -" & ExpiryDate)
                    Debug.WriteLine("Long Expiry Date : -" & _
                                        gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), ExpiryDate, _
                                            mobjBusinessLogic.EMS.GetMarketId(Market)))
                    Debug.WriteLine("Strike Price : -" & StrikePrice)
                    Debug.WriteLine("Option Type  : -" & OptionType)
                    Return False
                End If

                ' For the currency market on these two exchanges, contracts whose Token is
                ' 10000000 or more are refused. Example: 10000000 is refused and 9999999 passes.
                If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_USE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE Then
                        If lobjContract.Token >= 10000000 Then
                            lstrReturn = "Order Entry Not Allowed For The Scrip"
                            pstrError = lstrReturn
                            pintPropertyId = 5
                            Return False
                        End If
                    End If
                End If
            End If

            'For GTD each Exchange allowed different values
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_NORVEVO_VALUE Then
                ' Outside NORVEVO, a GOOD_TILL_DAYS order runs GoodTillDate through ValidateVolume
                ' with the arguments shown. Any result other than "Success" (compared trimmed and
                ' case-insensitively) becomes the error.
                If GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DAYS.ToUpper() Then
                    lstrReturn = Utilities.UtilityValidateChar.ValidateVolume(GoodTillDate, 100, -1, 0, True)
                    If lstrReturn.Trim.ToUpper() <> "Success".ToUpper() Then
                        pstrError = lstrReturn
                        pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate
                        Return False
                    End If
                End If
            End If
            ' On these exchanges the validity kind decides the extra check. Blank and
            ' GOOD_TILL_CANCEL need nothing. GOOD_TILL_DAYS goes through ValidateGTD, so "8" fails
            ' with the seven-day message. GOOD_TILL_DATE needs a positive number.
            If (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NCDEX_VALUE OrElse _
    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE) _
                OrElse (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE)) Then
                If GoodTillCancel.Trim.ToUpper() = "" Then
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_CANCEL.ToUpper() Then
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DAYS.ToUpper() Then
                    lstrReturn = ValidateGTD(GoodTillDate)
                    If lstrReturn.Trim <> "" Then
                        pstrError = lstrReturn
                        pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate
                        Return False
                    End If

                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DATE.ToUpper() Then
                    ' IsNumeric is tested first so CDbl is not reached with text. "0" and "-3" are
                    ' both rejected.
                    If Not IsNumeric(GoodTillDate) OrElse CDbl(GoodTillDate) <= 0 Then
                        lstrReturn = " Validate Good Till Date"
                        pstrError = lstrReturn
                        pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate
                        Return False
                    End If
                End If
            End If
            If Not lobjContract Is Nothing Then
                Dim lstrShortExpDate As String = "1980-01-01"
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE Then
                    lstrShortExpDate = "1970-01-01"
                End If
                llngCurrentDate = DateDiff(DateInterval.Day, CDate(lstrShortExpDate), Today)
                llngExpiryDate = CLng(lobjContract.ExpiryDate / (60 * 60 * 24))
                llngExpiryDate = llngExpiryDate * (60 * 60 * 24)
                If llngExpiryDate > lobjContract.ExpiryDate Then
                    llngExpiryDate -= (60 * 60 * 24)
                End If

                If llngExpiryDate - llngCurrentDate >= 0 Then
                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_NORVEVO_VALUE Then
                        If GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DAYS.ToUpper() Then
                            If GoodTillDate.Trim.Length > 0 Then
                                llngExpiryDate = llngExpiryDate + (60 * 60 * 24)
                                If CLng(GoodTillDate.Trim()) > 0 Then
                                    If (CLng(GoodTillDate.Trim()) * (60 * 60 * 24)) + llngCurrentDate > llngExpiryDate Then
                                    End If
                                    lintDateDiff = CLng((llngExpiryDate - llngCurrentDate) / (60 * 60 * 24))
                                    If lintDateDiff <= 7 Then
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Volume must pass ValidateVolume with the upper bound 9999999999 and lower bound 1.
            ' The later Long.Parse calls on Volume rely on this check having passed.
            lstrReturn = Utilities.UtilityValidateChar.ValidateVolume(Volume, 9999999999, 1, 0, False)
            If lstrReturn.Trim.ToUpper() <> "Success".ToUpper() Then
                pstrError = "Volume : " & lstrReturn
                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Volume
                Return False
            End If


            ' A limit applies only when gstrMaxOrderQuantity is numeric, so a blank setting
            ' disables it. Example: limit "5000" with Volume "6000" fails.
            If IsNumeric(gstrMaxOrderQuantity) AndAlso Not pblnAllowQtyAboveMaxQty Then
                If CLng(gstrMaxOrderQuantity) < Long.Parse(Volume) Then
                    lstrReturn = "The quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                    pstrError = lstrReturn
                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Volume
                    Return False
                End If
            End If

            ' The same pblnAllowQtyAboveMaxQty flag that waives the maximum also waives this
            ' minimum. Example: minimum "100" with Volume "50" fails.
            If IsNumeric(gstrMinOrderQuantity) AndAlso Not pblnAllowQtyAboveMaxQty Then
                If CLng(gstrMinOrderQuantity) > Long.Parse(Volume) Then
                    lstrReturn = "The quantity entered is less than the Minimum Quantity " & gstrMinOrderQuantity & " set."
                    pstrError = lstrReturn
                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Volume
                    Return False
                End If
            End If

            If IsNumeric(gstrMaxOrderQuantity) AndAlso Not pblnAllowQtyAboveMaxQty Then
                ' Writes "0" into the order's own DisclosedVolume, so later checks, GetValues and
                ' the TCP message see "0" rather than a blank.
                If DisclosedVolume.Trim.Length = 0 Then DisclosedVolume = CStr(0)
                If CLng(gstrMaxOrderQuantity) < Long.Parse(DisclosedVolume) Then
                    lstrReturn = "The Disclosed quantity entered is more than the Maximum Quantity " & gstrMaxOrderQuantity & " set."
                    pstrError = lstrReturn
                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.DisclosedVolume
                    Return False
                End If
            End If
            ' Example: DisclosedVolume 600 with Volume 500 fails, and 500 with 500 passes.
            If DisclosedVolume.Trim.Length > 0 AndAlso Volume.Trim.Length > 0 Then
                If Long.Parse(DisclosedVolume) > Long.Parse(Volume) Then
                    pstrError = "The Disclosed quantity cannot be greater than the actual quantity."
                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.DisclosedVolume
                    Return False
                End If

            End If

            ' The board-lot rule for the disclosed quantity skips MCX, GBOT, the EX_USE exchange
            ' and the currency market. Example: lot 50 and disclosed 120 leaves 120 Mod 50 = 20,
            ' so it fails. A disclosed quantity of 0 is not checked.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_GBOT_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) _
                AndAlso mobjBusinessLogic.EMS.GetMarketId(Market) <> Constants.General.MKT_CURRENCY_VALUE Then
                If DisclosedVolume.Trim.Length > 0 AndAlso Long.Parse(DisclosedVolume) > 0 Then
                    If Not lobjContract Is Nothing Then
                        If Long.Parse(DisclosedVolume) Mod Long.Parse(CStr(lobjContract.BoardLotQuantity)) <> 0 Then
                            lstrReturn = "Please enter a valid Disclosed Qty which is multiple of " & lobjContract.BoardLotQuantity
                            pstrError = lstrReturn
                            pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.DisclosedVolume
                            Return False
                        End If
                    End If
                End If
            End If
            ' The minimum disclosed share is 25% for commodities on MCX or GBOT, 20% for currency
            ' on MCX, and 10% otherwise.
            If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_COMMODITIES_VALUE AndAlso _
                (mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE) Then
                dblDPQtyError = 25
            ElseIf mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE Then
                dblDPQtyError = 20
            Else
                dblDPQtyError = 10
            End If
            If DisclosedVolume.Trim.Length > 0 AndAlso Long.Parse(DisclosedVolume) > 0 Then
                ' The comparison is strict. Example: Volume 1000 at 10% gives 100, so a disclosed
                ' quantity of 99 fails and 100 passes.
                If Double.Parse(DisclosedVolume) < Double.Parse(Volume) * (dblDPQtyError / 100) Then
                    lstrReturn = "Please enter a valid Disclosed Qty which more than " & _
                                dblDPQtyError & "% of Qty " & Volume & ". "
                    pstrError = lstrReturn
                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.DisclosedVolume
                    Return False
                End If
            End If
            ' Currency prices allow 4 decimal places and other markets 2, with the same wide
            ' bounds.
            If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE Then
                lstrReturn = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, -9999999999.0, 4, True)
            Else
                lstrReturn = Utilities.UtilityValidateChar.ValidatePrice(Price, 9999999999.0, -9999999999.0, 2, True)
            End If
            If lstrReturn.Trim.ToUpper() <> "Success".ToUpper() Then
                pstrError = lstrReturn
                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Price
                Return False
            End If
            ' The band applies only to a numeric, positive Price. A contract flagged
            ' IsDefaultOrdSettings uses its own defaultProtPer and is not checked at all if that
            ' value is not numeric. Otherwise the global glngDefaultProtectionPercentage applies
            ' when gblnUseDefaultProtectionPercentage is set.
            If pblncheckProtPercn Then
                If IsNumeric(Price) Then
                    If CDbl(Price) > 0 Then
                        If lobjContract IsNot Nothing AndAlso lobjContract.IsDefaultOrdSettings Then
                            If IsNumeric(lobjContract.defaultProtPer) Then
                                If Not validateForProtPercentage(CDbl(lobjContract.defaultProtPer), pstrError) Then
                                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Price
                                    Return False
                                End If
                            End If
                        Else
                            If gblnUseDefaultProtectionPercentage Then
                                If Not validateForProtPercentage(glngDefaultProtectionPercentage, pstrError) Then
                                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Price
                                    Return False
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' Runs only when gstrMaxOrderValue is numeric. Price goes through ShiftDecimalInText
            ' with 4 places for currency and 2 otherwise and is multiplied by Volume. Currency on
            ' the EX_USE exchange also multiplies by BoardLotQuantity and divides by 100. The
            ' message shows the limit divided by 100, and the failure reports slot 90, which is
            ' outside FNOBuySellParameters.
            If IsNumeric(gstrMaxOrderValue) Then
                If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_USE_VALUE Then
                        llngTotalAmount = CLng(Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 4)) * Long.Parse(Volume) * lobjContract.BoardLotQuantity / 100)
                    Else
                        llngTotalAmount = Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 4)) * Long.Parse(Volume)
                    End If
                Else
                    llngTotalAmount = Long.Parse(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 2)) * Long.Parse(Volume)
                End If
                If CLng(gstrMaxOrderValue) < llngTotalAmount Then
                    If Not pblnAllowValueAboveMaxValue Then
                        lstrReturn = "The value entered is more than the Maximum Value " & Format(CLng(gstrMaxOrderValue) / 100, "###0.00") & " set."
                        pstrError = lstrReturn
                        pintPropertyId = 90
                        Return False
                    End If
                End If
            End If

            ' On these exchanges the price must be a whole multiple of the contract's TickSize
            ' once shifted: 7 places for currency, which the message shows as TickSize / 10000000
            ' rupees, and 2 places otherwise, shown in paise. Example: a shifted value of 10127
            ' with TickSize 5 leaves 2 and fails.
            If Not lobjContract Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NCDEX_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then

                    ' A blank or zero Price skips the tick test. The length test comes first so
                    ' CDbl is not reached on an empty string.
                    If Price.Length > 0 AndAlso CDbl(Price.Trim) > 0 Then
                        If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE Then
                            If CLng(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 7)) Mod lobjContract.TickSize <> 0 Then
                                lstrReturn = "Please enter a valid Price which is a multiple of " & lobjContract.TickSize / 10000000 & " Rupees "
                                pstrError = lstrReturn
                                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Price
                                Return False
                            End If
                        Else
                            If CLng(Utilities.UtilityValidateChar.ShiftDecimalInText(Price, 2)) Mod lobjContract.TickSize <> 0 Then
                                lstrReturn = "Please enter a valid Price which is a multiple of " & lobjContract.TickSize & " paise"
                                pstrError = lstrReturn
                                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Price
                                Return False
                            End If
                        End If
                    End If
                End If
            End If

            ' NMCE trigger prices use the bounds 99.9 and 0 with 4 places. Other exchanges use the
            ' same bounds and decimal places as Price.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE Then
                lstrReturn = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 99.9, 0, 4, True)
            Else
                If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE Then
                    lstrReturn = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, -9999999999.0, 4, True)
                Else
                    lstrReturn = Utilities.UtilityValidateChar.ValidatePrice(TriggerPrice, 9999999999.0, -9999999999.0, 2, True)
                End If
            End If
            If lstrReturn.Trim.ToUpper() <> "Success".ToUpper() Then
                pstrError = lstrReturn
                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice
                Return False
            End If

            ' Both prices are scaled by 100 (10000 for currency) and rounded before comparing, and
            ' llngTotalQuantity holds the price here. A buy trigger may not exceed the price, and a sell
            ' trigger may not be below it. Equal values pass. A zero trigger skips the check.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_NMCE_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_BSE_VALUE AndAlso
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                If TriggerPrice.Length > 0 Then
                    Dim lintPriceScale As Integer = If(mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE, 10000, 100)
                    llngTriggerPrice = CLng(CDbl(TriggerPrice) * lintPriceScale)
                    If llngTriggerPrice > 0 Then
                        If Price.Length > 0 Then
                            ' Example: a buy with Price 100.50 and trigger 100.60 compares 10050
                            ' with 10060 and fails, while a sell with the same numbers passes.
                            llngTotalQuantity = CLng(CDbl(Price) * lintPriceScale)
                            If BuySellIndicator.ToUpper() = Constants.General.BUY.ToUpper() Then
                                If llngTriggerPrice > llngTotalQuantity Then
                                    lstrReturn = "The Trigger Price should be less than the Price."
                                    pstrError = lstrReturn
                                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice
                                    Return False
                                End If
                            Else
                                If llngTriggerPrice < llngTotalQuantity Then
                                    lstrReturn = "The Trigger Price should be greater than the Price."
                                    pstrError = lstrReturn
                                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice
                                    Return False
                                End If
                            End If
                        Else
                            ' A positive trigger with a blank Price is reported against the Price
                            ' slot.
                            lstrReturn = "Please enter a valid Price and Trigger Price"
                            pstrError = lstrReturn
                            pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Price
                            Return False
                        End If
                    End If
                End If
            End If
            ' Same tick-size rule as for Price, applied to a non-blank TriggerPrice on the same
            ' exchanges.
            If Not lobjContract Is Nothing Then
                If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NCDEX_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                    If TriggerPrice.Length > 0 Then
                        If mobjBusinessLogic.EMS.GetMarketId(Market) = Constants.General.MKT_CURRENCY_VALUE Then
                            If CLng(Utilities.UtilityValidateChar.ShiftDecimalInText(TriggerPrice, 7)) Mod lobjContract.TickSize <> 0 Then
                                lstrReturn = "Please enter a valid Trigger Price which is a multiple of " & lobjContract.TickSize / 10000000 & " Rupees "
                                pstrError = lstrReturn
                                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice
                                Return False
                            End If
                        Else
                            If CLng(Utilities.UtilityValidateChar.ShiftDecimalInText(TriggerPrice, 2)) Mod lobjContract.TickSize <> 0 Then
                                lstrReturn = "Please enter a valid Trigger Price which is a multiple of " & lobjContract.TickSize & " paise"
                                pstrError = lstrReturn
                                pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice
                                Return False
                            End If
                        End If
                    End If
                End If
            End If

            ' Volume must be a whole number of board lots outside MCX, GBOT, the EX_USE exchange
            ' and the currency market. Example: Volume 75 with lot 50 leaves 25 and fails. Decimal
            ' Mod is used, so a fractional Volume is also caught.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_MCX_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_GBOT_VALUE AndAlso mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) _
                 AndAlso mobjBusinessLogic.EMS.GetMarketId(Market) <> Constants.General.MKT_CURRENCY_VALUE Then
                If Not lobjContract Is Nothing Then
                    If CDec(Volume) Mod CDec(lobjContract.BoardLotQuantity) <> 0 Then
                        lstrReturn = "Please enter a valid Qty which is multiple of " & CDec(lobjContract.BoardLotQuantity)
                        pstrError = lstrReturn
                        pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.Volume
                        Return False
                    End If
                End If
            End If
            ' Reports slot 17, which is BackOfficeId.
            If BackOfficeId.Trim.Length = 0 Then
                lstrReturn = "Please enter a BackOfficeId"
                pstrError = lstrReturn
                pintPropertyId = 17
                Return False
            Else

                ' With gblnDisallowOrderEntryForSelfFOR_C_OR_T set, a non-pro order whose
                ' BackOfficeId matches the logged-in UserLoginId (trimmed, case-insensitive) is
                ' refused. Pro orders pass because GetValues and the TCP message replace their
                ' BackOfficeId with "BROKER".
                If gblnDisallowOrderEntryForSelfFOR_C_OR_T AndAlso gobjUtilityLoginDetails.UserLoginId.Trim.ToUpper = BackOfficeId.Trim.ToUpper AndAlso ProClientIndicator = False Then
                    lstrReturn = "Order entry for self not allowed."
                    pstrError = lstrReturn
                    pintPropertyId = DerivativesOrderEntry.FNOBuySellParameters.BackOfficeId
                    Return False
                End If
            End If

            Return True
        End Function
        ''' <summary>
        ''' Checks Price against a band around the last traded price returned by the main form for
        ''' this Token, Exchange, Market and MWLegID. The band is LTP * plngProtper / 100. A buy
        ''' fails at or above LTP plus the band, and a sell fails at or below LTP minus the band.
        ''' Example: LTP 200 at 5% gives 10, so a buy at 210 fails and 209.95 passes, and a sell at
        ''' 190 fails. BuySellIndicator is compared case-sensitively here, so any value other than
        ''' BUY is treated as a sell.
        ''' </summary>
        Public Function validateForProtPercentage(ByVal plngProtper As Double, ByRef pstrError As String) As Boolean
            Dim blnReturn As Boolean = True
            Dim dblLTP As Double = CDbl(gfrmMDIMain.getLTPForProtectionPercn(CStr(Token), Exchange, Market, MWLegID))
            Dim dblProtValue As Double = 0
            ' With no LTP (0 or less), the band width stays 0, so a buy is not limited
            ' and a sell passes only above 0.
            If dblLTP > 0 Then
                dblProtValue = (dblLTP / 100) * plngProtper
            End If
            If BuySellIndicator = Constants.General.BUY Then
                If dblLTP > 0 AndAlso CDbl(Price) >= (dblLTP + dblProtValue) Then
                    pstrError = "Buy Price is greater than set limit of prot %"
                    blnReturn = False
                End If
            Else
                If CDbl(Price) <= (dblLTP - dblProtValue) Then
                    pstrError = "Sell Price is less than set limit of prot %"
                    blnReturn = False
                End If
            End If
            Return blnReturn
        End Function
        ''' <summary>
        ''' Unlike the copy constructor, this does not build mobjMessageArrivedDelegate.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Shared by every instance. When True, SaveOrder returns right after validation without
        ''' sending, leaving the state at SendForConfirmation so a later call performs the send.
        ''' </summary>
        Public Shared CONTROL_ON_ORDER_ENTRY As Boolean

        Private mobjMessageArrivedDelegate As ResponseReturned

        ''' <summary>
        ''' Starts at ValidationRequired and is read by SaveOrder to decide whether to validate,
        ''' send or do nothing.
        ''' </summary>
        Private mintOrderEntryState As Integer = ORDER_ENTRY_STATE.ValidationRequired

        Public ReadOnly Property OrderEntryState() As Integer 'ORDER_ENTRY_STATE
            Get
                Return mintOrderEntryState
            End Get
        End Property
        ''' <summary>
        ''' Drives the state machine across one or more calls. In ValidationRequired it validates
        ''' and, on failure, returns False with the message. When gstrOrderKey2 is non-empty,
        ''' CONTROL_ON_ORDER_ENTRY is set or UsedForBulkOrders is True, it then returns True and
        ''' stops, and the next call skips straight to the send. Otherwise the same call continues
        ''' to the password check and the send. Once OrderEntered is reached, further calls send
        ''' nothing and return False.
        ''' </summary>
        Public Function SaveOrder(Optional ByRef pstrReturnMessage As String = "", _
                                  Optional ByRef pintPropertyId As Integer = 0, _
                                  Optional ByVal pblnAllowQtyAboveMaxQty As Boolean = False, _
                                  Optional ByVal pblnAllowValueAboveMaxValue As Boolean = False, _
                                  Optional ByVal pblnCheckProtPer As Boolean = True) As Boolean
            Dim lblnValidated As Boolean
            Dim lstrError As String
            Dim lblnOrderSentOverTCP As Boolean = False

            If mintOrderEntryState = ORDER_ENTRY_STATE.ValidationRequired Then
                lblnValidated = ValidateOrder(lstrError, pintPropertyId, pblnAllowQtyAboveMaxQty, pblnAllowValueAboveMaxValue, pblnCheckProtPer)
                If Not lblnValidated Then
                    pstrReturnMessage = lstrError
                    Return False
                Else
                    mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation
                End If
                ' This early return leaves the state at SendForConfirmation, so a later call sends
                ' without validating again.
                If gstrOrderKey2 <> "" OrElse CONTROL_ON_ORDER_ENTRY OrElse UsedForBulkOrders Then
                    Return True
                End If
            End If

            ' A failed password check leaves through Exit Function, which returns the Boolean
            ' default False, and keeps the state at SendForConfirmation so the next call repeats
            ' only the password check.
            If ValidateTransactionPwd() = False Then
                Exit Function
            Else
                If mintOrderEntryState = ORDER_ENTRY_STATE.SendForConfirmation Then
                    If Mode = DerivativesOrderEntry.MODES.Add OrElse Mode = DerivativesOrderEntry.MODES.Edit OrElse _
                        Mode = DerivativesOrderEntry.MODES.Arbitrage Then
                        If Mode = DerivativesOrderEntry.MODES.Add OrElse Mode = DerivativesOrderEntry.MODES.Arbitrage Then
                            'place order
                            If Not gobjInteractiveSocket Is Nothing Then
                                ' TCP is tried first when gblnOrdOverTCP is set and the socket is
                                ' connected. The state becomes OrderEntered even if
                                ' SetValuesForOrderDtls returns False, and in that case the HTTP
                                ' path below still runs.
                                If gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                                    lblnOrderSentOverTCP = SetValuesForOrderDtls()
                                    mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                                End If
                            End If
                            ' HTTP fallback: the name and value arrays pair by
                            ' FNOBuySellParameters index, gblnSendOrderOverInteractiveIP chooses
                            ' the interactive server, and the reply comes back through
                            ' mobjMessageArrivedDelegate.
                            If lblnOrderSentOverTCP = False Then
                                If gblnSendOrderOverInteractiveIP Then
                                    GetDataFromInteractiveServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                                Else
                                    GetDataFromServer(Constants.OrderConstants.URL_ADD_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                                End If
                            End If
                        ElseIf Mode = DerivativesOrderEntry.MODES.Edit Then
                            If Not gobjInteractiveSocket Is Nothing Then
                                If gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                                    lblnOrderSentOverTCP = SetValuesForOrderDtls()
                                    mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                                End If
                            End If
                            If lblnOrderSentOverTCP = False Then
                                If gblnSendOrderOverInteractiveIP Then
                                    GetDataFromInteractiveServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                                Else
                                    GetDataFromServer(Constants.OrderConstants.URL_EDIT_ORDER, GetNames(), GetValues(), False, mobjMessageArrivedDelegate, False, "")
                                End If
                            End If
                        ElseIf Mode = DerivativesOrderEntry.MODES.Arbitrage Then
                            Return True
                        End If
                        ' Applies only after an HTTP send. The local notice goes out when
                        ' gblnShowOrderSent is set, with "1" for BUY (trimmed, case-insensitive)
                        ' and "2" otherwise. A TCP send skips this and returns through the final
                        ' line.
                        If lblnOrderSentOverTCP = False Then
                            If Mode = DerivativesOrderEntry.MODES.Add OrElse Mode = DerivativesOrderEntry.MODES.Arbitrage OrElse _
                                Mode = DerivativesOrderEntry.MODES.Edit Then
                                If gblnShowOrderSent Then
                                    If BuySellIndicator.Trim.ToUpper() = "BUY" Then
                                        RaiseEvent OrderSent(GetFakeMessage(), CStr(1))
                                    Else
                                        RaiseEvent OrderSent(GetFakeMessage(), CStr(2))
                                    End If
                                End If
                                mintOrderEntryState = ORDER_ENTRY_STATE.OrderEntered
                                Return True
                            End If
                        End If
                    End If
                End If
            End If
            ' lblnValidated is True only when validation ran in this same call. A send over TCP on
            ' a later call is reported through lblnOrderSentOverTCP.
            Return lblnValidated OrElse lblnOrderSentOverTCP
        End Function

        ''' <summary>
        ''' Splits the reply with RecordHelper and reads record 0. Field 0 is compared with
        ''' SUCCESS_FLAG and field 1 holds the message text. Success replies raise nothing, and
        ''' other replies raise OrderSent with that text.
        ''' </summary>
        Private Sub OrderResponseArrived(ByVal pstrResponse As String)
            Dim lobjValidOrderMessage As New RecordSplitter.RecordHelper(pstrResponse)
            If lobjValidOrderMessage.getField(0, 0) <> Constants.General.SUCCESS_FLAG Then
                ' A message containing "BUY" anywhere, including at the start, is reported
                ' with "1".
                If lobjValidOrderMessage.getField(0, 1).Trim.ToUpper().IndexOf("BUY") >= 0 Then
                    RaiseEvent OrderSent(lobjValidOrderMessage.getField(0, 1), CStr(1))
                Else
                    RaiseEvent OrderSent(lobjValidOrderMessage.getField(0, 1), CStr(2))
                End If
            End If
        End Sub
#Region " Fields "

        ''' <summary>
        ''' Constant header fields for the TCP message. Their padded lengths are part of the
        ''' fixed-width layout, so an edit must keep each literal the same length.
        ''' </summary>
        Private mstrMsgCode As String = "          "
        Private mstrTblName As String = "Orders                        "
        Private mstrAddOrdercd As String = "2000      "
        Private mstrEditOrdercd As String = "2040      "
        Private mstrDirection As String = "1"
        Private mstrIntToken As String = "0         "
        Private mstrISINNo As String = "                              "
        Private mstrSeries As String = "  "
        Private mstrMsgType As String = " "
        Private mstrToken2 As String = "0         "
        Private mstrMsgOrgTime As String = "0         "
        Private mstrPurpose As String = "P"
        Private mstrFiller As String = "  "

#End Region

        ''' <summary>
        ''' Builds the order message for the TCP socket: a fixed-width header from the constant
        ''' fields plus names padded by appendBlankSpaces to 10 or 20 characters, then a
        ''' pipe-separated body of order values and constant placeholders. Field position is the
        ''' layout, so inserting or dropping an append shifts every later field. It returns True
        ''' only when the text was sent. Any exception returns False, which sends SaveOrder to its
        ''' HTTP path.
        ''' </summary>
        Private Function SetValuesForOrderDtls() As Boolean
            Try
                Dim lstrStrikePrice As String
                Dim lstrExpiryDate As String
                Dim lobjStringBuilder As New StringBuilder
                lobjStringBuilder.Append(mstrMsgCode)
                lobjStringBuilder.Append(mstrTblName)
                If Mode = DerivativesOrderEntry.MODES.Edit Then
                    lobjStringBuilder.Append(mstrEditOrdercd)
                Else
                    lobjStringBuilder.Append(mstrAddOrdercd)
                End If
                lobjStringBuilder.Append(mstrDirection)
                lobjStringBuilder.Append(mstrIntToken)
                lobjStringBuilder.Append(mstrISINNo)
                lobjStringBuilder.Append(appendBlankSpaces(InstrumentName.Trim(), 10))
                lobjStringBuilder.Append(appendBlankSpaces(Symbol.Trim(), 20))
                lobjStringBuilder.Append(mstrSeries)

                If gblnLDBAll OrElse gblnLDBSelf Then
                    lstrExpiryDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), ExpiryDate, _
                                    mobjBusinessLogic.EMS.GetMarketId(Market))
                    lobjStringBuilder.Append(appendBlankSpaces(lstrExpiryDate, 10))
                    lstrStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice)
                Else
                    lstrExpiryDate = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), ExpiryDate, _
                                   mobjBusinessLogic.EMS.GetMarketId(Market))
                    lobjStringBuilder.Append(appendBlankSpaces(lstrExpiryDate, 10))
                    lstrStrikePrice = UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice)
                End If
                lobjStringBuilder.Append(appendBlankSpaces(lstrStrikePrice, 20))
                lobjStringBuilder.Append(appendBlankSpaces(OptionType.Trim(), 10))
                lobjStringBuilder.Append(mstrMsgType)
                lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetMarketId(Market))
                lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetSegmentId(Segment))
                lobjStringBuilder.Append(mstrFiller)
                ' In Add mode this slot carries the destination exchange id, and in other modes
                ' the order's Source.
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetExchangeId(Destination))
                Else
                    lobjStringBuilder.Append(Source)
                End If
                lobjStringBuilder.Append(mobjBusinessLogic.EMS.GetExchangeId(Destination))
                ' Reads ContractInfo.Id, so SetScriptInfoDetails must have resolved a contract.
                ' With Nothing the NullReferenceException is caught and the method returns False.
                lobjStringBuilder.Append(appendBlankSpaces(CStr(ContractInfo.Id), 10))
                lobjStringBuilder.Append(mstrToken2)
                lobjStringBuilder.Append(mstrMsgOrgTime)
                lobjStringBuilder.Append(mstrPurpose)
                ' Edit puts OrderId ahead of the first pipe, while other modes leave that field
                ' empty.
                If Mode = DerivativesOrderEntry.MODES.Edit Then
                    lobjStringBuilder.Append(OrderId & "|")
                Else
                    lobjStringBuilder.Append("|")
                End If
                lobjStringBuilder.Append("0" & "|")
                lobjStringBuilder.Append("0" & "|")
                lobjStringBuilder.Append("|")
                ' The body carries its own add or edit transaction code, chosen by Mode, alongside
                ' the header code chosen earlier.
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append("2000|")
                Else
                    lobjStringBuilder.Append("2040|")
                End If
                lobjStringBuilder.Append("0|" & "0|" & "0|")
                lobjStringBuilder.Append(UserId & "|")
                lobjStringBuilder.Append("S|")
                lobjStringBuilder.Append("1|")
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append("0|")
                Else
                    lobjStringBuilder.Append(OrderNumber & "|")
                End If
                lobjStringBuilder.Append(OrderType & "|")
                ' BUY is matched case-insensitively, and any other value is sent as the sell code.
                If BuySellIndicator.ToUpper() = Constants.General.BUY.ToUpper() Then
                    lobjStringBuilder.Append(Constants.General.BUY_VALUE & "|")
                Else
                    lobjStringBuilder.Append(Constants.General.SELL_VALUE & "|")
                End If
                lobjStringBuilder.Append(Volume & "|")
                lobjStringBuilder.Append(VolumeRemaining & "|")
                lobjStringBuilder.Append(DisclosedVolume & "|" & "0|")
                lobjStringBuilder.Append("0|" & "0|")
                lobjStringBuilder.Append(Price & "|")
                If TriggerPrice.Length = 0 Then
                    lobjStringBuilder.Append("0|")
                Else
                    lobjStringBuilder.Append(TriggerPrice & "|")
                End If
                lobjStringBuilder.Append("0|")
                lobjStringBuilder.Append("0|" & "0|" & "0|")
                lobjStringBuilder.Append("0|")
                lobjStringBuilder.Append("0|" & "0|")
                ' Pro orders send "BROKER" in the client slot instead of BackOfficeId, the same as
                ' GetValues does.
                If ProClientIndicator = True Then
                    lobjStringBuilder.Append("BROKER")
                Else
                    lobjStringBuilder.Append(BackOfficeId)
                End If
                lobjStringBuilder.Append("|0|" & "0|T|")
                lobjStringBuilder.Append("0|" & "0|" & "|" & "|")
                ' Retention value from getGTD. For NORVEVO it is Nothing, which appends as an
                ' empty field.
                lobjStringBuilder.Append(getGTD() & "|")
                If Mode = MODES.Add Then
                    lobjStringBuilder.Append("0|")
                Else
                    lobjStringBuilder.Append(Settlor & "|")
                End If
                ' "2" marks a pro order and "1" a client order, matching the ProClientIndicator
                ' slot in GetValues.
                If ProClientIndicator = True Then
                    lobjStringBuilder.Append("2|")
                Else
                    lobjStringBuilder.Append("1|")
                End If
                lobjStringBuilder.Append("0|" & "30" & "||||0|")
                lobjStringBuilder.Append(CStr(mobjBusinessLogic.LoginDetails.UserId) & "|")
                lobjStringBuilder.Append("|")
                lobjStringBuilder.Append("0|" & "0|" & "||0|" & "0|")
                ' CStr(Date.Now) formats with the current culture, so the timestamp text depends
                ' on the machine's regional settings.
                lobjStringBuilder.Append(CStr(mobjBusinessLogic.LoginDetails.UserId) & "|" & CStr(Date.Now) & "|||")
                lobjStringBuilder.Append(OrderType & "|")
                lobjStringBuilder.Append("|" & "||")
                ' Edit sends the order's RowState, and other modes send "0".
                If Mode = MODES.Edit Then
                    lobjStringBuilder.Append(RowState & "|")
                Else
                    lobjStringBuilder.Append("0|")
                End If
                ' The socket state is tested again here, and the builder is cleared after a
                ' successful send.
                If Not gobjInteractiveSocket Is Nothing Then
                    If gblnOrdOverTCP AndAlso gobjInteractiveSocket.ConnectedToServer Then
                        gobjInteractiveSocket.send(lobjStringBuilder.ToString)
                        lobjStringBuilder.Length = 0
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If

            Catch lobjEx As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Returns the order-retention value for the TCP body and mirrors the GoodTillDate mapping
        ''' in GetValues, so the two must change together. For NORVEVO nothing is assigned and Nothing
        ''' is returned, which appends as an empty field.
        ''' </summary>
        Private Function getGTD() As String
            Dim lstrGTD, lstrIOC As String
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_NORVEVO_VALUE Then
                lstrGTD = OrderRetentionStatus
                lstrIOC = GoodTillCancel
            End If
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NCDEX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                ' The listed exchanges start from "0". GOOD_TILL_DAYS, GOOD_TILL_DATE and
                ' GOOD_FOR_A_DAY return GoodTillDate trimmed, EOSESS returns "1", and
                ' GOOD_TILL_CANCEL returns "-1" except on NCDEX, where it stays "0". Exchanges
                ' that are neither NORVEVO nor listed return OrderRetentionStatus unchanged.
                ' Example: GOOD_TILL_DAYS with GoodTillDate " 5 " returns "5".
                lstrGTD = CStr(0)
                lstrIOC = CStr(0)
                If GoodTillCancel.Trim = "" Then
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DAYS.ToUpper() Then
                    lstrGTD = GoodTillDate.Trim
                    lstrIOC = CStr(0)
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DATE.ToUpper() Then
                    lstrGTD = GoodTillDate.Trim
                    lstrIOC = CStr(0)
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_CANCEL.ToUpper() Then
                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                        mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                        mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE OrElse _
                        mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                        mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                        lstrGTD = CStr(-1)
                        lstrIOC = "1"
                    Else
                        lstrIOC = CStr(0)
                        lstrIOC = "1"
                    End If
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_FOR_A_DAY.ToUpper() Then
                    lstrGTD = GoodTillDate.Trim
                    lstrIOC = "0"
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.EOSESS.ToUpper() Then
                    lstrGTD = "1"
                    lstrIOC = "0"
                End If
            End If
            Return lstrGTD
        End Function
        ''' <summary>
        ''' Builds the parameter-name array that pairs index for index with GetValues for the HTTP
        ''' send. Slots not assigned stay Nothing, and which slots get names depends on the exchange
        ''' and on Mode. In Add mode the identity slots are set to "" rather than left Nothing.
        ''' </summary>
        Public Function GetNames() As String()
            Dim lstrNames(NO_OF_PARAMETERS + 2) As String
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Token) = OrderBean.f_Token
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.NorvevoToken) = OrderBean.f_NorvevoToken
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Destination) = OrderBean.f_Destination
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Market) = OrderBean.f_Market
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Symbol) = OrderBean.f_Symbol
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Name) = OrderBean.f_Name
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.InstrumentType) = OrderBean.f_InstrumentType
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.ExpiryDate) = OrderBean.f_ExpiryDate
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.StrikePrice) = OrderBean.f_StrikePrice
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OptionType) = OrderBean.f_OptionType
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Volume) = OrderBean.f_Volume
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Price) = OrderBean.f_Price
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice) = OrderBean.f_TriggerPrice
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.VolumeRemaining) = OrderBean.f_VolumeRemaining
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.BuySellIndicator) = OrderBean.f_BuySellIndicator
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.BackOfficeId) = UserBean.f_BackOfficeId
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.DisclosedVolume) = OrderBean.f_DisclosedVolume
            ' NORVEVO takes GoodTillDate and IOC names only. The other listed exchanges also take
            ' GoodTillCancel.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NORVEVO_VALUE Then  'NORVEVO Expects GoodTillDate 
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
            ElseIf mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NCDEX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = OrderBean.f_GoodTillDate
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = OrderConstants.PARAMORDERGTC
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.IOC) = OrderConstants.PARAMORDERIOC
            End If
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.ProClientIndicator) = OrderBean.f_ProClientIndicator
            lstrNames(DerivativesOrderEntry.FNOBuySellParameters.ParticipantCode) = OrderBean.f_Settlor
            ' ClientType and OrderType get names only for NMCE, BSE, the EX_USE exchange, MCX and
            ' GBOT, and MCX and GBOT also name UserRemarks. GetValues still fills ClientType for
            ' other exchanges, where the matching name slot stays Nothing.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OrderType) = OrderBean.f_Field1
            ElseIf mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE Then
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.ClientType) = OrderBean.f_IntuitionalClient
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OrderType) = OrderBean.f_Field1
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.UserRemarks) = OrderBean.f_Remarks
            End If
            ' Edit sends the order identity fields (transaction code, ids, row state, source,
            ' settlor, user and login), which GetValues fills from the same Mode test.
            If Mode = DerivativesOrderEntry.MODES.Edit Then
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.TransactionCode) = OrderBean.f_TransactionCode
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OrderId) = OrderBean.f_Id
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OrderNumber) = OrderBean.f_OrderNumber
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.RowState) = OrderBean.f_RowState
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Source) = OrderBean.f_Source
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Settlor) = OrderBean.f_Settlor
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.UserId) = UserBean.f_Id
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.LoginId) = UserBean.f_LoginId
            Else
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.TransactionCode) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OrderId) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.OrderNumber) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.RowState) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Source) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.Settlor) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.UserId) = ""
                lstrNames(DerivativesOrderEntry.FNOBuySellParameters.LoginId) = ""
            End If
            Return lstrNames
        End Function
        ''' <summary>
        ''' Builds the value array that pairs index for index with GetNames. Token and NorvevoToken
        ''' come from ContractInfo, so SetScriptInfoDetails should run first. Otherwise both slots
        ''' stay Nothing. Exchange-dependent validity codes, pro/client overrides and Edit-only
        ''' identity values are applied in sequence, and later assignments overwrite earlier ones in
        ''' the same slot.
        ''' </summary>
        Public Function GetValues() As String()
            Dim lstrValues(NO_OF_PARAMETERS + 2) As String
            If Not ContractInfo Is Nothing Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Token) = ContractInfo.Id
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.NorvevoToken) = ContractInfo.Token
            End If
            If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.EMS Is Nothing Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Destination) = mobjBusinessLogic.EMS.GetExchangeId(Exchange)
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Market) = mobjBusinessLogic.EMS.GetMarketId(Market)
            End If
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Symbol) = Symbol
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Name) = Name
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.InstrumentType) = InstrumentName
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.DisclosedVolume) = DisclosedVolume
            ' Bulk orders pass ExpiryDate through as entered. Other orders convert it to the long
            ' expiry form from the same store SetScriptInfoDetails used. Strike prices go through
            ' GetActualStrikePrice.
            If gblnLDBAll OrElse gblnLDBSelf Then
                If UsedForBulkOrders = False Then
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ExpiryDate) = gobjUtilitySQLScript.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), ExpiryDate, _
                                        mobjBusinessLogic.EMS.GetMarketId(Market))
                Else
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ExpiryDate) = ExpiryDate
                End If
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.StrikePrice) = UtilitiesHelper.UtilityScritSql.GetActualStrikePrice(StrikePrice)
            Else
                If Not mobjBusinessLogic Is Nothing AndAlso Not mobjBusinessLogic.ScriptDetails Is Nothing Then
                    If UsedForBulkOrders = False Then
                        lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ExpiryDate) = mobjBusinessLogic.ScriptDetails.GetLongExpiryDateForScript(CInt(mobjBusinessLogic.EMS.GetExchangeId(Exchange)), ExpiryDate, _
                                           mobjBusinessLogic.EMS.GetMarketId(Market))
                    Else
                        lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ExpiryDate) = ExpiryDate
                    End If
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.StrikePrice) = UtilitiesHelper.UtilityScript.GetActualStrikePrice(StrikePrice)
                End If
            End If
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OptionType) = OptionType
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Volume) = Volume
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.VolumeRemaining) = VolumeRemaining
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Price) = Price
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.TriggerPrice) = TriggerPrice
            ' Non-NORVEVO exchanges start from the retention status and the raw validity text. The
            ' listed exchanges then overwrite both with numeric codes, and NORVEVO leaves both slots
            ' empty.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) <> Constants.General.EX_NORVEVO_VALUE Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = OrderRetentionStatus
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = GoodTillCancel
            End If
            ' BUY is matched case-insensitively but SELL case-sensitively, so a value such as
            ' "sell" leaves the slot Nothing.
            If BuySellIndicator.ToUpper() = Constants.General.BUY.ToUpper() Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.BuySellIndicator) = Constants.General.BUY_VALUE
            ElseIf BuySellIndicator = Constants.General.SELL Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.BuySellIndicator) = Constants.General.SELL_VALUE
            End If
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.BackOfficeId) = BackOfficeId
            ' Same mapping as getGTD, with the IOC-style flag in the GoodTillCancel slot. Example:
            ' GOOD_TILL_CANCEL on MCX gives GoodTillDate "-1" and GoodTillCancel "1", and on NCDEX
            ' gives "0" and "1". Blank validity leaves both at "0".
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NCDEX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then

                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = CStr(0)
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = CStr(0)
                If GoodTillCancel.Trim = "" Then
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DAYS.ToUpper() Then
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = GoodTillDate.Trim
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = CStr(0)
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_DATE.ToUpper() Then
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = GoodTillDate.Trim
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = CStr(0)
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_TILL_CANCEL.ToUpper() Then
                    If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                    mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                        lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = CStr(-1)
                        lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = "1"
                    Else
                        lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = CStr(0)
                        lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = "1"
                    End If
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.GOOD_FOR_A_DAY.ToUpper() Then
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = GoodTillDate.Trim
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = "0"
                ElseIf GoodTillCancel.Trim.ToUpper() = Constants.General.EOSESS.ToUpper() Then
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillDate) = "1"
                    lstrValues(DerivativesOrderEntry.FNOBuySellParameters.GoodTillCancel) = "0"
                End If
            End If

            ' "1" only when GoodTillCancel, trimmed and upper-cased, equals
            ' OrderConstants.PARAMORDERIOC, which GetNames also uses as the IOC parameter name.
            lstrValues(DerivativesOrderEntry.FNOBuySellParameters.IOC) = CStr(0)
            If GoodTillCancel.Trim.ToUpper() = OrderConstants.PARAMORDERIOC Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.IOC) = CStr(1)
            End If
            ' Runs after the BackOfficeId slot was filled, so pro orders replace it with "BROKER"
            ' and send ClientType "PRO". Client orders send "1" and their own ClientType.
            If ProClientIndicator = True Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ProClientIndicator) = "2"
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.BackOfficeId) = "BROKER"
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ClientType) = "PRO"
            Else
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ProClientIndicator) = "1"
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ClientType) = ClientType
            End If
            ' OrderType is sent for NMCE, BSE, the EX_USE exchange, MCX and GBOT. MCX and GBOT
            ' also send UserRemarks and ParticipantCode.
            If mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_NMCE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_BSE_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = mobjBusinessLogic.EMS.GetExchangeId(Constants.General.EX_USE) Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OrderType) = OrderType
            ElseIf mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_MCX_VALUE OrElse _
                mobjBusinessLogic.EMS.GetExchangeId(Exchange) = Constants.General.EX_GBOT_VALUE Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OrderType) = OrderType
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.UserRemarks) = UserRemarks
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.ParticipantCode) = ParticipantCode
            End If
            ' Identity values mirror the Edit names in GetNames. Add mode sends "" in each of
            ' these slots.
            If Mode = DerivativesOrderEntry.MODES.Edit Then
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.TransactionCode) = TransactionCode
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OrderId) = OrderId
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OrderNumber) = OrderNumber
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Source) = Source
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.RowState) = RowState
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Settlor) = Settlor
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.UserId) = UserId
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.LoginId) = LoginId
            Else
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.TransactionCode) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OrderId) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.OrderNumber) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Source) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.RowState) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.Settlor) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.UserId) = ""
                lstrValues(DerivativesOrderEntry.FNOBuySellParameters.LoginId) = ""

            End If
            Return lstrValues
        End Function

        ''' <summary>
        ''' Returns "" when the days value is acceptable and a message otherwise. Blank passes, and
        ''' a number above 7 fails, so "7" passes and "8" fails. A non-numeric value makes CLng
        ''' throw InvalidCastException to the caller. It is Shared, so callers can check a value
        ''' without an order instance.
        ''' </summary>
        Public Shared Function ValidateGTD(ByVal pstrGTDValue As String) As String
            If pstrGTDValue.Trim <> "" Then
                If CLng(pstrGTDValue) > 7 Then
                    Return "GTD should not be greater than 7 Days"
                End If
            End If
            Return ""
        End Function
    End Class
End Namespace
