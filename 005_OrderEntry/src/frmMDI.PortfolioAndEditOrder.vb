' Turns selected scripts and order-book rows into order objects for the order entry forms, wires
' several menu items, and returns focus after the order panel closes. GetCurrentlySelectedScriptPF
' parses keys of the form token^exchange^market, separated by "~", and builds one cash,
' derivatives or plain order per key, alternating buy and sell across the keys. EditOrder copies a
' record row into an order object and passes it to the shared floating order form, which it
' creates on first use. EditOrder also sets mblnOrdPnlFromOrdBook, which HideOrderEntryControl and
' setFocusToOrdFormParent read to send focus back to the order book.
Option Strict Off
Option Explicit On

Imports Constants.General
Imports Constants.OrderBean
Imports OrderEntry

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm


    ''' <summary>
    ''' Returns one order object per non-blank script key, in key order. An omitted Integer optional
    ''' defaults to 0, so leaving out the buy/sell indicator makes the first order a buy. With keys
    ''' "A~B~C" and indicator 0, the orders come out as buy, sell, buy. The quantity and price
    ''' strings default to "0".
    ''' </summary>
    Public Function GetCurrentlySelectedScriptPF(Optional ByVal pstrKeysTEM As String = Nothing, Optional ByVal pintBuySellIndicator As Integer = Nothing, Optional ByVal pintMarketId As Integer = Nothing, Optional ByVal pstrquantitty As String = "0", Optional ByVal pstrprc As String = "0") As ArrayList

        Dim pintBuySell As Integer
        ' Zero means "not given", so buy is used. Any other value is kept as passed, even if it is
        ' neither BUY_VALUE nor SELL_VALUE.
        If pintBuySellIndicator = 0 Then
            pintBuySell = BUY_VALUE
        Else
            pintBuySell = pintBuySellIndicator
        End If

        Dim lobjContract As Utilities.Contract
        Dim lporderInfo As OrderInfo
        Dim lstrExp As String
        Dim lalOrderInfo As ArrayList
        Dim lobjSecurity As Utilities.Security

        Dim lstrExchange As String
        Dim lstrToken As String
        Dim lstrMarket As String
        Dim larrSingleScriptKey() As String
        Dim larrSplitKeys() As String
        Dim lintScriptCount As Integer

        Dim lstrBSInd As String

        '20090812 code added to pass script key from backoffice_edit_control
        If pstrKeysTEM IsNot Nothing AndAlso pstrKeysTEM.Length > 0 Then

            ' Several scripts arrive in one string separated by "~". Each piece is split on "^"
            ' further down.
            larrSplitKeys = pstrKeysTEM.Split(CChar("~"))
        Else
            ' With no keys passed, one key is built from the global cash or F&O token for the
            ' given market. For any other market id the key string stays Nothing, and the fallback
            ' below applies.
            If pintMarketId = MKT_EQUITY_VALUE Then
                pstrKeysTEM = glngCMToken & "^" & gobjUtilityEMS.GetExchangeId(gstrCMExchange) & "^" & pintMarketId
            ElseIf pintMarketId = MKT_DERIVATIVE_VALUE OrElse pintMarketId = MKT_COMMODITIES_VALUE Then
                pstrKeysTEM = glngFNOToken & "^" & gobjUtilityEMS.GetExchangeId(gstrFNOExchange) & "^" & pintMarketId
            End If
            If pstrKeysTEM IsNot Nothing Then
                larrSplitKeys = pstrKeysTEM.Split(CChar("~"))
            End If
        End If
        lalOrderInfo = New ArrayList
        ' This fallback uses token 0 on the default exchange. Token 0 keeps the "not found"
        ' messages below from showing, because they need a positive token.
        If larrSplitKeys Is Nothing OrElse larrSplitKeys.Length <= 0 Then
            lstrExp = "0^" & gstrDefaultExchange & "^" & pintMarketId
            ' The fallback string is split on "|", not "~". If it contains no "|", it comes back
            ' as a single key.
            larrSplitKeys = lstrExp.Split(CChar("|"))
        End If
        If larrSplitKeys IsNot Nothing AndAlso larrSplitKeys.Length > 0 Then
            For lintScriptCount = 0 To larrSplitKeys.Length - 1
                ' Blank pieces are skipped, for example from a trailing "~". Input of only "~"
                ' therefore returns an empty list and does not use the fallback.
                If larrSplitKeys(lintScriptCount) IsNot Nothing AndAlso larrSplitKeys(lintScriptCount).Trim.Length > 0 Then
                    ' Each key needs at least three "^" parts: token, exchange and market. With
                    ' fewer, reading the exchange or market index throws.
                    larrSingleScriptKey = larrSplitKeys(lintScriptCount).Split(CChar("^"))
                    If larrSingleScriptKey IsNot Nothing AndAlso larrSingleScriptKey.Length > 0 Then
                        lstrToken = larrSingleScriptKey(0)
                        lstrExchange = larrSingleScriptKey(1)
                        lstrMarket = larrSingleScriptKey(2)
                        If pintBuySell = BUY_VALUE Then
                            lstrBSInd = SELL
                        ElseIf pintBuySell = SELL_VALUE Then
                            lstrBSInd = BUY
                        End If
                        Dim lstrOrdSymbol As String
                        Dim lstrScriptKey As String
                        If gfrmActiveMarketWatch IsNot Nothing Then
                            If gfrmActiveMarketWatch.MarketWatchType = MultiLegMW.MultilegMarketWatchType.FixedRowMarketWatch Then
                                lstrOrdSymbol = gobjUtilityEMS.GetExchangeString(lstrExchange)
                            Else
                                lstrOrdSymbol = ""
                            End If

                            lstrScriptKey = "||" & lstrMarket & "||" & lstrToken & "||" & lstrExchange
                            Dim lstrOrdPrice As String
                            Try
                                lstrOrdPrice = pstrprc
                            Catch ex As Exception
                                lstrOrdPrice = ""
                            End Try
                        End If
                        ' The market decides the order subtype. Cash orders get a security lookup,
                        ' derivative and commodity orders get a contract lookup, and other markets
                        ' get a plain OrderInfo with no script data.
                        If lstrMarket.Trim = MKT_EQUITY_VALUE Then
                            lobjSecurity = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(lstrExchange), CLng(lstrToken), Integer.Parse(lstrMarket))
                            lporderInfo = New CashOrderInfo
                            CType(lporderInfo, CashOrderInfo).SecurityInfo = lobjSecurity
                        ElseIf lstrMarket.Trim = MKT_DERIVATIVE_VALUE OrElse lstrMarket.Trim = MKT_COMMODITIES_VALUE Then
                            lobjContract = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(lstrExchange), CLng(lstrToken), Integer.Parse(lstrMarket))
                            lporderInfo = New DerivativesOrderInfo
                            CType(lporderInfo, DerivativesOrderInfo).ContractInfo = lobjContract
                        Else
                            lporderInfo = New OrderInfo
                        End If

                        ' These common fields are set before the type-specific ones, so every
                        ' order carries the raw exchange, market and token.
                        lporderInfo.Exchange = lstrExchange
                        lporderInfo.Market = lstrMarket
                        lporderInfo.Token = CLng(lstrToken)
                        ' This is an exact type check, so a subclass of CashOrderInfo or
                        ' DerivativesOrderInfo would not take either branch.
                        If lporderInfo.GetType Is GetType(CashOrderInfo) Then
                            If CType(lporderInfo, CashOrderInfo).SecurityInfo IsNot Nothing Then
                                CType(lporderInfo, CashOrderInfo).Symbol = CType(lporderInfo, CashOrderInfo).SecurityInfo.Symbol
                                CType(lporderInfo, CashOrderInfo).Series = CType(lporderInfo, CashOrderInfo).SecurityInfo.Series
                                ' The token is replaced by the security's own id once the lookup
                                ' succeeds.
                                CType(lporderInfo, CashOrderInfo).Token = CType(lporderInfo, CashOrderInfo).SecurityInfo.Id

                                ' The board-lot volume depends on the exchange. Exchanges other
                                ' than BSE and NORVEVO leave the volume unchanged here.
                                If lstrExchange = EX_BSE_VALUE Then
                                    CType(lporderInfo, CashOrderInfo).Volume = CType(lporderInfo, CashOrderInfo).SecurityInfo.BSEBoardLotQuantity
                                ElseIf lstrExchange = EX_NORVEVO_VALUE Then
                                    CType(lporderInfo, CashOrderInfo).Volume = CType(lporderInfo, CashOrderInfo).SecurityInfo.NORVEVOBoardLotQuantity
                                End If
                            Else
                                ' The message appears only when a real, positive token failed to
                                ' resolve. Long.Parse throws if the token text is not numeric.
                                If lstrToken.Trim.Length > 0 AndAlso Long.Parse(lstrToken.Trim) > 0 Then
                                    MessageBox.Show("Security Not found.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End If
                            ' For cash orders the final volume and price always come from the
                            ' caller's arguments. The conversions rely on Option Strict Off.
                            CType(lporderInfo, CashOrderInfo).Volume = pstrquantitty
                            CType(lporderInfo, CashOrderInfo).Price = pstrprc
                        ElseIf lporderInfo.GetType Is GetType(DerivativesOrderInfo) Then
                            ' For derivatives the descriptive fields are copied from the contract.
                            ' Unlike the cash branch, only the price argument is applied
                            ' afterwards; the quantity argument is not.
                            If CType(lporderInfo, DerivativesOrderInfo).ContractInfo IsNot Nothing Then
                                CType(lporderInfo, DerivativesOrderInfo).InstrumentName = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.InstrumentName
                                CType(lporderInfo, DerivativesOrderInfo).Symbol = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.Symbol
                                CType(lporderInfo, DerivativesOrderInfo).Name = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.Name
                                CType(lporderInfo, DerivativesOrderInfo).ExpiryDate = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.DisplayExpiryDate

                                Dim dblStrikePrice As Double
                                dblStrikePrice = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.StrikePrice
                                ' The numeric strike from the contract is stored as text by
                                ' converting it through a Double.
                                CType(lporderInfo, DerivativesOrderInfo).StrikePrice = CStr(dblStrikePrice)

                                Dim strOptionType As String
                                strOptionType = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.OptionType
                                CType(lporderInfo, DerivativesOrderInfo).OptionType = strOptionType

                                ' MCX orders start at a volume of 1. Other exchanges start at the
                                ' contract's board-lot quantity.
                                If (lporderInfo.Exchange.Trim = EX_MCX_VALUE) Then
                                    CType(lporderInfo, DerivativesOrderInfo).Volume = 1
                                Else
                                    CType(lporderInfo, DerivativesOrderInfo).Volume = CType(lporderInfo, DerivativesOrderInfo).ContractInfo.BoardLotQuantity
                                End If
                            Else
                                If lstrToken.Trim.Length > 0 AndAlso Long.Parse(lstrToken.Trim) > 0 Then
                                    MessageBox.Show("Contract Not found.", gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End If
                            End If

                            CType(lporderInfo, DerivativesOrderInfo).Price = pstrprc

                        End If


                        ' A positive indicator applies only to the first key and is then zeroed.
                        ' From then on the sides alternate as set below.
                        If pintBuySellIndicator > 0 Then
                            pintBuySell = pintBuySellIndicator
                            pintBuySellIndicator = 0
                        End If

                        ' The side for the next key is flipped after each one is assigned. A value
                        ' that is neither buy nor sell leaves BuySellIndicator unset for this
                        ' order and for every later one.
                        If pintBuySell = BUY_VALUE Then
                            lporderInfo.BuySellIndicator = CStr(pintBuySell)
                            pintBuySell = CInt(SELL_VALUE)
                        ElseIf pintBuySell = SELL_VALUE Then
                            lporderInfo.BuySellIndicator = CStr(pintBuySell)
                            pintBuySell = CInt(BUY_VALUE)
                        End If

                        lalOrderInfo.Add(lporderInfo)
                    End If
                End If
            Next
        End If
        Return lalOrderInfo
    End Function

    ''' <summary>
    ''' Copies an order-book row into an order object and opens it in the floating order form for
    ''' editing. The row is read only when field (0,0) is "0". Otherwise the form still opens, with
    ''' the empty OrderInfo created here.
    ''' </summary>
    Public Sub EditOrder(ByVal lobjRecordHelper As RecordSplitter.RecordHelper)
        Dim lobjCashOrderInfo As CashOrderInfo
        Dim lobjDerivativesOrderInfo As DerivativesOrderInfo
        Dim lobjOrderInfo As New OrderInfo

        ' The market field chooses the subtype. A market outside these lists keeps the plain
        ' OrderInfo, and only the common fields are filled.
        If lobjRecordHelper.getField(0, 0) = "0" Then

            If lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Market) = MKT_EQUITY_VALUE Then
                lobjCashOrderInfo = New CashOrderInfo
                lobjOrderInfo = lobjCashOrderInfo

            ElseIf lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Market) = MKT_DERIVATIVE_VALUE OrElse lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Market) = MKT_CURRENCY_VALUE OrElse lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Market) = MKT_COMMODITIES_VALUE Then
                lobjDerivativesOrderInfo = New DerivativesOrderInfo
                lobjOrderInfo = lobjDerivativesOrderInfo
            End If
            lobjOrderInfo.Exchange = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Source)
            lobjOrderInfo.Market = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Market)
            lobjOrderInfo.BuySellIndicator = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_BuySellIndicator)
            lobjOrderInfo.BackOfficeId = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_USBackOfficeId)
            lobjOrderInfo.UserId = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_UsId)
            lobjOrderInfo.LoginId = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_UsLoginId)
            ' Both Volume and VolumeRemaining come from the remaining volume, so an edit starts
            ' from the unfilled quantity.
            lobjOrderInfo.Volume = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_VolumeRemaining)

            lobjOrderInfo.VolumeRemaining = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_VolumeRemaining)
            lobjOrderInfo.Price = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Price)
            lobjOrderInfo.TriggerPrice = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_TriggerPrice)

            ' Currency prices are shown to four decimals, for example "74.1" becomes "74.1000".
            ' Blank prices are left as they are.
            If gobjUtilityEMS.GetMarketId(lobjOrderInfo.Market) = MKT_CURRENCY_VALUE Then
                If lobjOrderInfo.Price IsNot Nothing AndAlso lobjOrderInfo.Price.Trim.Length > 0 Then
                    lobjOrderInfo.Price = FormatNumber(lobjOrderInfo.Price, 4)
                End If
                If lobjOrderInfo.TriggerPrice IsNot Nothing AndAlso lobjOrderInfo.TriggerPrice.Trim.Length > 0 Then
                    lobjOrderInfo.TriggerPrice = FormatNumber(lobjOrderInfo.TriggerPrice, 4)
                End If
            End If

            Dim lstrBookType As String
            lstrBookType = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_BookType)
            ' The stored book-type code is turned into its display string by CashOrderEntry.
            lobjOrderInfo.BookType = CashOrderEntry.GetBookTypeString(lstrBookType)
            lobjOrderInfo.OrderId = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Id)
            lobjOrderInfo.OrderNumber = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_OrderNumber)
            lobjOrderInfo.RowState = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_RowState)
            lobjOrderInfo.TransactionCode = "2040"
            lobjOrderInfo.Source = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Source)
            ' The cash and derivative fields are written through the typed references set above.
            ' They are the same objects as lobjOrderInfo.
            If lobjOrderInfo.Market = MKT_EQUITY Then
                lobjCashOrderInfo.Symbol = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Symbol)
                lobjCashOrderInfo.Series = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Series)
                lobjCashOrderInfo.DisclosedVolume = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_DisclosedVolume)
                lobjCashOrderInfo.SegmentValue = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Segment)
                lobjCashOrderInfo.InstitutionalClient = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_IntuitionalClient)

                ' The delivery flag is True only for an exact YESNO_Y after trimming.
                If lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Field3).Trim = YESNO_Y Then
                    lobjCashOrderInfo.Delivery = True
                Else
                    lobjCashOrderInfo.Delivery = False
                End If

                Dim lstrValue As String
                lstrValue = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_ProClientIndicator)
                ' A pro/client value of 2 means pro; anything else means client. CDbl throws if
                ' the field is blank or not numeric.
                If CDbl(lstrValue.Trim) = 2 Then
                    lobjCashOrderInfo.ProClientIndicator = True
                Else
                    lobjCashOrderInfo.ProClientIndicator = False

                End If

                ' BSE cash orders also carry a retention type, converted from the good-till field.
                If gobjUtilityEMS.GetExchangeId(lobjCashOrderInfo.Exchange) = EX_BSE_VALUE Then
                    Dim lstrTempOrderRetensionStatus As String
                    lstrTempOrderRetensionStatus = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_GoodTillDate)
                    lobjCashOrderInfo.OrderRetentionStatus = CashOrderEntry.GetRetentionTypeString(lstrTempOrderRetensionStatus)
                End If

            ElseIf lobjOrderInfo.Market = MKT_DERIVATIVE OrElse lobjOrderInfo.Market = MKT_COMMODITIES OrElse lobjOrderInfo.Market = MKT_CURRENCY Then

                lobjDerivativesOrderInfo.DisclosedVolume = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_DisclosedVolume)
                lobjDerivativesOrderInfo.InstrumentName = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_InstrumentType)
                lobjDerivativesOrderInfo.Symbol = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Symbol)
                lobjDerivativesOrderInfo.Name = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Name)
                ' The record holds the strike price times 100, so 250000 becomes "2500".
                lobjDerivativesOrderInfo.StrikePrice = CStr(CDbl(lobjRecordHelper.getFieldByName(ROW_DATA_START, f_StrikePrice)) / 100)
                lobjDerivativesOrderInfo.OptionType = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_OptionType)

                Dim lstrExpDate As String
                lstrExpDate = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_ExpiryDate)
                ' The expiry code is converted by the SQL-backed script utility when either LDB
                ' flag is set, and by the other utility otherwise. A blank expiry is kept blank. A
                ' non-blank value that is not numeric makes CLng throw.
                If gblnLDBAll OrElse gblnLDBSelf Then
                    If lstrExpDate.Trim <> "" Then
                        lobjDerivativesOrderInfo.ExpiryDate = gobjUtilitySQLScript.GetStringExpiryDate(CInt(gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange)), CLng(lstrExpDate.Trim()), gobjUtilityEMS.GetMarketId(lobjOrderInfo.Market))
                    Else
                        lobjDerivativesOrderInfo.ExpiryDate = lstrExpDate
                    End If
                Else
                    If lstrExpDate.Trim <> "" Then
                        lobjDerivativesOrderInfo.ExpiryDate = gobjUtilityScript.GetStringExpiryDate(CInt(gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange)), CLng(lstrExpDate.Trim()), gobjUtilityEMS.GetMarketId(lobjOrderInfo.Market))
                    Else
                        lobjDerivativesOrderInfo.ExpiryDate = lstrExpDate
                    End If

                End If

                lobjDerivativesOrderInfo.ClientType = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_IntuitionalClient)
                lobjDerivativesOrderInfo.OrderType = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Field1)
                ' If the row has no order type, the book-type string is used instead.
                If lobjDerivativesOrderInfo.OrderType.Trim.Length = 0 Then
                    lobjDerivativesOrderInfo.OrderType = lobjOrderInfo.BookType
                End If
                lobjDerivativesOrderInfo.Segment = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Segment)
                ' This raw value is replaced below for NORVEVO, and for the commodity exchanges
                ' whenever the code is "0" or a day or date value.
                lobjDerivativesOrderInfo.OrderRetentionStatus = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_GoodTillDate)
                lobjDerivativesOrderInfo.Settlor = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_Settlor)

                Dim lstrTemp As String
                Dim lstrValue As String
                lstrValue = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_ProClientIndicator)
                If (CDbl(lstrValue.Trim) = 2) Then
                    lobjDerivativesOrderInfo.ProClientIndicator = True
                Else
                    lobjDerivativesOrderInfo.ProClientIndicator = False

                End If

                ' The trimmed good-till code decides the retention fields for NORVEVO and the
                ' commodity exchanges. For other exchanges the raw value set above is kept.
                lstrTemp = lobjRecordHelper.getFieldByName(ROW_DATA_START, f_GoodTillDate)
                If Not lstrTemp Is Nothing Then
                    lstrTemp = lstrTemp.Trim()
                End If

                If (gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange) = EX_NORVEVO_VALUE) Then
                    lobjDerivativesOrderInfo.OrderRetentionStatus = lstrTemp
                ElseIf gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange) = EX_NCDEX_VALUE OrElse gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange) = EX_NMCE_VALUE OrElse gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange) = EX_MCX_VALUE Then
                    ' The code "1" means end of session, "-1" means good till cancel, and "0"
                    ' means good for the day. For "1" and "-1" the raw OrderRetentionStatus is
                    ' left as it is.
                    If lstrTemp = "1" Then   'End of Session
                        lobjDerivativesOrderInfo.GoodTillCancel = EOSESS
                        lobjDerivativesOrderInfo.GoodTillDate = EOSESS_VALUE
                    ElseIf lstrTemp = "-1" Then  'Good Till Cancel
                        lobjDerivativesOrderInfo.GoodTillCancel = GOOD_TILL_CANCEL
                        lobjDerivativesOrderInfo.GoodTillDate = lstrTemp
                    ElseIf lstrTemp = "0" Then  'Good for the day
                        ' NCDEX uses a different good-for-day constant from NMCE and MCX.
                        If gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange) = EX_NCDEX_VALUE Then
                            lobjDerivativesOrderInfo.GoodTillCancel = GOOD_FOR_DAY
                        Else
                            lobjDerivativesOrderInfo.GoodTillCancel = GOOD_FOR_A_DAY
                        End If

                        lobjDerivativesOrderInfo.OrderRetentionStatus = lstrTemp
                        lobjDerivativesOrderInfo.GoodTillDate = lstrTemp
                    ElseIf (lstrTemp <> "") And (lstrTemp <> "0") Then
                        Dim CompareDefaultDate As String
                        ' The base date is 1980-01-01, or 1970-01-01 for MCX. The same base is
                        ' used for the threshold test and for the date conversion.
                        CompareDefaultDate = "1980-01-01"
                        If gobjUtilityEMS.GetExchangeId(lobjOrderInfo.Exchange) = EX_MCX_VALUE Then
                            CompareDefaultDate = "1970-01-01"
                        End If
                        ' With Option Strict Off the string is compared as a number against the
                        ' seconds from the base date to 2000-01-01. That is 631152000 for the 1980
                        ' base and 946684800 for MCX. So "5" is treated as 5 days, while a value
                        ' above the threshold is added to the base date as seconds.
                        If (lstrTemp > DateDiff(DateInterval.Second, CDate(CompareDefaultDate), CDate("2000-01-01"), FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)) Then
                            lobjDerivativesOrderInfo.GoodTillCancel = GOOD_TILL_DATE
                            lobjDerivativesOrderInfo.OrderRetentionStatus = CStr(DateAdd(DateInterval.Second, CDbl(lstrTemp), CDate(CompareDefaultDate)))
                            lobjDerivativesOrderInfo.GoodTillDate = lstrTemp
                        Else
                            lobjDerivativesOrderInfo.GoodTillCancel = GOOD_TILL_DAYS
                            lobjDerivativesOrderInfo.OrderRetentionStatus = lstrTemp
                            lobjDerivativesOrderInfo.GoodTillDate = lstrTemp

                        End If

                    End If
                End If

            End If
        End If


        ' The floating order form is created once, owned by this MDI form and limited to the
        ' primary screen width. Later edits reuse it, making it visible and activating it first.
        If gfrmFloatingOrder Is Nothing Then
            gfrmFloatingOrder = New frmFloatingOrder
            gfrmFloatingOrder.SetMaxScreenBounds = Screen.PrimaryScreen.Bounds.Width
            Me.AddOwnedForm(gfrmFloatingOrder)
            gfrmFloatingOrder.Show()
            gfrmFloatingOrder.EditOrder(lobjOrderInfo)
        Else
            gfrmFloatingOrder.Visible = True
            gfrmFloatingOrder.Activate()
            gfrmFloatingOrder.EditOrder(lobjOrderInfo)
        End If

        ' This flag makes HideOrderEntryControl and setFocusToOrdFormParent send focus back to the
        ' order book list after the edit.
        mblnOrdPnlFromOrdBook = True

    End Sub

    ''' <summary>
    ''' The menu item passes Nothing because AddMCXContract does not use its key-event argument.
    ''' </summary>
    Private Sub mntAddMCXContract_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mntAddMCXContract.Click
        AddMCXContract(Nothing)
    End Sub
    ''' <summary>
    ''' Contract search opens only when the active MDI child is exactly a frmMultiLegMW. In any
    ''' other case nothing happens.
    ''' </summary>
    Private Sub AddMCXContract(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If Not Me.ActiveMdiChild Is Nothing AndAlso Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
            CType(Me.ActiveMdiChild, frmMultiLegMW).OpenContractSearch(EX_MCX_VALUE, MKT_COMMODITIES_VALUE)
        End If
    End Sub


    Private Sub mntAddGBOTContracts_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mntAddGBOTContracts.Click
        AddGBOTContract(Nothing)
    End Sub

    ''' <summary>
    ''' This works like the MCX version but searches GBOT commodity contracts.
    ''' </summary>
    Private Sub AddGBOTContract(ByVal pobjEvent As System.Windows.Forms.KeyEventArgs)
        If Not Me.ActiveMdiChild Is Nothing AndAlso Me.ActiveMdiChild.GetType Is GetType(frmMultiLegMW) Then
            CType(Me.ActiveMdiChild, frmMultiLegMW).OpenContractSearch(EX_GBOT_VALUE, MKT_COMMODITIES_VALUE)
        End If
    End Sub

    Private Sub mntUserConfigurations_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mntUserConfigurations.Click
        OpenUserConfiguration(Nothing)
    End Sub
    ''' <summary>
    ''' If the form is already open, IsFormAlreadyOpen handles it and nothing else is done.
    ''' Otherwise a new instance is created, made an MDI child only when gblnMDIChild is set, and
    ''' shown.
    ''' </summary>
    Private Sub OpenUserConfiguration(ByVal pobjEvents As KeyEventArgs)

        If IsFormAlreadyOpen(GetType(frmListUserConfiguration), True, False, False) Then
        Else
            Dim lobjChildForm As New frmListUserConfiguration
            If gblnMDIChild Then
                lobjChildForm.MdiParent = Me
            End If
            lobjChildForm.Show()
        End If
    End Sub


    Private Sub mntUserAlertMessages_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mntUserAlertMessages.Click
        OpenUserAlertMessages(Nothing)
    End Sub

    ''' <summary>
    ''' Uses the same open-once pattern as OpenUserConfiguration, for the SMS and mail alert form.
    ''' </summary>
    Private Sub OpenUserAlertMessages(ByVal pobjEvents As KeyEventArgs)

        If IsFormAlreadyOpen(GetType(frmSMSMailUserAlert), True, False, False) Then
        Else
            Dim lobjChildForm As New frmSMSMailUserAlert
            If gblnMDIChild Then
                lobjChildForm.MdiParent = Me
            End If
            lobjChildForm.Show()
        End If
    End Sub

    ''' <summary>
    ''' The panel is hidden only after an order was sent. Focus then goes to the first match of: a
    ''' visible market-by-price window, the order book list if the panel was opened from there, or
    ''' the saved market watch, which becomes the active one again.
    ''' </summary>
    Public Sub HideOrderEntryControl(ByVal pblnOrderSent As Boolean)
        If pblnOrderSent Then
            pnlOrders.Hide()
        End If

        If gblnIsMBPActive AndAlso Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible Then
            gfrmMarketByPrice.Focus()
        ElseIf mblnOrdPnlFromOrdBook Then
            If Not gfrmPopupWinColl Is Nothing Then
                ' The order book is looked up by its key in the popup window collection. It gets
                ' focus only if it exists and is visible.
                Dim lfrmListOrders As Form = CType(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
                If (Not lfrmListOrders Is Nothing) AndAlso lfrmListOrders.Visible Then
                    lfrmListOrders.Focus()
                End If
            End If
        ElseIf Not mobjTmpActiveMW Is Nothing Then
            gfrmActiveMarketWatch = mobjTmpActiveMW
            gfrmActiveMarketWatch.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same focus order as HideOrderEntryControl, but through Putfocus on window handles.
    ''' It adds a last fallback to the active MDI child and never hides the panel.
    ''' </summary>
    Public Sub setFocusToOrdFormParent()
        If gblnIsMBPActive AndAlso Not gfrmMarketByPrice Is Nothing AndAlso gfrmMarketByPrice.Visible Then
            Putfocus(gfrmMarketByPrice.Handle)
        ElseIf mblnOrdPnlFromOrdBook Then
            If Not gfrmPopupWinColl Is Nothing Then
                Dim lfrmListOrders As Form = CType(gfrmPopupWinColl.Item("frmListOrders"), frmListOrders)
                If (Not lfrmListOrders Is Nothing) AndAlso lfrmListOrders.Visible Then
                    lfrmListOrders.Focus()
                End If
            End If
        ElseIf Not mobjTmpActiveMW Is Nothing Then
            gfrmActiveMarketWatch = mobjTmpActiveMW
            Putfocus(gfrmActiveMarketWatch.Handle)
        ElseIf Not Me.ActiveMdiChild Is Nothing Then
            Putfocus(Me.ActiveMdiChild.Handle)
        End If
    End Sub

    ''' <summary>
    ''' The key-event argument is Nothing when the action comes from the menu.
    ''' </summary>
    Private Sub mntErrorRectification_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles mntErrorRectification.Click
        OpenErrorRectification(Nothing)
    End Sub


End Class
