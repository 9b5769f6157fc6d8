' Turns selected instrument keys into order entries for the main MDI form's order panel.
' GetCurrentlySelectedScript reads "token^exchange^market" legs joined by "~". For each leg it
' looks up a price from the active market watch or the market-by-price window, fetches security or
' contract details and any default order settings for that key, and returns one cash or
' derivatives OrderInfo per leg, with sides alternating. getLTPForProtectionPercn reads a last
' traded price from the same two kinds of source and falls back to "0". PlaceOrderPF gets entries
' for a portfolio key from GetCurrentlySelectedScriptPF, hands them to ctlBuySellControl and shows
' the panel. Option Strict Off lets the code assign integers to strings and base OrderInfo
' references to subclass variables, with the conversions checked at run time.
Option Strict Off
Option Explicit On

Imports Utilities

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

    ''' <summary>
    ''' Returns a list of OrderInfo entries, one per non-blank leg, in key order, or Nothing as soon
    ''' as any leg's security or contract cannot be found. An empty pstrKeysTEM builds a single leg
    ''' from the global cash or F&amp;O token. pblnScripFromMBP switches the price source to the
    ''' market-by-price window. pstrKey is only passed on to the arbitrage price lookup.
    ''' </summary>
    Public Function GetCurrentlySelectedScript(Optional ByVal pstrKeysTEM As String = Nothing, Optional ByVal pintBuySellIndicator As Integer = 0, Optional ByVal pintMarketId As Integer = Nothing, Optional ByVal pblnScripFromMBP As Boolean = False, Optional ByVal pstrKey As String = "") As ArrayList
        Dim strKeys() As String
        Dim objOrderInfo As OrderEntry.OrderInfo
        Dim objContract As Contract
        Dim objSecurity As Security
        Dim strToken As String
        Dim strExchange As String
        Dim strMarket As String
        Dim arrItemDetail() As String
        Dim objAL As ArrayList
        Dim strKey As String
        Dim intIndex As Integer
        Dim strExpiryDate As String
        Dim strValueKey As String
        Dim objEx As Exception
        Dim strItemKey As String
        Dim intBuySellIndicator As Integer
        Dim strBuySellFromMarketWatch As String
        Dim structObj As DefaultOrderSettings.structOrdValues

        ' An Integer compared with Nothing is compared with 0, so an omitted or zero side means
        ' buy.
        If pintBuySellIndicator = Nothing Then
            intBuySellIndicator = CInt(Constants.General.BUY_VALUE)
        Else
            intBuySellIndicator = pintBuySellIndicator
        End If

        ' Legs are separated by "~" and each leg is "token^exchange^market". For example,
        ' "1234^1^2~5678^1^2" gives two legs.
        If pstrKeysTEM IsNot Nothing AndAlso pstrKeysTEM.Length > 0 Then
            strKeys = pstrKeysTEM.Split("~"c)
        Else

            ' With no key given, the market id picks the global token and exchange: equity uses
            ' the cash pair, and any other id, including the default 0, uses the F&O pair. Chr(94)
            ' is "^", so the result has the same three-part layout as a supplied leg.
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                pstrKeysTEM = glngCMToken & Chr(94) & gobjUtilityEMS.GetExchangeId(gstrCMExchange) & Chr(94) & pintMarketId
            Else
                pstrKeysTEM = glngFNOToken & Chr(94) & gobjUtilityEMS.GetExchangeId(gstrFNOExchange) & Chr(94) & pintMarketId
            End If
            strKeys = pstrKeysTEM.Split("~"c)
        End If


        objAL = New ArrayList
        ' The fallback leg uses token "0" and the default exchange. Splitting on "|" keeps it as a
        ' single element.
        If strKeys Is Nothing OrElse strKeys.Length <= 0 Then
            strKey = "0" & Chr(94) & gstrDefaultExchange & Chr(94) & pintMarketId
            strKeys = strKey.Split("|"c)
        End If
        If strKeys IsNot Nothing AndAlso strKeys.Length > 0 Then
            For intIndex = 0 To strKeys.Length - 1 Step 1
                ' A blank leg, such as one after a trailing "~", produces no entry, but intIndex
                ' still advances, so MWLegID keeps each leg's position in the key list.
                If Not strKeys(intIndex) Is Nothing AndAlso strKeys(intIndex).Trim.Length > 0 Then
                    arrItemDetail = strKeys(intIndex).Split("^"c)
                    If arrItemDetail IsNot Nothing AndAlso arrItemDetail.Length > 0 Then
                        ' Each leg must have at least three "^" parts: token, exchange id and
                        ' market id, in that order.
                        strToken = arrItemDetail(0)
                        strExchange = arrItemDetail(1)
                        strMarket = arrItemDetail(2)
                        ' The market watch is asked for the opposite side's quote: a buy takes the
                        ' sell-side price and a sell takes the buy-side price.
                        If intBuySellIndicator = Constants.General.BUY_VALUE Then
                            strBuySellFromMarketWatch = Constants.General.SELL
                        ElseIf intBuySellIndicator = Constants.General.SELL_VALUE Then
                            strBuySellFromMarketWatch = Constants.General.BUY
                        End If
                        If Not gfrmActiveMarketWatch Is Nothing Then
                            ' The market watch item key is laid out as
                            ' "||market||token||exchange". For example, market 2, token 1234 and
                            ' exchange 1 give "||2||1234||1".
                            strItemKey = "||" & strMarket & "||" & strToken & "||" & strExchange

                            Try
                                ' The price comes from the arbitrage lookup by leg index only when
                                ' the active child window is a multi-leg watch, single order entry
                                ' is off and the call is not from market-by-price.
                                If ActiveMdiChild IsNot Nothing AndAlso (ActiveMdiChild.GetType() Is GetType(frmMultiLegMW)) AndAlso (gblnSingleOrderEntry = False AndAlso pblnScripFromMBP = False) Then
                                    If pstrKey = "" Then
                                        strValueKey = gfrmActiveMarketWatch.GetArbitragPrice(strBuySellFromMarketWatch, CStr(intIndex), "")
                                    Else
                                        strValueKey = gfrmActiveMarketWatch.GetArbitragPrice(strBuySellFromMarketWatch, CStr(intIndex), pstrKey)
                                    End If
                                ElseIf pblnScripFromMBP Then
                                    ' The market-by-price lookup gets the order's own side, not
                                    ' the reversed one, and the exchange converted to its string
                                    ' form.
                                    strValueKey = gfrmMarketByPrice.GetPrice(CLng(strToken), gobjUtilityEMS.GetExchangeString(strExchange), CInt(strMarket), intBuySellIndicator)
                                Else
                                    ' A fixed-row watch receives the exchange string in its
                                    ' expiry argument. Other watch types pass an empty string.
                                    If gfrmActiveMarketWatch.MarketWatchType = MultiLegMW.MultilegMarketWatchType.FixedRowMarketWatch Then
                                        strExpiryDate = gobjUtilityEMS.GetExchangeString(strExchange)
                                    Else
                                        strExpiryDate = ""
                                    End If
                                    strValueKey = gfrmActiveMarketWatch.GetPrice(strBuySellFromMarketWatch, strExpiryDate, strItemKey.Trim)
                                End If
                            Catch objEx
                                ' Any failure in the price lookup leaves an empty price, so the
                                ' entry is still built, just with a blank price.
                                strValueKey = ""
                            End Try
                        End If
                        ' An equity market builds a cash entry around a Security. Every other
                        ' market builds a derivatives entry around a Contract.
                        If strMarket.Trim = Constants.General.MKT_EQUITY_VALUE Then
                            ' gblnLDBSelf picks both sources together: the SQL script utility with
                            ' DefaultOrderSettings, or the business logic script details with
                            ' DefaultOrderSettingsSqlite.
                            If (gblnLDBSelf = True OrElse gblnLDBSelf = True) Then
                                objSecurity = gobjUtilitySQLScript.GetScript(Integer.Parse(strExchange), CLng(strToken), Integer.Parse(strMarket))
                                If Not objSecurity Is Nothing Then
                                    ' Default settings are looked up by this leg's own key, so
                                    ' each leg gets its own lookup result.
                                    If DefaultOrderSettings.mobjScripWiseOrdSett.ContainsKey(strKeys(intIndex)) = True Then
                                        objSecurity.IsDefaultOrdSettings = True
                                        structObj = DefaultOrderSettings.mobjScripWiseOrdSett.Item(strKeys(intIndex))
                                    Else
                                        objSecurity.IsDefaultOrdSettings = False
                                    End If
                                End If
                            Else
                                objSecurity = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(strExchange), CLng(strToken), Integer.Parse(strMarket))
                                If Not objSecurity Is Nothing Then
                                    If DefaultOrderSettingsSqlite.mobjScripWiseOrdSett.ContainsKey(strKeys(intIndex)) = True Then
                                        objSecurity.IsDefaultOrdSettings = True
                                        structObj = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett.Item(strKeys(intIndex))
                                    Else
                                        objSecurity.IsDefaultOrdSettings = False
                                    End If
                                End If
                            End If


                            ' A missing security ends the whole call with Nothing, so legs already
                            ' built are dropped as well.
                            If objSecurity Is Nothing Then
                                Return Nothing
                            Else
                                ' structObj is read only when the flag was set in this same pass,
                                ' so values from an earlier leg are never copied onto this one.
                                If objSecurity.IsDefaultOrdSettings = True Then
                                    objSecurity.defaultDQ = structObj.DQ
                                    objSecurity.defaultQTY = structObj.QTY
                                    objSecurity.defaultPrice = structObj.PRICE
                                    objSecurity.defaultProtPer = structObj.PROTPER
                                End If
                            End If

                            ' The Security is attached to the entry here, and its fields are
                            ' copied onto the entry after the market branches.
                            objOrderInfo = New OrderEntry.CashOrderInfo
                            CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo = objSecurity
                        Else
                            If (gblnLDBSelf = True OrElse gblnLDBSelf = True) Then
                                objContract = gobjUtilitySQLScript.GetScript(Integer.Parse(strExchange), CLng(strToken), Integer.Parse(strMarket))
                                If Not objContract Is Nothing Then
                                    If DefaultOrderSettings.mobjScripWiseOrdSett.ContainsKey(strKeys(intIndex)) = True Then
                                        objContract.IsDefaultOrdSettings = True
                                        structObj = DefaultOrderSettings.mobjScripWiseOrdSett.Item(strKeys(intIndex))
                                    Else
                                        objContract.IsDefaultOrdSettings = False
                                    End If
                                End If
                            Else
                                objContract = gobjBusinessLogic.ScriptDetails.GetScript(Integer.Parse(strExchange), CLng(strToken), Integer.Parse(strMarket))
                                If Not objContract Is Nothing Then
                                    If DefaultOrderSettingsSqlite.mobjScripWiseOrdSett.ContainsKey(strKeys(intIndex)) = True Then
                                        objContract.IsDefaultOrdSettings = True
                                        structObj = DefaultOrderSettingsSqlite.mobjScripWiseOrdSett.Item(strKeys(intIndex))
                                    Else
                                        objContract.IsDefaultOrdSettings = False
                                    End If
                                End If
                            End If

                            ' As with securities, a missing contract ends the whole call with
                            ' Nothing.
                            If objContract Is Nothing Then
                                Return Nothing
                            Else
                                If objContract.IsDefaultOrdSettings = True Then
                                    objContract.defaultDQ = structObj.DQ
                                    objContract.defaultQTY = structObj.QTY
                                    objContract.defaultPrice = structObj.PRICE
                                    objContract.defaultProtPer = structObj.PROTPER
                                End If
                            End If

                            objOrderInfo = New OrderEntry.DerivativesOrderInfo
                            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo = objContract
                        End If
                        ' Exchange and Market keep the raw id text from the key. Token is parsed
                        ' as a Long, so a non-numeric token throws here.
                        objOrderInfo.Exchange = strExchange
                        objOrderInfo.Market = strMarket
                        objOrderInfo.Token = CLng(strToken)
                        If objOrderInfo.GetType() Is GetType(OrderEntry.CashOrderInfo) Then
                            If Not CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo Is Nothing Then
                                CType(objOrderInfo, OrderEntry.CashOrderInfo).Symbol = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Symbol
                                CType(objOrderInfo, OrderEntry.CashOrderInfo).Series = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Series
                                ' The token from the key is replaced by the security's own Id.
                                CType(objOrderInfo, OrderEntry.CashOrderInfo).Token = CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.Id
                                ' Volume is preset to the board lot only for the BSE and NORVEVO
                                ' exchange codes. Cash entries on other exchanges leave Volume
                                ' unset here.
                                If strExchange = Constants.General.EX_BSE_VALUE Then
                                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Volume = CStr(CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.BSEBoardLotQuantity)
                                ElseIf strExchange = Constants.General.EX_NORVEVO_VALUE Then
                                    CType(objOrderInfo, OrderEntry.CashOrderInfo).Volume = CStr(CType(objOrderInfo, OrderEntry.CashOrderInfo).SecurityInfo.NORVEVOBoardLotQuantity)
                                End If
                            Else
                                If strToken.Trim.Length > 0 AndAlso Long.Parse(strToken.Trim) > 0 Then
                                    Windows.Forms.MessageBox.Show("Security Not found.", gstrMyTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                                End If
                            End If
                            ' The price is stored as the text returned by the lookup. MWLegID
                            ' records the leg's position, counting blank legs.
                            CType(objOrderInfo, OrderEntry.CashOrderInfo).Price = strValueKey
                            CType(objOrderInfo, OrderEntry.CashOrderInfo).MWLegID = CStr(intIndex)
                        ElseIf objOrderInfo.GetType() Is GetType(OrderEntry.DerivativesOrderInfo) Then
                            If Not CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo Is Nothing Then
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).InstrumentName = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.InstrumentName
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Symbol = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Symbol
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Name = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.Name
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ExpiryDate = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.DisplayExpiryDate
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).StrikePrice = CStr(CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.DisplayStrikePrice)
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).OptionType = CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.OptionType
                                ' Exchange is held as text, so it goes through GetExchangeId
                                ' before comparison. MCX, GBOT, NORVEVO and the USE currency
                                ' market start at volume 1. Everything else starts at the
                                ' contract's board lot, for example a lot of 50 gives "50".
                                If gobjUtilityEMS.GetExchangeId(objOrderInfo.Exchange) = Constants.General.EX_MCX_VALUE _
                                    OrElse gobjUtilityEMS.GetExchangeId(objOrderInfo.Exchange) = Constants.General.EX_GBOT_VALUE _
                                    OrElse gobjUtilityEMS.GetExchangeId(objOrderInfo.Exchange) = Constants.General.EX_NORVEVO_VALUE _
                                    OrElse (gobjUtilityEMS.GetExchangeId(objOrderInfo.Exchange) = gobjUtilityEMS.GetExchangeId(Constants.General.EX_USE) AndAlso _
                                    gobjUtilityEMS.GetMarketId(objOrderInfo.Market) = Constants.General.MKT_CURRENCY_VALUE) _
                                Then
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Volume = CStr(1)
                                Else
                                    CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Volume = CStr(CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).ContractInfo.BoardLotQuantity)
                                End If
                            Else
                                If strToken.Trim.Length > 0 AndAlso Long.Parse(strToken.Trim) > 0 Then
                                    Windows.Forms.MessageBox.Show("Contract Not found.", gstrMyTitle, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                                End If
                            End If

                            ' Numeric currency prices are formatted with four decimals.
                            If gobjUtilityEMS.GetMarketId(objOrderInfo.Market) = Constants.General.MKT_CURRENCY_VALUE AndAlso IsNumeric(strValueKey) Then
                                ' A numeric currency price gets four decimals, for example "82.5"
                                ' becomes "82.5000". An empty or non-numeric price is stored
                                ' unchanged.
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = FormatNumber(strValueKey, 4)
                            Else
                                CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).Price = strValueKey

                            End If
                            CType(objOrderInfo, OrderEntry.DerivativesOrderInfo).MWLegID = CStr(intIndex)
                        End If

                        ' A positive side from the caller applies to the first built leg only.
                        ' Clearing the parameter to 0 stops it from resetting the side on later
                        ' legs.
                        If pintBuySellIndicator > 0 Then
                            intBuySellIndicator = pintBuySellIndicator
                            pintBuySellIndicator = Nothing
                        End If

                        ' The side flips after each built leg, so keys "A~B~C" with sell give
                        ' SELL, BUY, SELL. If the side is neither buy nor sell, BuySellIndicator
                        ' is left unset and nothing flips.
                        If intBuySellIndicator = Constants.General.BUY_VALUE Then
                            objOrderInfo.BuySellIndicator = CStr(intBuySellIndicator)
                            intBuySellIndicator = CInt(Constants.General.SELL_VALUE)


                        ElseIf intBuySellIndicator = Constants.General.SELL_VALUE Then
                            objOrderInfo.BuySellIndicator = CStr(intBuySellIndicator)
                            intBuySellIndicator = CInt(Constants.General.BUY_VALUE)

                        End If
                        ' Entries are appended in key order, so the list index matches the order
                        ' of the built legs.
                        objAL.Add(objOrderInfo)


                    End If
                End If
            Next
        End If

        Return objAL
    End Function

    'Value of LTP required for Protection percentage in case of MCX derivatives
    Public Function getLTPForProtectionPercn(ByVal pstrtoken As String, _
                                             ByVal pstrExch As String, _
                                             ByVal pstrMkt As String, _
                                             ByVal pstrMWLegID As String) As String

        Dim lstrLTP As String

        ' The key is assembled as "token^exchangeId^marketId", the same layout that
        ' GetCurrentlySelectedScript splits.
        Try
            Dim lstrKey As Text.StringBuilder = New Text.StringBuilder()
            ' An order started from a market watch reads the arbitrage LTP from mobjTmpActiveMW by
            ' leg id and key. Any other order reads the LTP from the market-by-price window by
            ' token.
            If mblnOrderFromMW = True Then
                lstrLTP = mobjTmpActiveMW.GetArbitragLTP(pstrMWLegID, lstrKey.Append(pstrtoken).Append("^").Append(gobjUtilityEMS.GetExchangeId(pstrExch)).Append("^").Append(gobjUtilityEMS.GetMarketId(pstrMkt)).ToString)
            Else
                lstrLTP = gfrmMarketByPrice.GetLTP(CLng(pstrtoken), pstrExch, CInt(gobjUtilityEMS.GetMarketId(pstrMkt)))
            End If
        Catch ex As Exception
            ' Any failure returns "0", including a non-numeric token in CLng or a missing window.
            lstrLTP = "0"
        End Try

        Return lstrLTP
    End Function
    ' BUY/SELL FROM PORTFOLIO
    Public Sub PlaceOrderPF(ByVal pintBuySellIndicator As Integer, ByVal pintMarketId As Integer, ByVal pstrKey As String _
                            , ByVal pstrQty As String, ByVal pstrPrice As String)

        Dim strTemName As String = ""
        Dim strMarket As String = ""
        Dim strExchange As String = ""
        Dim strKey As String = Nothing
        Dim strKeys() As String
        ' The implicit conversion stores the market id as text, which is later compared with the
        ' market constants.
        strMarket = pintMarketId

        ' The control is cleared first so that entries from an earlier order do not stay alongside
        ' the new ones.
        ctlBuySellControl.ClearControls()
        If pstrKey Is Nothing Then
        Else
            strKey = pstrKey
        End If
        ' strKeys is filled only when a key is given. It is read only for a Nothing entry in the
        ' equity branch, where its second part supplies the exchange.
        If strKey IsNot Nothing Then strKeys = strKey.Split("^"c)
        Dim objOrderInfo As OrderEntry.OrderInfo

        ' Besides the key, side and market, the quantity and price from the portfolio are passed
        ' on to build the entries.
        Dim objAL As ArrayList = GetCurrentlySelectedScriptPF(strKey, pintBuySellIndicator, pintMarketId, pstrQty, pstrPrice)

        ' When no entry comes back, a blank entry carrying only side and market is added so the
        ' order panel still opens. Any market other than equity gets a derivatives entry.
        If objAL Is Nothing OrElse objAL.Count = 0 Then
            If pintMarketId = Constants.General.MKT_EQUITY_VALUE Then
                objOrderInfo = New OrderEntry.CashOrderInfo
            Else
                objOrderInfo = New OrderEntry.DerivativesOrderInfo
            End If

            objOrderInfo.BuySellIndicator = CStr(pintBuySellIndicator)
            objOrderInfo.Market = pintMarketId
            objAL = New ArrayList
            objAL.Add(objOrderInfo)
        End If

        ' The control receives the list before the loop below sets each entry's side.
        ctlBuySellControl.AddOrder(objAL)
        pnlOrders.Visible = True
        ctlBuySellControl.Visible = True

        Dim objTempOrderInfo As OrderEntry.OrderInfo
        Dim objCashOrder As OrderEntry.CashOrderInfo
        Dim objDerivativesOrder As OrderEntry.DerivativesOrderInfo
        Dim intIndex As Integer

        ' Each entry is re-sided to the caller's side according to the market id. The new object
        ' created in each branch is replaced by the list's own entry whenever that entry is not
        ' Nothing. Markets other than equity, derivatives and commodities are left as they are.
        For intIndex = 0 To objAL.Count - 1
            objTempOrderInfo = objAL.Item(intIndex)
            strMarket = pintMarketId
            ' Option Strict Off makes this comparison and the assignment of a base OrderInfo to a
            ' subclass variable convert at run time. An entry of the other subclass would fail
            ' that cast.
            If strMarket = Constants.General.MKT_EQUITY_VALUE Then
                objCashOrder = New OrderEntry.CashOrderInfo
                If Not objTempOrderInfo Is Nothing Then
                    objCashOrder = objTempOrderInfo
                Else
                    objCashOrder.Market = Constants.General.MKT_EQUITY
                    objCashOrder.Exchange = strKeys(1)
                End If
                objCashOrder.BuySellIndicator = CStr(pintBuySellIndicator)
                ctlBuySellControl.Visible = True
                pnlOrders.Visible = True
            ElseIf strMarket = Constants.General.MKT_DERIVATIVE_VALUE OrElse strMarket = Constants.General.MKT_COMMODITIES_VALUE Then
                objDerivativesOrder = New OrderEntry.DerivativesOrderInfo
                If Not objTempOrderInfo Is Nothing Then
                    objDerivativesOrder = objTempOrderInfo
                Else
                    objDerivativesOrder.Market = strMarket
                    objDerivativesOrder.Exchange = strExchange
                End If
                objDerivativesOrder.BuySellIndicator = CStr(pintBuySellIndicator)
                ctlBuySellControl.Visible = True
                pnlOrders.Visible = True
            End If

        Next

        ' The panel is shown and focus moves to the order control whatever the loop did.
        pnlOrders.Visible = True
        ctlBuySellControl.Visible = True
        ctlBuySellControl.Focus()
    End Sub
End Class
