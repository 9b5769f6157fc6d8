' Turns broadcast order and trade records from the server into display text and pushes them into
' whichever book windows are open. RefreshBookData reads the message type and transaction code
' from the first record, rewrites the coded fields of that same RecordHelper in place (exchange,
' segment, scaled prices, side, product, client/pro), and then hands the edited helper to the
' order, trade, master and activity-log refresh helpers. The coded exchange, instrument and token
' values are read into locals before their fields are overwritten, because the downstream
' refreshes need the raw codes. Further helpers route net-position and MTM updates to visible
' windows or to queues, and apply the configured broadcast font and colours to the message
' controls.
#Region "Imports"

Imports System.IO
Imports System.Data.OleDb
Imports System.Diagnostics
Imports RecordSplitter
Imports GUI
Imports MagicLibrary
Imports System.Collections
Imports Portfolio.clsPortfolio
Imports Constants
Imports Utilities.UtilitiesHelper

#End Region

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Declaration"

#End Region

#Region "Refresh book while Broadcast data came from server"
    ''' <summary>
    ''' Dispatches one broadcast message. Record 0 holds the fields; index 0 is the message type and
    ''' index 1 the transaction code. All formatting is done by setField on the passed helper, so
    ''' every window that later receives pobjRecordHelper sees display strings instead of codes. Any
    ''' exception from a conversion ends processing of the record at the outer Catch, so steps after
    ''' the failing one do not run.
    ''' </summary>
    Private Sub RefreshBookData(ByVal pobjRecordHelper As RecordHelper)
        Dim lstrBuySell As String = ""
        Dim lstrOrderModificationType As String
        Dim lstrMkt As String
        Dim lstrToken As String
        Dim lstrInstr As String = ""
        Dim lstrExch As String
        Dim lstrLimitMKT As String = ""
        Dim lstrPAD As String = ""
        Dim lstrTotQty As String = ""
        Dim lstrExpiryDt As String = ""
        Dim lstrDisclsdQty As String = ""
        Dim lstrTriggerPrice As String = ""
        Dim lstrCln_Pro As String = ""
        Dim lstrProductType As String
        Dim lstrMsgType As String
        Dim lstrTradeId As String
        Dim lstrOrderNo As String
        Dim lstrData As String = ""
        Dim lstrUSID As String

        ' Only the message type is read before the Try, so a missing first record throws to the
        ' caller rather than being logged here.
        lstrMsgType = pobjRecordHelper.getField(FromRecord:=0, Index:=0).Trim
        ' The second record is read only when it exists, which avoids an out-of-range read on
        ' single-record messages.
        If pobjRecordHelper.numberOfRecords >= 2 Then lstrData = pobjRecordHelper.getField(FromRecord:=1, Index:=0)
        Try


            ' Books are updated only when broadcast refresh or one of the two local-database flags
            ' is set; otherwise the record is left untouched and only a debug line is written.
            If (gblnRefreshBooksOnBroadcast Or gblnLDBSelf) Or gblnLDBAll = True Then 'if true refresh orderbook,tradebook ,net positions 
                ' This transaction code picks both whether the order fields are formatted and
                ' which books are refreshed below.
                lstrOrderModificationType = pobjRecordHelper.getField(FromRecord:=0, Index:=1).Trim()

                If lstrMsgType = MESSAGE_ORDER_STREAM Then 'For orderbook

                    ' Entry requests, cancellation requests and mirage codes get no formatting and
                    ' no book refresh, but they still reach the activity log below.
                    If lstrOrderModificationType = ORDER_ENTRY_REQUEST Or lstrOrderModificationType = ORDER_CANCELLATION_REQUEST Or lstrOrderModificationType = ORDER_MIRAGE Then

                    Else
                        ' The value in the CLIENT_ID field is what is passed on as the order
                        ' number to GetOrderList and RefreshBooksInMaster.
                        lstrOrderNo = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.CLIENT_ID).Trim()
                        lstrUSID = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.USERID).Trim()
                        ' The raw exchange code is kept in lstrExch before the field is replaced
                        ' with its display string, because the refresh calls below are keyed on
                        ' the code.
                        lstrExch = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.EXCHANGE).Trim()
                        pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.EXCHANGE, Value:=gobjUtilityEMS.GetExchangeString(lstrExch))
                        ' The raw instrument value is kept in lstrMkt before the field is
                        ' overwritten; the currency checks and the master refresh below rely on
                        ' this original value.
                        lstrMkt = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.INSTRUMENT).Trim()
                        lstrToken = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.TOKEN).Trim()
                        lstrInstr = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.SCRIPCODE).Trim()
                        ' The comparison ignores case. Non-equity rows get a segment name looked
                        ' up from the scrip code, while equity rows get the literal text "Equity".
                        If UCase(lstrMkt) <> UCase(MKT_EQUITY_VALUE) Then
                            ' For non-equity instruments, the display segment is looked up from
                            ' the instrument type.
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.INSTRUMENT, Value:=gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(lstrInstr)))
                        Else
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.INSTRUMENT, Value:="Equity")
                        End If

                        ' Prices come in as whole numbers in minor units. Currency rows are
                        ' divided by 10000 and shown with 4 decimals, all others by 100 with 2
                        ' decimals; for example 123450 becomes 12.3450 for currency and 1234.50
                        ' otherwise, with digit grouping taken from the regional settings.
                        lstrLimitMKT = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.LIMITMARKET).Trim()
                        lstrTotQty = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.TOTALQUANTITY).Trim()

                        If Not lstrLimitMKT Is Nothing Then
                            ' A quantity of "nan" or "indefinite" (any case) and a zero quantity
                            ' both show the price as 0.00. Any other non-numeric quantity makes
                            ' CDbl throw, and the outer Catch then skips the rest of the record.
                            If lstrTotQty.ToLower = "nan" Or lstrTotQty.ToLower = "indefinite" Then
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.LIMITMARKET, Value:="0.00")
                            ElseIf CDbl(lstrTotQty) <> 0 Then
                                If UCase(lstrMkt) = UCase(MKT_CURRENCY_VALUE) Then

                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.LIMITMARKET, Value:=FormatNumber((CDbl(lstrLimitMKT) / 10000), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))

                                Else
                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.LIMITMARKET, Value:=FormatNumber((CDbl(lstrLimitMKT) / 100), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))

                                End If
                            Else
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.LIMITMARKET, Value:="0.00")
                            End If

                        End If
                        lstrBuySell = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.BUYSELLINDICATOR).Trim()

                        ' Only "1" means buy; every other code, including blank, is shown as Sell.
                        If lstrBuySell = "1" Then
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.BUYSELLINDICATOR, Value:="Buy")
                        Else
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.BUYSELLINDICATOR, Value:="Sell")
                        End If
                        lstrProductType = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.SL_NORMAL).Trim()
                        ' Product code 1 becomes Normal and 3 becomes SL; any other code is left
                        ' as it arrived.
                        If lstrProductType = "1" Then
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.SL_NORMAL, Value:="Normal")
                        ElseIf lstrProductType = "3" Then
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.SL_NORMAL, Value:="SL")
                        End If
                        ' The trigger price is read untrimmed, so a field of only spaces counts as
                        ' blank and is shown as 0.00; otherwise it is scaled with the same
                        ' currency rule as the limit price.
                        lstrTriggerPrice = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.TRIGGER_PRICE)
                        If Not lstrTriggerPrice Is Nothing Then
                            If lstrTriggerPrice.Trim.Length > 0 Then
                                If UCase(lstrMkt) = UCase(MKT_CURRENCY_VALUE) Then
                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.TRIGGER_PRICE, Value:=FormatNumber((CDbl(lstrTriggerPrice) / 10000), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                                Else
                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.TRIGGER_PRICE, Value:=FormatNumber((CDbl(lstrTriggerPrice) / 100), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                                End If
                            Else
                                pobjRecordHelper.setField(0, OrderStreamFields.TRIGGER_PRICE, "0.00")
                            End If
                        End If
                        lstrCln_Pro = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.CLIENT_PROPRIETARY).Trim()
                        ' Only "1" is shown as client; every other value is shown as proprietary.
                        If lstrCln_Pro = "1" Then
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.CLIENT_PROPRIETARY, Value:="Cli")
                        Else
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.CLIENT_PROPRIETARY, Value:="Pro")
                        End If
                        lstrDisclsdQty = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.DISCLOSEDQTY).Trim()

                        If Not lstrDisclsdQty Is Nothing Then
                            If IsNumeric(lstrDisclsdQty) Then
                                ' A disclosed quantity of -1 is shown as 0.00; other numbers and
                                ' non-numeric text are left unchanged.
                                If CInt(lstrDisclsdQty) = -1 Then
                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.DISCLOSEDQTY, Value:="0.00")
                                End If
                            End If

                        End If

                        lstrPAD = pobjRecordHelper.getField(FromRecord:=0, Index:=OrderStreamFields.ORDERBOOKTYPE)
                        If Not lstrPAD Is Nothing Then
                            If lstrPAD.Trim.Length > 0 Then
                                ' A book type of "N" (any case) shows as Intra, any other
                                ' non-blank value as Delv, and a blank field is left as is.
                                If UCase(lstrPAD.Trim.ToUpper) = "N" Then
                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.ORDERBOOKTYPE, Value:="Intra")
                                Else
                                    pobjRecordHelper.setField(Fromrecord:=0, Index:=OrderStreamFields.ORDERBOOKTYPE, Value:="Delv")
                                End If
                            End If
                        End If
                        'sets book values if messag type is modification or cancellaton or price
                        If lstrOrderModificationType = ORDER_ENTRY_CONFIRMATION Or lstrOrderModificationType = ORDER_MODIFICATION_CONFIRMATION Or lstrOrderModificationType = ORDER_CANCELLATION_CONFIRMATION Or lstrOrderModificationType = ORDER_PRICE_CONFIRMATION Then


                            ' Entry, modification and price confirmations refresh the order window
                            ' first and then the master form, both with the already formatted
                            ' record.
                            If lstrOrderModificationType = ORDER_ENTRY_CONFIRMATION Or lstrOrderModificationType = ORDER_MODIFICATION_CONFIRMATION Or lstrOrderModificationType = ORDER_PRICE_CONFIRMATION Then
                                GetOrderList(lstrOrderNo, lstrUSID, lstrExch, lstrToken, , lstrOrderModificationType, pobjRecordHelper)
                                RefreshBooksInMaster("O", lstrUSID, lstrToken, lstrExch, lstrMkt, lstrOrderNo, , lstrOrderModificationType, pobjRecordHelper)
                            ElseIf lstrOrderModificationType = ORDER_CANCELLATION_CONFIRMATION Then
                                ' For a cancellation confirmation, field 2 of record 0 is cleared
                                ' before the same two refreshes run.
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=2, Value:="")
                                GetOrderList(lstrOrderNo, lstrUSID, lstrExch, lstrToken, , lstrOrderModificationType, pobjRecordHelper)
                                RefreshBooksInMaster("O", lstrUSID, lstrToken, lstrExch, lstrMkt, lstrOrderNo, , lstrOrderModificationType, pobjRecordHelper)
                            End If
                        End If
                    End If
                    ' The activity log is fed every order-stream message, including the codes
                    ' skipped above, which reach it unformatted.
                    RefreshActivityLog(pobjRecordHelper)
                ElseIf lstrMsgType = MESSAGE_TRADE_STREAM Then 'For tradebook
                    ' Trade-stream records use the TradeStreamFields layout. Both the trade number
                    ' and the order number are kept, because a trade confirmation refreshes both
                    ' books.
                    lstrOrderNo = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.ORDERNUMBER).Trim()
                    lstrTradeId = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.TRADENO).Trim()
                    lstrUSID = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.USERID).Trim()
                    lstrExch = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.EXCHANGE).Trim()
                    ' As with orders, the exchange code is saved before the field is replaced with
                    ' its display string.
                    pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.EXCHANGE, Value:=gobjUtilityEMS.GetExchangeString(lstrExch))
                    lstrMkt = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.INSTRUMENT).Trim()
                    lstrToken = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.TOKEN).Trim()

                    ' The instrument field itself is not overwritten here, so lstrMkt keeps its
                    ' raw value for the currency check; the segment name goes into a separate
                    ' SEGMENTS field.
                    lstrInstr = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.SCRIPCODE).Trim()

                    ' Trades always get a display segment derived from the instrument type, even
                    ' for equity. Orders use "Equity" for that case instead.
                    pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.SEGMENTS, Value:=gobjUtilityEMS.GetSegmentString(gobjUtilityEMS.GetSegmentIDBasedonInstrument(lstrInstr)))

                    ' The trade price uses the same scaling as order prices: divide by 10000 to 4
                    ' decimals for currency and by 100 to 2 decimals otherwise.
                    lstrLimitMKT = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.TRADEPRICE).Trim()


                    If Not lstrLimitMKT Is Nothing Then
                        If UCase(lstrMkt) = UCase(MKT_CURRENCY_VALUE) Then
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.TRADEPRICE, Value:=FormatNumber((CDbl(lstrLimitMKT) / 10000), 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        Else
                            pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.TRADEPRICE, Value:=FormatNumber((CDbl(lstrLimitMKT) / 100), 2, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault))
                        End If
                    End If
                    ' The expiry is a number converted to a date string only when it is greater
                    ' than zero; zero stays as received. USE, BSE, MCX and NCDEX pass True as the
                    ' second argument of ConvertLongToStringDate, and other exchanges use its
                    ' default.
                    lstrExpiryDt = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.EXPIRY).Trim
                    If Not lstrExpiryDt Is Nothing Then
                        If CDbl(lstrExpiryDt) > 0 Then
                            If lstrExch = EX_USE_VALUE Or lstrExch = EX_BSE_VALUE Then
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.EXPIRY, Value:=LocalDbUtility.ConvertLongToStringDate(CDbl(lstrExpiryDt), True))
                            ElseIf lstrExch = EX_MCX_VALUE Or lstrExch = EX_NCDEX_VALUE Then
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.EXPIRY, Value:=LocalDbUtility.ConvertLongToStringDate(CDbl(lstrExpiryDt), True))

                            Else
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.EXPIRY, Value:=LocalDbUtility.ConvertLongToStringDate(CDbl(lstrExpiryDt)))
                            End If

                        End If

                    End If

                    lstrProductType = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.DELIVERYINTRADAY).Trim()
                    ' Only code "2" is shown as Delv; everything else, including blank, becomes
                    ' IntraDay.
                    If lstrProductType = "2" Then
                        pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.DELIVERYINTRADAY, Value:="Delv")
                    Else
                        pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.DELIVERYINTRADAY, Value:="IntraDay")
                    End If

                    lstrBuySell = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.BUYSELL).Trim()
                    If lstrBuySell = "1" Then
                        pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.BUYSELL, Value:="Buy")
                    Else
                        pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.BUYSELL, Value:="Sell")
                    End If

                    ' A BROKERID value of -1 is shown as 0.00, the same rule used for the
                    ' disclosed quantity of orders.
                    lstrDisclsdQty = pobjRecordHelper.getField(FromRecord:=0, Index:=TradeStreamFields.BROKERID).Trim()
                    If Not lstrDisclsdQty Is Nothing Then
                        If IsNumeric(lstrDisclsdQty) Then
                            If CInt(lstrDisclsdQty) = -1 Then
                                pobjRecordHelper.setField(Fromrecord:=0, Index:=TradeStreamFields.BROKERID, Value:="0.00")
                            End If
                        End If
                    End If

                    ' A trade confirmation refreshes the trade window and the master trades, then
                    ' the order window and the master orders. A stop notification refreshes only
                    ' the orders. Modification and intraday-to-delivery refresh only the trades.
                    ' Any other code refreshes no book.
                    Select Case lstrOrderModificationType
                        Case TRADE_CONFIRMATION, ON_STOP_NOTIFICATION
                            If lstrOrderModificationType <> ON_STOP_NOTIFICATION Then
                                GetTradeList(lstrTradeId, lstrUSID, lstrExch, lstrToken, lstrOrderNo, pobjRecordHelper)
                                RefreshBooksInMaster("T", lstrUSID, lstrToken, lstrExch, lstrMkt, lstrOrderNo, lstrTradeId, lstrOrderModificationType, pobjRecordHelper)
                            End If
                            ' Here the trade id is also passed to the order window, unlike the
                            ' order-stream path, which leaves that argument empty.
                            GetOrderList(lstrOrderNo, lstrUSID, lstrExch, lstrToken, lstrTradeId, lstrOrderModificationType, pobjRecordHelper)
                            RefreshBooksInMaster("O", lstrUSID, lstrToken, lstrExch, lstrMkt, lstrOrderNo, , lstrOrderModificationType, pobjRecordHelper)
                        Case TRADE_MODIFICATION_CONFIRMATION, TRADE_INTRADAY_TO_DELIVERY
                            GetTradeList(lstrTradeId, lstrUSID, lstrExch, lstrToken, lstrOrderNo, pobjRecordHelper)
                            RefreshBooksInMaster("T", lstrUSID, lstrToken, lstrExch, lstrMkt, lstrOrderNo, lstrTradeId, lstrOrderModificationType, pobjRecordHelper)
                    End Select

                    ' Every trade-stream message is logged, whatever its transaction code.
                    RefreshActivityLog(pobjRecordHelper) ''For Activitylog 



                End If

            Else
                Debug.WriteLine("Auto Refresh Not Configured.")
            End If

        Catch ex As Exception
            ' Conversion errors from any field above end up here and are only logged, so a single
            ' bad field drops the rest of that message's refresh.
            Debug.WriteLine("Error in GetRefreshData" & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Forwards a book update to the master form with pstrBookType "O" or "T". It does nothing
    ''' unless the global master-open flag is set and the form is actually found, and any exception
    ''' it raises is swallowed without logging.
    ''' </summary>
    Private Overloads Shared Sub RefreshBooksInMaster(ByVal pstrBookType As String, Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrMkt As String = "", Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        If gblnIsMasterFormOpen Then
            Try
                Dim lfrmMasterForm As frmMasters
                lfrmMasterForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
                If Not lfrmMasterForm Is Nothing Then
                    lfrmMasterForm.GetRefreshData(pstrBookType, pstrUsid, pstrToken, pstrExch, pstrMkt, pstrOrdNum, pstrTrdNum, pstrOrdTrnsCd, pobjRecordHelper, pstrData)
                    lfrmMasterForm = Nothing
                End If

            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sends an MTM message to the net-position popup only when it is visible, and to the master
    ''' form whenever it is open, whether or not the popup exists. Errors are logged without detail.
    ''' </summary>
    Private Shared Sub RefreshMTMinNetposition(ByVal pstrMessage As String)
        Try

            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                Dim lfrmNetPosition As frmListNetPosition = gfrmPopupWinColl("frmListNetPosition")
                If Not lfrmNetPosition Is Nothing Then
                    If lfrmNetPosition.Visible = True Then
                        lfrmNetPosition.UpdateMTM(pstrMessage)
                    End If

                End If
            End If

            Dim lfrmMasterForm As frmMasters
            lfrmMasterForm = GetHandleFormAlreadyOpen(GetType(frmMasters))
            If Not lfrmMasterForm Is Nothing Then
                lfrmMasterForm.RefreshMTMInNetPostion(pstrMessage)
                lfrmMasterForm = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while refreshing MTM in RefreshMTMinNetposition ")
        End Try
    End Sub
    ''' <summary>
    ''' Routes net-position data in one of three ways. A visible window in automatic mode refreshes
    ''' at once; in manual-refresh mode the raw data is queued in mstrNetPositionRefreshData. When
    ''' the window is missing or hidden, the data goes to the net-position insert queue only if a
    ''' local-database flag is set; otherwise it is dropped.
    ''' </summary>
    Private Sub GetNetPosition(Optional ByVal pstrUsId As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing, Optional ByVal pstrData As String = "")
        Try
            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListNetPosition") Then
                Dim lfrmNetPosition As frmListNetPosition = gfrmPopupWinColl("frmListNetPosition")
                If Not lfrmNetPosition Is Nothing AndAlso lfrmNetPosition.Visible = True Then
                    If lfrmNetPosition.ManualRefresh = False Then
                        lfrmNetPosition.AutoRefreshNetBook(pstrUsId, pstrExch, pstrToken, pobjRecordHelper, pstrData)
                    Else
                        ''Store the pstrData in Queue
                        mstrNetPositionRefreshData.Enqueue(pstrData)
                    End If

                ElseIf gblnLDBSelf OrElse gblnLDBAll Then
                    ' The same queueing is used when the window is registered but hidden and when
                    ' it is not registered at all.
                    addDataIntoNetPosInsertQue(pstrData)
                End If
            ElseIf gblnLDBSelf OrElse gblnLDBAll Then
                addDataIntoNetPosInsertQue(pstrData)
            End If

        Catch ex As Exception
            Debug.WriteLine("Error while refreshing NetPosition on broadcast in GetNetPosition ")
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes the online MTM P&amp;L form only when it exists and is visible. It has no Try
    ''' block, so exceptions reach the caller.
    ''' </summary>
    Private Shared Sub RefreshOnlineMTMPL(Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrData As String = "")
        If Not gfrmOnlineMTMPL Is Nothing Then
            If gfrmOnlineMTMPL.Visible = True Then
                gfrmOnlineMTMPL.AutoRefresh(pstrUsid, pstrToken, pstrExch, pstrData)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes the record to the activity-log window only when it is registered and visible. It has
    ''' no Try block, so when called from RefreshBookData a failure is caught by that method's outer
    ''' Catch.
    ''' </summary>
    Private Shared Sub RefreshActivityLog(ByVal pobjRecordHelper As RecordHelper)
        If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListActivityLog") Then
            Dim lfrmActivityLog As frmListActivityLog = gfrmPopupWinColl("frmListActivityLog")
            If Not lfrmActivityLog Is Nothing Then
                If lfrmActivityLog.Visible = True Then
                    lfrmActivityLog.RunTimeUpdate(pobjRecordHelper)
                End If
            End If
        End If
    End Sub

    'to refresh orders in order windows
    Private Shared Sub GetOrderList(Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdID As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        ' Looks up the order window by its key in the popup collection and calls ListOrders with
        ' two True flags and the identifiers; hidden or unregistered windows are skipped.
        Try
            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListOrders") Then
                Dim lfrmOrders As frmListOrders = gfrmPopupWinColl("frmListOrders")
                If Not lfrmOrders Is Nothing Then
                    If lfrmOrders.Visible = True Then
                        lfrmOrders.ListOrders(True, True, pstrOrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdID, pstrOrdTrnsCd, pobjRecordHelper)
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while refreshing Orderbook on broadcast in GetOrderList ")
        End Try
    End Sub
    'to refresh orders in trades window
    Private Shared Sub GetTradeList(Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrUsId As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrTrdOrdNum As String = "", Optional ByVal pobjRecordHelper As RecordHelper = Nothing)
        ' Works the same way as GetOrderList, but for the trades window through FindTrades. The
        ' order number is passed last, alongside the trade number.
        Try
            If Not gfrmPopupWinColl Is Nothing AndAlso gfrmPopupWinColl.ContainsKey("frmListTrades") Then
                Dim lfrmTrades As frmListTrades = gfrmPopupWinColl("frmListTrades")
                If Not lfrmTrades Is Nothing Then
                    If lfrmTrades.Visible = True Then
                        lfrmTrades.FindTrades(True, True, pstrTrdNum, pstrUsId, pstrExch, pstrToken, pstrTrdOrdNum, pobjRecordHelper)
                    End If
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while refreshing Tradebook on broadcast in GetTradeList ")
        End Try
    End Sub
    'to refresh the exercise window
    Private Shared Sub GetExerciseList()
        ' Unlike the other refreshers, the exercise window is found through
        ' GetHandleFormAlreadyOpen rather than the popup collection. There is no error handling
        ' here.
        Dim lfrmExerciselist As frmListExercise
        lfrmExerciselist = GetHandleFormAlreadyOpen(GetType(frmListExercise))
        If Not lfrmExerciselist Is Nothing Then
            If lfrmExerciselist.Visible = True Then
                lfrmExerciselist.GetExerciseList()
            End If
        End If
    End Sub
#End Region

#Region "Function to set the Text in color "
    ''' <summary>
    ''' Expects an array with at least four elements, of which element 0 is not used; elements 1 to
    ''' 3 are red, green and blue bytes. For example {"x","255","0","0"} gives red. A value above
    ''' 255 or non-numeric text makes CByte throw, and the error is logged. In label mode cntrl is
    ''' ignored: lblBroadcast gets the colour as its background with white text.
    ''' </summary>
    Private Sub SetTextColor(ByVal cntrl As Object, ByVal pstrTextColor() As String, Optional ByVal pblnislabel As Boolean = False)
        Try
            If Not pstrTextColor Is Nothing Then
                If pstrTextColor.Length >= 4 Then
                    If pblnislabel = False Then
                        ' The colour applies to the current selection of the rich text box, so it
                        ' must be set before the text it should colour is appended.
                        SyncLock cntrl
                            CType(cntrl, MyRichTextBox).SelectionColor = Color.FromArgb(CByte(pstrTextColor(1)), CByte(pstrTextColor(2)), CByte(pstrTextColor(3)))
                        End SyncLock
                    Else
                        SyncLock lblBroadcast
                            lblBroadcast.BackColor = Color.FromArgb(CByte(pstrTextColor(1)), CByte(pstrTextColor(2)), CByte(pstrTextColor(3)))
                            lblBroadcast.ForeColor = Color.White
                        End SyncLock
                    End If
                End If
            End If
        Catch objException As Exception
            Debug.Write("Error in  Setting color of the Broadcast Message" & objException.Message)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Builds the font and colour for an interactive message. The font comes from a setting of the
    ''' form "name,size,style"; the colour is chosen by side (buy or sell) and type ("O" for order
    ''' confirmation, "T" for trade). Unset or empty settings leave the matching property at its
    ''' default. There is no Try block, so a malformed setting throws to the caller.
    ''' </summary>
    Private Shared Function GetMessageInfo(ByVal pstrTypeIdentifier As String, ByVal pintBuySellIndicator As Integer) As MessageProperties
        Dim lstrArryMessageProperties() As String
        Dim lobjMessageProper As New MessageProperties
        Dim lfntstyle As System.Drawing.FontStyle
        'Input stream like Arial,20,1.
        If Not gobjInteractiveMessageFont Is Nothing Then
            If gobjInteractiveMessageFont <> "" Then
                lstrArryMessageProperties = gobjInteractiveMessageFont.Split(",")
                ' Only a setting with exactly three parts is used; anything else leaves
                ' BuySellFont unset.
                If lstrArryMessageProperties.Length = 3 Then
                    'Setting the Font name  
                    lfntstyle = 0
                    ' Only the single style codes 1, 2, 4 and 8 are recognised. A combined value
                    ' such as 3 matches none of them and gives a regular font, and "Arial,20,1"
                    ' gives Arial 20 bold.
                    If CDbl(lstrArryMessageProperties(2)) = 1D Then
                        lfntstyle = lfntstyle + System.Drawing.FontStyle.Bold
                    ElseIf CDbl(lstrArryMessageProperties(2)) = 2D Then
                        lfntstyle = lfntstyle + System.Drawing.FontStyle.Italic
                    ElseIf CDbl(lstrArryMessageProperties(2)) = 4D Then
                        lfntstyle = lfntstyle + System.Drawing.FontStyle.Strikeout
                    ElseIf CDbl(lstrArryMessageProperties(2)) = 8D Then
                        lfntstyle = lfntstyle + System.Drawing.FontStyle.Underline
                    End If
                    lobjMessageProper.BuySellFont = New System.Drawing.Font(lstrArryMessageProperties(0), CType(lstrArryMessageProperties(1), Single), lfntstyle)
                End If

            End If
        End If
        'Setting the Color for the trade and confirmation Message

        If pintBuySellIndicator = CDbl(BUY_VALUE) Then

            ' The comparison trims and upper-cases the input, so " o " also selects the
            ' order-confirmation colour.
            If pstrTypeIdentifier.Trim.ToUpper = "O".Trim.ToUpper Then

                If Not gstrBUYConfirmMsgColor Is Nothing Then

                    If gstrBUYConfirmMsgColor <> "" Then


                        ' The setting is a signed ARGB integer that includes the alpha byte;
                        ' -65536 (0xFFFF0000) is opaque red, while a value whose top byte is zero
                        ' gives a fully transparent colour.
                        lobjMessageProper.BuySellColor = Color.FromArgb(CInt(gstrBUYConfirmMsgColor))

                    End If
                End If
                'Setting the Color for the Buy Trade and Confirmation Messages
            ElseIf pstrTypeIdentifier.Trim.ToUpper = "T".Trim.ToUpper Then

                If Not gstrBUYTradeMsgColor Is Nothing Then

                    If gstrBUYTradeMsgColor <> "" Then

                        lobjMessageProper.BuySellColor = Color.FromArgb(CInt(gstrBUYTradeMsgColor))

                    End If
                End If

            End If

            ' Setting the Color for the Sell typed Messages

        ElseIf pintBuySellIndicator = CDbl(SELL_VALUE) Then


            ' Sell messages choose between the same two message types, using the sell colour
            ' settings.
            If pstrTypeIdentifier.Trim.ToUpper = "O".Trim.ToUpper Then


                If Not gstrSELLConfirmMsgColor Is Nothing Then

                    If gstrSELLConfirmMsgColor <> "" Then


                        lobjMessageProper.BuySellColor = Color.FromArgb(CInt(gstrSELLConfirmMsgColor))
                    End If
                End If

                ' Setting the Color Attributes of the sell trade messages,Check the Type Identifers

            ElseIf pstrTypeIdentifier.Trim.ToUpper = "T".Trim.ToUpper Then


                If Not gstrSELLTradeMsgColor Is Nothing Then

                    If gstrSELLTradeMsgColor <> "" Then

                        lobjMessageProper.BuySellColor = Color.FromArgb(CInt(gstrSELLTradeMsgColor))
                    End If
                End If

            End If
        End If
        ' If the indicator matches neither BUY_VALUE nor SELL_VALUE, the result carries at most
        ' the font and no colour.
        Return lobjMessageProper
    End Function

#Region "To Set Font"

    ''' <summary>
    ''' Applies the configured broadcast font using the same "name,size,style" parsing and style
    ''' codes as GetMessageInfo. It sets the selection font of a rich text box, or in label mode the
    ''' lblBroadcast font along with a black background. Parse and conversion errors are caught and
    ''' logged, and in that case the font is left unchanged.
    ''' </summary>
    Private Sub SetFontOnly(ByVal cntrl As Object, Optional ByVal pblnIsLabel As Boolean = False)
        Dim lfntStyle As System.Drawing.FontStyle
        Dim lstrArryMessageProperties() As String
        Try
            If Not gobjInteractiveMessageFont Is Nothing Then
                If gobjInteractiveMessageFont <> "" Then
                    'Input stream like Arial,20,1.
                    lstrArryMessageProperties = gobjInteractiveMessageFont.Split(",")
                    If lstrArryMessageProperties.Length = 3 Then
                        ' Setting the FontStyle
                        lfntStyle = 0
                        If CDbl(lstrArryMessageProperties(2)) = 1D Then
                            lfntStyle = lfntStyle + System.Drawing.FontStyle.Bold
                        ElseIf CDbl(lstrArryMessageProperties(2)) = 2D Then
                            lfntStyle = lfntStyle + System.Drawing.FontStyle.Italic
                        ElseIf CDbl(lstrArryMessageProperties(2)) = 4D Then
                            lfntStyle = lfntStyle + System.Drawing.FontStyle.Strikeout
                        ElseIf CDbl(lstrArryMessageProperties(2)) = 8D Then
                            lfntStyle = lfntStyle + System.Drawing.FontStyle.Underline
                        End If
                        If pblnIsLabel = False Then
                            SyncLock cntrl
                                'Setting the Font
                                CType(cntrl, MyRichTextBox).SelectionFont = New System.Drawing.Font(lstrArryMessageProperties(0), CType(lstrArryMessageProperties(1), Single), lfntStyle)
                            End SyncLock
                        Else
                            ' In label mode cntrl is ignored. A black background is set here and
                            ' SetTextColor later replaces it, so the order of these two calls
                            ' decides the final label colour.
                            SyncLock lblBroadcast
                                lblBroadcast.BackColor = Color.Black
                                lblBroadcast.Font = New System.Drawing.Font(lstrArryMessageProperties(0), CType(lstrArryMessageProperties(1), Single), lfntStyle)
                            End SyncLock
                        End If

                    End If
                End If
            End If
        Catch objException As Exception
            Debug.WriteLine("Error while changing font " & objException.Message)
        End Try
    End Sub
#End Region

End Class
