' Routes messages from the socket connection by the id before their first pipe and turns them into
' screen updates and local database writes, and also opens the admin, message, summary and
' order-edit windows. InteractiveMessageReceived only sorts each raw message: it either hands it
' to the UI thread or adds it to the refresh, insert, net position refresh and net position insert
' queues, which this file only fills. insertDataIntoTables writes one message to the local tables
' while holding a lock on gobjTransactionConn, and EditOrder reads under the same lock. The two
' converters pad a broadcast message with empty pipe fields into a longer layout. The ticker
' pollers loop on a worker thread until their ticker is hidden or the main form is closing.
Imports System.Threading
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports RecordSplitter
Imports Constants.Strings
Imports Constants
Imports GUI
Imports ReadFile
Imports GetDataForStocks
Imports UserConfiguration
Imports MyColorConfiguration
Imports SocketConnection
Imports Portfolio
Imports SocketConstants
Imports System.Threading.Thread
Imports GridColumnStatus

Partial Public Class frmMDI
    Inherits System.Windows.Forms.Form
    Implements IBaseForm

#Region "Global Declaration"
#End Region

#Region "Variable Declaration"

    'For data being saved to database

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Handles arrived messages: 57, 63, 64, 71, 78 and 81 messages are shown on the UI thread
    ''' Enqueues data for viewing reports
    ''' Enqueues data for insertion into database
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="pobjMessageArrivedEventArgs"></param>
    ''' <remarks></remarks>
    Public Sub InteractiveMessageReceived(ByVal sender As Object, ByVal pobjMessageArrivedEventArgs As SocketConnection.MessageArrivedEventArgs)
        ' Stays empty until the text before the first pipe is taken; it is used for the Select
        ' Case dispatch below.
        Dim strMsgId As String = ""
        ' Set when the message has already gone to the net position refresh queue, so that a
        ' message with id 82 is not also added to the net position insert queue.
        Dim blnNetPositionEnqueued As Boolean = False
        Dim lngIndexOfSplitter As Integer
        Try
            ' IndexOf gives -1 when there is no pipe and 0 when the message starts with one. The
            ' check below skips both, so such a message is dropped silently.
            lngIndexOfSplitter = pobjMessageArrivedEventArgs.MessageString.IndexOf("|")
            If lngIndexOfSplitter > 0 Then
                'First Check the order response, if net position then enqueue at netorder book
                Dim lRw As New RecordHelper(pobjMessageArrivedEventArgs.MessageString)
                ' The net position check runs before the id dispatch, so it applies to a message
                ' of any id. It needs a second record whose first field is "N".
                If lRw.numberOfRecords() > 1 Then
                    If lRw.getField(1, 0) = "N" Then
                        mstrNetPositionRefreshData.Enqueue(pobjMessageArrivedEventArgs.MessageString)
                        blnNetPositionEnqueued = True
                    End If
                End If
                ' For example, "82|..." gives "82", and "61|..." gives "61".
                strMsgId = pobjMessageArrivedEventArgs.MessageString.Substring(0, lngIndexOfSplitter)

                Select Case strMsgId
                    ' These ids are only passed to the UI thread. They are never queued for
                    ' refresh or for database insertion.
                    Case "57", "63", "64", "78", "81", "71"
                        'MsgIDs      : 57 63 64 78 81 71

                        Call CallAddMessageOnUIThread(pobjMessageArrivedEventArgs.MessageString)

                    Case Else
                        ' CDbl throws on an id that is not numeric. The outer Catch then drops the
                        ' message. Numeric forms such as "82" and "082" both equal 82 here.
                        If CDbl(strMsgId) <> 82 Then
                            If strMsgId = Constants.MessageIdentifiers.MESSAGE_ORDER_STREAM Then
                                ' For order messages, field 1 of the first record holds the order
                                ' status. Requests, rejections, cancellation requests,
                                ' cancellation rejections and mirage statuses are kept out of the
                                ' refresh queue. Any other status is queued.
                                Dim lstrMsgStatus As String = lRw.getField(0, 1)
                                If CDbl(lstrMsgStatus) <> Constants.StockConstants.ORDER_ENTRY_REQUEST AndAlso _
                                CDbl(lstrMsgStatus) <> Constants.StockConstants.ORDER_ENTRY_REJECTION AndAlso _
                                CDbl(lstrMsgStatus) <> Constants.StockConstants.ORDER_CANCELLATION_REQUEST AndAlso _
                                CDbl(lstrMsgStatus) <> Constants.StockConstants.ORDER_CANCELLATION_REJECTION AndAlso _
                                CDbl(lstrMsgStatus) <> Constants.StockConstants.ORDER_MIRAGE Then
                                    ' Only order statuses outside the five excluded ones reach the
                                    ' refresh queue.
                                    mstrRefreshData.Enqueue(pobjMessageArrivedEventArgs.MessageString)
                                End If
                            Else
                                ' Every other message that is not 82 and not a UI id is queued for
                                ' refresh without any filtering.
                                mstrRefreshData.Enqueue(pobjMessageArrivedEventArgs.MessageString)
                            End If

                            ' The insert queue is filled independently of the status filter above.
                            ' Order messages with excluded statuses still reach the database when
                            ' either local database flag is set.
                            If gblnLDBSelf OrElse gblnLDBAll Then
                                mstrInsertData.Enqueue(pobjMessageArrivedEventArgs.MessageString)
                            End If
                            ' A trade goes to the trade ticker, which draws on the status bar, so on
                            ' the UI thread.
                            If strMsgId = Constants.MessageIdentifiers.MESSAGE_TRADE_STREAM Then
                                ' BeginInvoke returns at once, so the socket thread does not wait
                                ' for the ticker to draw.
                                Me.BeginInvoke(New MessageArrivedDelegate(AddressOf mobjTradeTickerController.SetMessageOnTicker), New Object() {pobjMessageArrivedEventArgs.MessageString})
                            End If
                        Else
                            'MsgIDs           : 82, net position
                            If Not blnNetPositionEnqueued Then
                                ' An 82 message already queued for net position refresh because of
                                ' its "N" record is not queued again for insertion.
                                mstrNetPositionInsertData.Enqueue(pobjMessageArrivedEventArgs.MessageString)
                            End If
                        End If

                End Select
            End If
        Catch ex As Exception
            ' Any failure while routing drops only this message. It is reported to debug output
            ' and nothing else.
            Debug.WriteLine("Error in In InteractiveMessageReceived : Exception = " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Convert incoming data in msgstring to broadcast, order, trade, marginposition, UserDeposit message classes
    ''' Update incoming data to table (2 tables for trade and order)
    ''' &gt;These are 2 different tables for their historical data
    ''' Select the type of message by its id
    ''' </summary>
    ''' <param name="pstrMsg"></param>
    ''' <param name="pstrMsgId"></param>
    ''' <remarks></remarks>
    Public Sub insertDataIntoTables(ByVal pstrMsg As String, ByVal pstrMsgId As String)
        ' When there is no transaction connection, nothing is written and no error is raised.
        Try
            If Not gobjTransactionConn Is Nothing Then
                ' The lock serializes every write on this connection across threads. EditOrder
                ' takes the same lock to read orders, so a read never interleaves with an insert.
                SyncLock gobjTransactionConn
                    Dim lstrReadyCode As String
                    ' Trimming lets an id that carries padding still match the identifier
                    ' constants.
                    lstrReadyCode = pstrMsgId.Trim()
                    Select Case lstrReadyCode
                        Case MessageIdentifiers.MESSAGE_ADMIN_STREAM
                            Dim lobjLDBBroadcastMessage As LDB.BroadcastMessage
                            lobjLDBBroadcastMessage = New LDB.BroadcastMessage
                            ' Broadcast messages are stored whatever the download status is. They
                            ' are the only case here not gated by gblnDownloadStatus.
                            Call lobjLDBBroadcastMessage.SetBroadcastMessage(gobjTransactionConn, gobjUtilityLoginDetails.UserId, pstrMsg)
                        Case MessageIdentifiers.MESSAGE_ORDER_STREAM
                            Dim lobjLDBOrder As LDB.Order
                            lobjLDBOrder = New LDB.Order()
                            LDB.Order.mstrAppPath = Application.StartupPath
                            ' A new LDB.Order is made for each order message, so the handler is
                            ' attached to that fresh object every time.
                            AddHandler lobjLDBOrder.OrderMessage, AddressOf AddMessagesFromLdb
                            lobjLDBOrder.GetDataForStocks = GetNewDataForStocksObject()
                            ' Order, trade, margin position and deposit messages are written only
                            ' while gblnDownloadStatus is set. Otherwise they are parsed into
                            ' nothing and lost.
                            If gblnDownloadStatus Then
                                Call lobjLDBOrder.SetOrder(gobjTransactionConn, gobjUtilityLoginDetails.UserId, pstrMsg)
                            End If
                        Case MessageIdentifiers.MESSAGE_TRADE_STREAM
                            Dim lobjLDBTrade As LDB.Trade
                            lobjLDBTrade = New LDB.Trade()
                            ' The application path is assigned to a Shared field before each
                            ' write, as is done for orders and margin positions.
                            LDB.Trade.mstrAppPath = Application.StartupPath
                            lobjLDBTrade.GetDataForStocks = GetNewDataForStocksObject()
                            If gblnDownloadStatus Then
                                Call lobjLDBTrade.SetTrade(gobjTransactionConn, gobjUtilityLoginDetails.UserId, pstrMsg)
                            End If
                        Case MessageIdentifiers.MESSAGE_MARGIN_POSITION
                            Dim lobjLDBMargin As LDB.MarginPosition
                            lobjLDBMargin = New LDB.MarginPosition()
                            LDB.MarginPosition.mstrAppPath = Application.StartupPath
                            If gblnDownloadStatus Then
                                Call lobjLDBMargin.SetMarginPosition(gobjTransactionConn, gobjUtilityLoginDetails.UserId, pstrMsg)
                            End If
                        ' Both the changed and the removed deposit ids go to the same
                        ' SetUserDeposit call. Here the application path is passed as an argument
                        ' rather than set on a shared field.
                        Case MessageIdentifiers.USER_DEPOSIT_CHANGED, MessageIdentifiers.USER_DEPOSIT_REMOVED
                            Dim LDBUserDeposit As LDB.UserDeposit
                            LDBUserDeposit = New LDB.UserDeposit
                            If gblnDownloadStatus Then
                                Call LDBUserDeposit.SetUserDeposit(gobjTransactionConn, gobjUtilityLoginDetails.UserId, pstrMsg, Application.StartupPath)
                            End If
                        ' Ids without a table, for example the UI-only ids, are ignored.
                        Case Else
                    End Select
                End SyncLock

            End If

        Catch ex As Exception
            ' A failed write is only logged with its message id. The message is not retried or
            ' queued again.
            Debug.WriteLine("Error while inserting broadcast Data for ID = " & pstrMsgId & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Show broadcast message in information pane
    ''' </summary>
    ''' <param name="pstrMsg"></param>
    ''' <remarks></remarks>
    Private Sub ShowBroadCastMsgInpnlmsg(ByVal pstrMsg As String)
        ' When called from a worker thread, the method calls itself again through Invoke. That is
        ' synchronous, so the caller waits until the label has been updated.
        If Me.InvokeRequired Then
            Dim lMessageDelegate As New MessageArrivedDelegate(AddressOf ShowBroadCastMsgInpnlmsg)
            Me.Invoke(lMessageDelegate, New Object(0) {pstrMsg})
        Else
            Try
                Dim lobjRecHelper As New RecordHelper(pstrMsg)
                ' The text is built from fields 1 to 4 of the first record, with the exchange and
                ' segment codes in fields 2 and 3 turned into names. For example, fields "Halt",
                ' e, s, "text" give "Halt : <exchange name> : <segment name> : text".
                Dim lstrBrCast As String = lobjRecHelper.getField(0, 1) & " : " & gobjUtilityEMS.GetExchangeString(lobjRecHelper.getField(0, 2)) & " : " & _
                gobjUtilityEMS.GetSegmentString(lobjRecHelper.getField(0, 3)) & " : " & lobjRecHelper.getField(0, 4)
                ' When single-line broadcast display is off, the message is parsed but nothing is
                ' shown.
                If gblnShowSingleLineBroadCast Then
                    ' Colours are reset to the form's back colour and black text only when color
                    ' reports are enabled. Otherwise the label keeps whatever colours it has.
                    If gblnUSEColorReports Then
                        lblBroadcast.BackColor = MyBase.BackColor
                        lblBroadcast.ForeColor = Color.Black
                    End If
                    SetTextToUIControl(lblBroadcast, lstrBrCast)
                End If
                lobjRecHelper = Nothing
            Catch ex As Exception
                ' A short message makes getField or the name lookup fail. Only debug output
                ' records that.
                Debug.WriteLine("Error while displaying broadcast msg in broadcast Tab " & ex.Message.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Used to update LTP from broadcast msg
    ''' Entered only when LDB is enabled
    ''' </summary>
    ''' <param name="pstrBroadcastMessage">Broadcast message</param>
    ''' <remarks> InsertUpdate() is locked for both trade and order. This is done because more than one threads may simultaneously try to insert/update the same record</remarks>
    Private Sub UpdateLTPinDatabase(ByVal pstrBroadcastMessage As String)
        Try
            ' Nothing happens unless one of the local database flags is set.
            If (gblnLDBSelf OrElse gblnLDBAll) Then
                If Not gobjLTPUpdConn Is Nothing Then
                    ' LTP updates lock their own connection rather than gobjTransactionConn, so
                    ' they do not wait behind order and trade inserts.
                    SyncLock gobjLTPUpdConn
                        Dim lstrBrodcast() As String = pstrBroadcastMessage.Split("|"c)
                        If lstrBrodcast.Length > 0 Then
                            Dim lobjLDBCurrentMarketByPrice As New LDB.CurrentMarketByPrice
                            ' An exception from the save is discarded here without any debug
                            ' output, so only errors outside this block reach the outer handler.
                            Try
                                If Not gobjLTPUpdConn Is Nothing Then
                                    ' The save needs at least nine fields and a non-blank value at
                                    ' index 8. That is the same position
                                    ' ConvertMBPMessageToMWMessageStructure copies into its LTP
                                    ' slot.
                                    If lstrBrodcast.Length > 8 AndAlso lstrBrodcast(8).Trim.Length > 0 Then
                                        Call lobjLDBCurrentMarketByPrice.SaveLTP_FromBroadCast(gobjLTPUpdConn, gobjUtilityLoginDetails.UserId, lstrBrodcast)
                                    End If
                                End If
                            Catch
                            End Try
                        End If
                    End SyncLock
                End If
            End If
        Catch ex As Exception
            ' The lock is released by SyncLock even when an exception leaves the block.
            Debug.WriteLine("Error in UpdateLTPinDatabase" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' converting MBP message to MW message format.
    ''' </summary>
    ''' <param name="pstrMBPMessage">MBP message to be converted</param>
    ''' <returns>string</returns> 
    ''' <remarks></remarks>

    Private Function ConvertMBPMessageToMWMessageStructure(ByVal pstrMBPMessage As String) As String

        ' A Nothing, empty or blank input returns an empty string instead of a message.
        Dim lsbMessageBodayString As New StringBuilder
        If Not pstrMBPMessage Is Nothing AndAlso pstrMBPMessage.Trim().Length > 0 Then
            Dim MBPMessageStringArray() As String

            ' The input must have at least 14 fields, because index 13 is read. Fewer fields raise
            ' IndexOutOfRangeException, which is not caught here and goes to the caller.
            MBPMessageStringArray = pstrMBPMessage.Split("|"c)
            ' The output carries id 61 in place of the input's own id.
            lsbMessageBodayString.Append("61")
            lsbMessageBodayString.Append("|")
            ' Fields 1 to 4 are copied to the same positions in the output.
            lsbMessageBodayString.Append(MBPMessageStringArray(1))  'inserting token
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append(MBPMessageStringArray(2))
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append(MBPMessageStringArray(3))
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append(MBPMessageStringArray(4))
            ' This pipe and the three that follow leave output fields 5, 6 and 7 empty, so the LTP
            ' lands at output index 8, the same index it had in the input.
            lsbMessageBodayString.Append("|")
            'Ltp Change Net Change High Low 
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            'LTP is taken from the 8th field of MBP
            lsbMessageBodayString.Append(MBPMessageStringArray(8))
            ' This pipe and the next four leave fields 9 to 12 empty, so input field 13 lands at
            ' output index 13.
            lsbMessageBodayString.Append("|")
            'BuyingQty1 BuyingPrice1 BuyingQty2 BuyingPrice2 BuyingQty3 BuyingPrice3 BuyingQty4 BuyingPrice4 
            'BuyingQty5 BuyingPrice5 SellingQty1 SellingPrice1 SellingQty2 SellingPrice2 SellingQty3 SellingPrice3 
            'SellingQty4 SellingPrice4 SellingQty5 SellingPrice5
            lsbMessageBodayString.Append("|")
            ' For example, "0|T|a|b|c|x|y|z|L|p|q|r|s|Q" becomes "61|T|a|b|c||||L|||||Q" followed
            ' by 33 more pipes.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            'TimePickedForQuote
            'remaining are ltq to taq
            lsbMessageBodayString.Append(MBPMessageStringArray(13))
            ' This pipe closes field 13. Counting it, 33 pipes follow field 13, so the result
            ' splits into 47 fields in which only indexes 0 to 4, 8 and 13 carry values.
            lsbMessageBodayString.Append("|")
            'AverageTradedPrice TotalTradedValue ClosingPrice OpeningPrice LastTradedDate LastTradedTime 
            'IndexFlag BookType FIELD_21 FIELD_22 FIELD_23 IOIQty 
            lsbMessageBodayString.Append("|")
            ' Each remaining pipe adds one empty field. Adding or removing a pipe shifts every
            ' later position the market watch reads.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")

            'Auction Market watch parameter
            'AuctionTime AuctionPrice AuctionQty PriceMatchFlag TotalAuctionQty
            lsbMessageBodayString.Append("|")
            ' These five pipes stand for the auction fields, which are always left empty here.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")

            'Tick Association
            '13 14 15 16
            lsbMessageBodayString.Append("|")
            ' These four pipes stand for the tick association fields, which are always left empty
            ' here.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")


            ''Indices Market Watch parameter

            lsbMessageBodayString.Append("|")
            ' The index fields that follow are left empty as well. This message is always treated
            ' as a normal instrument, never as an index.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            'Open High Low Close Ltt IndexValue Change
            lsbMessageBodayString.Append("|")
            ' These seven pipes stand for open, high, low, close, last traded time, index value
            ' and change, all left empty.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")

            'OI
            lsbMessageBodayString.Append("|")

        End If

        ' The StringBuilder returns an empty string when the input check failed.
        Return (lsbMessageBodayString.ToString())

    End Function

    ''' <summary>
    ''' converting OI message to MBP message format.
    ''' </summary>
    ''' <param name="pstrOIMessage">MBP message to be converted</param>
    ''' <returns></returns> 
    ''' <remarks>
    ''' When User subscribed for MBP and OI for a script then MBP came 1st and then OI. MBP contains OI, that's why if MBP is subscribed then we are 
    '''   getting 0|501873|... and in case only OI is subscribed and MBP disabled then we are getting 19|501873|....
    ''' </remarks>
    Private Function ConvertOIMessageToMBPMessageStrunture(ByVal pstrOIMessage As String) As String
        ' A Nothing or blank input returns an empty string.
        Dim lsbMessageBodayString As New StringBuilder
        If Not pstrOIMessage Is Nothing AndAlso pstrOIMessage.Trim().Length > 0 Then
            Dim OIMessageStringArray() As String

            ' The input must have at least six fields, because index 5 holds the OI value. A
            ' shorter input raises IndexOutOfRangeException to the caller.
            OIMessageStringArray = pstrOIMessage.Split("|"c)


            ' The output carries id 60, whatever the input id was.
            lsbMessageBodayString.Append("60")


            lsbMessageBodayString.Append("|")


            ' Fields 1 to 4 keep their positions, as in ConvertMBPMessageToMWMessageStructure.
            lsbMessageBodayString.Append(OIMessageStringArray(1))  'inserting token


            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append(OIMessageStringArray(2))
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append(OIMessageStringArray(3))
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append(OIMessageStringArray(4))
            ' This pipe closes field 4. The 53 pipes that follow leave fields 5 to 57 empty, so
            ' the OI value lands at index 58.
            lsbMessageBodayString.Append("|")

            'MBP density 10 Bid Quantity / Price & 10 Offer Quantity
            lsbMessageBodayString.Append("|")
            ' These pipes, with the one above, make 20 empty bid fields.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")

            'OFFER
            lsbMessageBodayString.Append("|")
            ' These pipes, with the one above, make 32 empty offer fields.
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")
            lsbMessageBodayString.Append("|")

            'LAST FIELD
            lsbMessageBodayString.Append("|")
            ' For example, "19|T|a|b|c|900" becomes "60|T|a|b|c|" followed by 53 pipes, then
            ' "900|". When split, 900 sits at index 58 and an empty field follows it.
            lsbMessageBodayString.Append(OIMessageStringArray(5))  'inserting OI
            lsbMessageBodayString.Append("|")

        End If

        ' The trailing pipe leaves one empty last field after the OI value.
        Return (lsbMessageBodayString.ToString())

    End Function

    ''' <summary>
    ''' Sets broadcast msg in chart
    ''' </summary>
    ''' <param name="pstrBroadcastMessage"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetBroadcastMsgToCharts(ByVal pstrBroadcastMessage As String)
        ' This method is Shared and touches only globals and the chart form it finds.
        Try
            Dim lstrBroadcast() As String = pstrBroadcastMessage.Split("|"c)
            Dim lfrmChart As frmChart
            ' The chart key is built from fields 4, 2 and 3 in that order, joined with "^". For
            ' example, "x|y|B|C|D" gives "D^B^C". A message with fewer than five fields fails here
            ' and is only logged.
            Dim lstrKey As String = lstrBroadcast(4) & "^" & lstrBroadcast(2) & "^" & lstrBroadcast(3)
            lfrmChart = CType(gobjCharts.Item(lstrKey), frmChart)

            If Not lfrmChart Is Nothing Then
                ' The key is compared again with the chart's own Key, so a chart only receives
                ' broadcasts for its own instrument.
                If lfrmChart.Key = lstrKey Then
                    Dim lMessageDelegate As [Delegate] = New MessageArrivedDelegate(AddressOf lfrmChart.SetBroadcastMessage)
                    ' The call is queued on the chart's UI thread and then busy-waited until done.
                    ' So this method must run on another thread, or the wait would never end.
                    Dim lresult As IAsyncResult = lfrmChart.BeginInvoke(lMessageDelegate, New Object() {pstrBroadcastMessage})
                    While Not lresult.IsCompleted
                    End While
                    ' EndInvoke passes any exception from SetBroadcastMessage on to the Catch
                    ' below.
                    lfrmChart.EndInvoke(lresult)
                End If
            End If


        Catch ex As Exception
            Debug.WriteLine("Error in SetBroadcastMsgToCharts " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Calls web service for fetching stocks and data for Updating into the ticker NORVEVO
    ''' </summary>
    ''' <remarks>Loops till ticker is visible TRUE</remarks>
    Private Sub PoolNORVEVOTicker()
        Try

            ' Six slots are made but only the first three field/value pairs are filled. The rest
            ' stay Nothing.
            Dim larrFields() As String = New String(5) {}
            Dim larrValues() As String = New String(5) {}
            larrFields(0) = Constants.Ticker.GROUP_ID
            larrValues(0) = gobjTickerNORVEVO.GroupId
            larrFields(1) = Constants.Ticker.TICKER_EXCHANGE
            larrValues(1) = gobjTickerNORVEVO.ExchangeId
            larrFields(2) = Constants.Ticker.TICKER_SEGMENT
            larrValues(2) = gobjTickerNORVEVO.SegmentId
            Dim lstrResultData As String
            Dim laastrTickers As String()()
            Dim larrClsTickerData() As Ticker.clsTickerData
            Dim lintCounter As Integer
            ' The condition is checked once per pass, after the sleep. Hiding the ticker or
            ' closing the form can therefore take up to one request plus one delay to end the
            ' loop.
            While (gobjTickerNORVEVO.Visible And Not gblnMDIClosing)
                lstrResultData = GetDataFromServer(Constants.Ticker.SERVLET_NAME_NORVEVO_TICKER, larrFields, larrValues, False, Nothing, False, "")
                Dim lstrResult As New RecordSplitter.RecordHelper(lstrResultData)
                ' A first field of "1" is treated as a failed reply. The ticker keeps the data it
                ' already shows until a later pass succeeds.
                If lstrResult.getField(0, 0) = "1" Then
                Else
                    laastrTickers = lstrResult.getRecords
                    ' The array is sized to the record count, and each record becomes one ticker
                    ' item through AssignData.
                    ReDim larrClsTickerData(laastrTickers.Length - 1)
                    For lintCounter = 0 To laastrTickers.Length - 1
                        larrClsTickerData(lintCounter) = New Ticker.clsTickerData
                        larrClsTickerData(lintCounter).AssignData = laastrTickers(lintCounter)
                    Next
                    ctlTicker.TickerData = larrClsTickerData
                End If
                ' The delay is glngTickerRequestDelay milliseconds. A value above Integer.MaxValue
                ' makes CInt throw, which ends the loop through the Catch.
                Sleep(CInt(glngTickerRequestDelay))
            End While
            ' This runs only when the loop ends normally. After an exception, the Catch is reached
            ' instead.
            TickerVisibility()
        Catch objError As Exception
            ' Any exception ends polling for good. It is passed to UnHandledException, and nothing
            ' here restarts the loop.
            UnHandledException(Nothing, New ThreadExceptionEventArgs(objError))
        End Try
    End Sub

    ''' <summary>
    ''' Calls web service for fetching stocks and data for Updating into the ticker BSE
    ''' </summary>
    ''' <remarks>Loops till ticker is visible TRUE</remarks>
    Private Sub PoolBSETicker()
        Try

            Dim larrFields() As String = New String(5) {}
            Dim larrValues() As String = New String(5) {}
            larrFields(0) = Constants.Ticker.GROUP_ID
            larrValues(0) = gobjTickerBSE.GroupId
            larrFields(1) = Constants.Ticker.TICKER_EXCHANGE
            larrValues(1) = gobjTickerBSE.ExchangeId
            larrFields(2) = Constants.Ticker.TICKER_SEGMENT
            larrValues(2) = gobjTickerBSE.SegmentId
            Dim lstrResultData As String
            Dim laastrTickers As String()()
            Dim larrClsTickerData() As Ticker.clsTickerData
            Dim lintCounter As Integer
            ' This is the same polling loop as PoolNORVEVOTicker, driven by gobjTickerBSE and feeding
            ' ctlBSETicker.
            While (gobjTickerBSE.Visible And Not gblnMDIClosing)
                ' The BSE ticker uses the same servlet name as the NORVEVO ticker. The two
                ' requests differ only in the group, exchange and segment values sent.
                lstrResultData = GetDataFromServer(Constants.Ticker.SERVLET_NAME_NORVEVO_TICKER, larrFields, larrValues, False, Nothing, False, "")
                Dim lstrResult As New RecordSplitter.RecordHelper(lstrResultData)
                If lstrResult.getField(0, 0) = "1" Then
                Else
                    laastrTickers = lstrResult.getRecords
                    ReDim larrClsTickerData(laastrTickers.Length - 1)
                    For lintCounter = 0 To laastrTickers.Length - 1
                        larrClsTickerData(lintCounter) = New Ticker.clsTickerData
                        larrClsTickerData(lintCounter).AssignData = laastrTickers(lintCounter)
                    Next
                    ' Only ctlBSETicker is updated, and ctlTicker is left as it is.
                    ctlBSETicker.TickerData = larrClsTickerData
                End If
                Sleep(CInt(glngTickerRequestDelay))
            End While
            TickerVisibility()
        Catch objError As Exception
            UnHandledException(Nothing, New ThreadExceptionEventArgs(objError))
        End Try
    End Sub
#End Region

#Region "Delegate Method Calls"
    ''' <summary>
    ''' Opens frmGroupUsers
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">A EventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Private Sub mntGroupUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntGroupUsers.Click
        ' The menu item passes Nothing because no key event started the call.
        Call OpenGroupUsers(Nothing)
    End Sub

    ''' <summary>
    ''' Open frmGroupUsers
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub OpenGroupUsers(ByVal pobjEvent As KeyEventArgs)
        ' When IsFormAlreadyOpen returns True, nothing else happens. Otherwise a new window is
        ' made on every call.
        If IsFormAlreadyOpen(GetType(frmGroupUsers), True, False, False) Then
        Else
            Dim lfrmGroupUsers As New frmGroupUsers()
            ' Without gblnMDIChild, the window opens as a separate top-level form.
            If gblnMDIChild Then lfrmGroupUsers.MdiParent = Me
            lfrmGroupUsers.Show()
        End If
    End Sub

    ''' <summary>
    ''' Opens frmAdminMessage
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">A EventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Private Sub mntSendMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSendMessages.Click
        Call OpenSendAdminMessages(Nothing)
    End Sub

    ''' <summary>
    ''' Open frmAdminMessages
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub OpenSendAdminMessages(ByVal pobjEvent As KeyEventArgs)
        ' A single admin message window is kept in gfrmAdminMessages. It is created on first use
        ' and reused on later calls.
        If gfrmAdminMessages Is Nothing Then
            gfrmAdminMessages = New frmAdminMessages()
        End If
        If gblnMDIChild Then
            gfrmAdminMessages.MdiParent = Me
        End If
        ' The window state is set to Normal before showing, so a minimized window is restored when
        ' it is opened again.
        gfrmAdminMessages.WindowState = FormWindowState.Normal
        gfrmAdminMessages.Show()
        gfrmAdminMessages.Activate()
        ' The border style and minimize box are set after Show on every call, so they hold even
        ' for a reused window.
        gfrmAdminMessages.FormBorderStyle = FormBorderStyle.Sizable
        gfrmAdminMessages.MinimizeBox = True
    End Sub

    Private Sub OpenMessageWindow()
        ' OrElse binds looser than And, so the test reads as administrator OrElse (has sub-users
        ' And normal user). A normal user with sub-users gets the admin message window, and one
        ' without sub-users gets the client window. And evaluates both sides, so CDbl always runs.
        If CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_ADMINISTRATOR OrElse _
            gobjUtilityLoginDetails.HasSubUsers And _
            (CDbl(gobjUtilityLoginDetails.UserType) = Constants.UserBean.USER_TYPE_NORMAL) Then
            Call OpenSendAdminMessages(Nothing)
        Else
            Call OpenClientMessages(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Open frmAdminMarginSummary
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">A EventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Private Sub mntMarginSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntMarginSummary.Click
        ' This follows the same single-window pattern as OpenGroupUsers.
        Call OpenMarginSummary(Nothing)
    End Sub

    ''' <summary>
    ''' Open frmAdminMarginSummary
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub OpenMarginSummary(ByVal pobjEvent As KeyEventArgs)
        ' When IsFormAlreadyOpen returns True, no second summary window is made.
        If (IsFormAlreadyOpen(GetType(frmAdminMarginSummary), True, False, False)) Then
        Else
            Dim lfrmAdminMarginSummary As New frmAdminMarginSummary()
            If gblnMDIChild Then
                lfrmAdminMarginSummary.MdiParent = Me
            End If
            lfrmAdminMarginSummary.Show()
        End If
    End Sub

    ''' <summary>
    ''' Open frmAdminTurnOverSummary
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">A EventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Private Sub mntTurnOverSummary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntTurnOverSummary.Click
        ' This follows the same single-window pattern as OpenMarginSummary.
        Call OpenAdminTurnOverSummary(Nothing)
    End Sub

    ''' <summary>
    ''' Open frmAdminTurnOverSummary
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub OpenAdminTurnOverSummary(ByVal pobjEvent As KeyEventArgs)
        ' When IsFormAlreadyOpen returns True, no second turnover window is made.
        If (IsFormAlreadyOpen(GetType(frmAdminTurnoverSummary), True, False, False)) Then
        Else
            Dim lfrmAdminTurnOverSummary As New frmAdminTurnoverSummary()
            If gblnMDIChild Then
                lfrmAdminTurnOverSummary.MdiParent = Me
            End If
            lfrmAdminTurnOverSummary.Show()
        End If
    End Sub

    ''' <summary>
    ''' Open frmClientMessages
    ''' </summary>
    ''' <param name="sender">The source of the event</param>
    ''' <param name="e">A EventArgs that contains the event data</param>
    ''' <remarks></remarks>
    Private Sub mnuClientMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClientMessages.Click
        ' This opens the same shared window as OpenMessageWindow does for users who are not
        ' administrators.
        Call OpenClientMessages(Nothing)
    End Sub

    ''' <summary>
    ''' Open frmClientMessages
    ''' </summary>
    ''' <param name="pobjEvent"></param>
    ''' <remarks></remarks>
    Private Sub OpenClientMessages(ByVal pobjEvent As KeyEventArgs)
        ' A single client message window is kept in gfrmClientMessages and reused, like the admin
        ' message window.
        If gfrmClientMessages Is Nothing Then
            gfrmClientMessages = New frmClientMessages()
        End If
        If gblnMDIChild Then
            gfrmClientMessages.MdiParent = Me
        End If
        gfrmClientMessages.WindowState = FormWindowState.Normal
        gfrmClientMessages.Show()
        gfrmClientMessages.Activate()

    End Sub

    ''' <summary>
    ''' Checks if window is present locally or is to be fetched from server
    ''' Calls get order functions to get order details
    ''' </summary>
    ''' <param name="plngOrderId">The order to be modified</param>
    ''' <remarks></remarks>
    Public Sub EditOrder(ByVal plngOrderId As Long)
        Dim lRhOrderType As RecordHelper
        ' Four slots are made for the server request, and only the first carries the order id.
        Dim strCols() As String = New String(3) {}
        Dim strVals() As String = New String(3) {}
        Dim strData As String
        strCols(0) = Constants.Orders.OE_ID
        strVals(0) = CStr(plngOrderId)
        ' The wait cursor is reset at the end of the method, or after the regular edit window has
        ' opened.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' FetchFromLocalDatabase decides whether the order's details come from the local
            ' tables or from the server.
            If FetchFromLocalDatabase(gobjUtilityLoginDetails.UserId, gobjUtilityLoginDetails.UserBackOfficeId) Then
                Dim lLDBOrder As LDB.Order
                lLDBOrder = New LDB.Order()
                ' The same lock as insertDataIntoTables is taken, so this read does not interleave
                ' with an insert on the shared connection.
                SyncLock gobjTransactionConn
                    ' The table is opened before GetPreEditOrderUsingOrderId is called to read the
                    ' order.
                    LDB.Order.OpenTable(gobjTransactionConn, gobjUtilityLoginDetails.UserId, Application.StartupPath, False)
                    strData = CType(lLDBOrder.GetPreEditOrderUsingOrderId(gobjTransactionConn, plngOrderId), String)

                End SyncLock
            Else
                strData = GetDataFromServer(Constants.Orders.SERVLET_NAME_PRE_EDIT_ORDER, strCols, strVals, False, Nothing, False, "")
            End If


        Catch ex As Exception
            ' After this error the method still goes on to parse strData, which is then Nothing.
            MessageBox.Show(ex.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        lRhOrderType = New RecordHelper(strData)
        ' The parsed reply is also kept in mobjEditOrderRH, so it stays available after this
        ' method returns.
        mobjEditOrderRH = lRhOrderType

        ' Only a first field of "0" opens an edit window. Any other reply ends the method with the
        ' cursor reset.
        If lRhOrderType.getField(0, 0) = "0" Then
            ' This check lies outside any Try, so a book type that is not numeric raises an
            ' exception to the caller. Book type 7 takes the auction path.
            If CDbl(lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_BookType)) = 7 Then  'auction
                Dim lfrmAuction As frmModifyAuction
                ' An auction edit window that is already open is closed first, and a fresh one is
                ' built. That means only one auction order is edited at a time.
                lfrmAuction = CType(GetHandleFormAlreadyOpen(GetType(frmModifyAuction)), frmModifyAuction)
                If Not lfrmAuction Is Nothing Then
                    If Not lfrmAuction.IsDisposed Then
                        lfrmAuction.Close()
                    End If
                End If
                lfrmAuction = Nothing
                lfrmAuction = New frmModifyAuction()
                ' The auction window is always made an MDI child here, whatever gblnMDIChild says.
                lfrmAuction.MdiParent = Me
                lfrmAuction.lblExchvalue.Text = gobjUtilityEMS.GetExchangeString(lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Source))
                lfrmAuction.lblSymbolDisplay.Text = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Symbol)
                lfrmAuction.lblSeriesDisplay.Text = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Series)
                lfrmAuction.lblAuctionNoDisplay.Text = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_AuctionNumber)
                lfrmAuction.txtQtyDisplay.Text = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Volume)
                lfrmAuction.txtPriceDisplay.Text = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Price)
                lfrmAuction.lblAuctionId.Text = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.AuctionBean.f_Id)
                lfrmAuction.ctlBackOfficeId.SetTxtBackOfficeId = lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_USBackOfficeId)
                ' The order id and row state are passed into the window, so it can tell which
                ' order it is changing.
                lfrmAuction.OrderId = CType(lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_Id), Long)
                lfrmAuction.OrderRowState = CType(lRhOrderType.getFieldByName(Constants.General.ROW_DATA_START, Constants.OrderBean.f_RowState), Long)
                ' The back office id is shown but locked, so it cannot be changed during the edit.
                lfrmAuction.ctlBackOfficeId.Enabled = False
                lfrmAuction.Show()
            Else  'regular order types
                Try
                    ' Errors raised while building the regular edit window are shown to the user
                    ' as well as written to debug output.
                    EditOrder(lRhOrderType)
                    Me.Cursor = Cursors.Default
                Catch lexcError As Exception
                    Debug.WriteLine("Error while opening the edit order window " & lexcError.Message)
                    MessageBox.Show(lexcError.Message, gstrMyTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
        End If
        ' This runs on every path that does not throw, so the cursor is reset even when no window
        ' opened.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Checks if window is present locally or is to be fetched from server
    ''' Calls get order functions to get order details
    ''' </summary>
    ''' <param name="pobjIBaseForm">The order to be modified</param>
    ''' <remarks></remarks>
    Public Sub EditOrder(ByRef pobjIBaseForm As IBaseForm)
        Dim lstrOrderID As String
        If Not pobjIBaseForm Is Nothing Then
            ' The order id is read from the calling form through its key map.
            lstrOrderID = CType(pobjIBaseForm.GetValue(KeyMaps.KeyMapConstants.ID), String)
        End If
        ' A missing, blank or non-numeric id does nothing. For example, "1024" opens order 1024,
        ' and for "12.5" CLng rounds to even, giving 12.
        If Not lstrOrderID Is Nothing AndAlso lstrOrderID.Trim.Length > 0 Then
            If IsNumeric(lstrOrderID) Then
                EditOrder(CLng(lstrOrderID))
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' This handler delegates to MinimizeMdiParent, which ignores its key event argument.
    ''' </summary>
    Private Sub mntMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntMinimize.Click
        MinimizeMdiParent(Nothing)
    End Sub

    Private Sub MinimizeMdiParent(ByVal pobjEvent As KeyEventArgs)
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' The buy, sell and add-script menu items each pass Nothing in place of a key event.
    ''' </summary>
    Private Sub mntBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntBuy.Click
        CMBuyOrder(Nothing)
    End Sub
    Private Sub mntSell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntSell.Click
        CMSellOrder(Nothing)
    End Sub
    Private Sub mntAddScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mntAddScript.Click
        AddNewScript(Nothing)
    End Sub

End Class
