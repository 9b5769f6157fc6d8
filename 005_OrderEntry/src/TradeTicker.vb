' Shows recent trade confirmations as a row of coloured panels on a Windows Forms status bar.
' TradeTickerController passes each raw trade message to TradeInfoRetriever. The retriever parses
' the message's records and fields, then looks up the matching order in the local orders table to
' get the symbol, series and side, and returns a TradeTickerData. The controller formats that into
' text and colours it from the shared settings in TradeTickerSettings. It keeps the latest entries
' in a queue and rebuilds one owner-drawn panel per entry, which the status bar's DrawItem event
' then paints from the same list by index.
Imports System.Drawing.Imaging
Imports Utilities.ScreensConstants
Imports Constants
Imports System.Drawing
Imports System.Data.SqlClient

Public Class TradeTickerController

#Region " Class Level Veriables Declaration "
    ''' <summary>
    ''' Snapshot of the queue, oldest first. The panel index passed to DrawItem is used as an index
    ''' into this list, so the list must be rebuilt whenever the panels are.
    ''' </summary>
    Private mobjTickerMessagesList As New ArrayList
    Private mobjTradeInfo As New TradeInfoRetriever
    Private mobjSbar As StatusBar
    ''' <summary>
    ''' Shared by all controller instances, so every ticker draws from the same trade history. After
    ''' each SetMessageOnTicker call it holds at most NoOfPanels entries.
    ''' </summary>
    Private Shared mobjTradeTickerQueue As New System.Collections.Queue
#End Region

#Region " Initialize Variables "

    ''' <summary>
    ''' The draw handler is attached only when a status bar is given.
    ''' </summary>
    Public Sub New(ByRef pobjSbar As StatusBar)
        mobjSbar = pobjSbar
        If Not mobjSbar Is Nothing Then
            AddHandler mobjSbar.DrawItem, AddressOf DrawMessagesOnSbPanel
        End If
    End Sub

#End Region

    Public Sub SetMessageOnTicker(ByVal pstrTradeMessage As String)
        Dim lstrSymbol As String
        Dim lstrSeries As String
        Dim llngTransactionCode As Long
        Dim lobjTickerdata As New TradeTickerData
        Dim lobjStringBuilder As New System.Text.StringBuilder

        Try
            ' Parse or lookup errors thrown by the retriever land in the Catch below, so a
            ' malformed message adds nothing to the ticker.
            lobjTickerdata = mobjTradeInfo.GetCurrentTradeInfo(gobjTransactionConn, gobjUtilityLoginDetails.UserId, pstrTradeMessage, llngTransactionCode, Nothing)
            If Not lobjTickerdata Is Nothing Then

                ' Builds text such as "ABC EQ 100 @ 25.50" from symbol, series, quantity and
                ' price.
                lobjStringBuilder.Append(lobjTickerdata.Symbol)
                lobjStringBuilder.Append(" ")
                lobjStringBuilder.Append(lobjTickerdata.Series)
                lobjStringBuilder.Append(" ")
                lobjStringBuilder.Append(lobjTickerdata.Quantity)
                lobjStringBuilder.Append(" @ ")
                lobjStringBuilder.Append(lobjTickerdata.Price)

                lobjTickerdata.TradeTickerMsg = lobjStringBuilder.ToString

                ' A side that is neither buy nor sell leaves MsgColor unchanged.
                If lobjTickerdata.BuySell = General.BUY_VALUE Then
                    lobjTickerdata.MsgColor = TradeTickerSettings.BuyColor
                ElseIf lobjTickerdata.BuySell = General.SELL_VALUE Then
                    lobjTickerdata.MsgColor = TradeTickerSettings.SellColor
                End If

                mobjTradeTickerQueue.Enqueue(lobjTickerdata)

                ' Drops the oldest entries until the queue fits the configured panel count. For
                ' example, with NoOfPanels "3", a fourth trade pushes out the first. CInt converts
                ' the stored text on every call.
                While mobjTradeTickerQueue.Count > CInt(TradeTickerSettings.NoOfPanels)
                    mobjTradeTickerQueue.Dequeue()
                End While

                ' Panels are discarded and recreated, one per queued entry, so panel i lines up
                ' with mobjTickerMessagesList(i).
                mobjSbar.Panels.Clear()
                mobjTickerMessagesList.Clear()
                ' AddRange enumerates the queue from oldest to newest, so the newest trade ends up
                ' in the last panel.
                mobjTickerMessagesList.AddRange(mobjTradeTickerQueue)

                Dim myStatusBarPanel As StatusBarPanel
                For Each obj As Object In mobjTickerMessagesList
                    myStatusBarPanel = New StatusBarPanel
                    ' Spring sizing shares the bar width among the panels. OwnerDraw makes the bar
                    ' raise DrawItem for each panel instead of drawing text itself.
                    myStatusBarPanel.AutoSize = StatusBarPanelAutoSize.Spring
                    myStatusBarPanel.Style = StatusBarPanelStyle.OwnerDraw
                    myStatusBarPanel.BorderStyle = StatusBarPanelBorderStyle.Sunken
                    mobjSbar.Panels.Add(myStatusBarPanel)
                Next
            End If
            lobjTickerdata = Nothing
            lobjStringBuilder = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error in SetMessageOnTicker:" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs once for each owner-drawn panel. sbdevent.Index picks the entry to paint, and the Font
    ''' is read late-bound from sender.
    ''' </summary>
    Public Sub DrawMessagesOnSbPanel(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs)
        Dim sbFrmtStr As New StringFormat
        Dim MyTextBrush As Color
        Dim tickerdata As TradeTickerData
        Try
            sbFrmtStr.Alignment = StringAlignment.Center
            sbFrmtStr.LineAlignment = StringAlignment.Center

            ' An index beyond the list throws here and is only logged.
            tickerdata = mobjTickerMessagesList(sbdevent.Index)
            ' MsgColor carries an ARGB integer as text. For example, the default buy value
            ' "-16776961" becomes opaque blue.
            Dim stbrsh As New SolidBrush(Color.FromArgb(CInt(tickerdata.MsgColor)))

            sbdevent.Graphics.DrawString(tickerdata.TradeTickerMsg, sender.Font, stbrsh, New RectangleF(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height), sbFrmtStr)
            ' A new format and brush are created on every paint, so both are disposed here.
            sbFrmtStr.Dispose()
            sbFrmtStr = Nothing
            stbrsh.Dispose()
            stbrsh = Nothing
        Catch ex As Exception
            Debug.WriteLine("Error in DrawMessagesOnSbPanel:" & ex.Message)
        End Try
    End Sub

End Class

''' <summary>
''' Ticker settings kept in shared fields, so every controller reads the same values.
''' </summary>
Public Class TradeTickerSettings

#Region " Class Level Veriables Declaration "
    Private Shared mblnShowTradeTicker As Boolean
    ''' <summary>
    ''' Colours are stored as the decimal text of an ARGB integer, which the controller turns back
    ''' into a colour with CInt and Color.FromArgb.
    ''' </summary>
    Private Shared mstrNoOfPanels, mstrBuyColor, mstrSellColor As String
#End Region

#Region " Initialize Variables "
    Public Const MaxPanelsAllowed As Integer = 10
    ''' <summary>
    ''' Defaults: buy is Color.Blue's ARGB (-16776961) and sell is Color.Red's (-65536), both stored
    ''' as text.
    ''' </summary>
    Shared Sub New()
        mstrBuyColor = System.Drawing.Color.Blue.ToArgb.ToString
        mstrSellColor = System.Drawing.Color.Red.ToArgb.ToString
    End Sub
#End Region

#Region " Class Level Properties Declaration "
    Public Shared Property ShowTradeTicker() As Boolean
        Get
            Return mblnShowTradeTicker
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTradeTicker = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text; SetMessageOnTicker converts it with CInt on each trade.
    ''' </summary>
    Public Shared Property NoOfPanels() As String
        Get
            Return mstrNoOfPanels
        End Get
        Set(ByVal Value As String)
            mstrNoOfPanels = Value
        End Set
    End Property

    Public Shared Property BuyColor() As String
        Get
            Return mstrBuyColor
        End Get
        Set(ByVal Value As String)
            mstrBuyColor = Value
        End Set
    End Property

    Public Shared Property SellColor() As String
        Get
            Return mstrSellColor
        End Get
        Set(ByVal Value As String)
            mstrSellColor = Value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Turns a raw trade message into TradeTickerData. It splits the message into records and fields
''' and enriches trade confirmations with the stored order row.
''' </summary>
Public Class TradeInfoRetriever
    ''' <summary>
    ''' Scratch arrays reused across calls. Both are cleared at the start of GetCurrentTradeInfo, so
    ''' a failed order lookup leaves GetFieldValue returning Nothing rather than a previous order's
    ''' value.
    ''' </summary>
    Private CurrentTrade() As String
    Private CurrentOrder() As String
    ''' <summary>
    ''' Download-type codes that may lead a message. Together with "0" they mark a header that is
    ''' stripped before parsing.
    ''' </summary>
    Private Const NO_TRADE_DOWNLOAD As Integer = 3
    Private Const DELTA_TRADE_DOWNLOAD As Integer = 4
    Private Const FULL_TRADE_DOWNLOAD As Integer = 5
    ''' <summary>
    ''' Number of order columns copied from the reader. CurrentOrder is sized one larger so the
    ''' columns land at positions 1 through 79.
    ''' </summary>
    Private Const NUMBER_OF_COLUMNS As Integer = 79

    Public Function GetCurrentTradeInfo(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByVal plngCount As Long, ByVal pobjCommand As System.Data.SqlClient.SqlCommand) As TradeTickerData
        Dim mDownloadType As Integer
        Dim mSeparator As Integer
        Dim mstrTradeMessage As String
        Dim mrecord(), fields() As String
        Dim mstrFields As String

        If Not (CurrentTrade Is Nothing) Then
            Array.Clear(CurrentTrade, 0, CurrentTrade.Length)
        End If
        If Not (CurrentOrder Is Nothing) Then
            Array.Clear(CurrentOrder, 0, CurrentOrder.Length)
        End If
        mstrTradeMessage = pstrTradeMessage
        ' If the message begins with a header code plus the column separator, everything up to and
        ' including the first record separator is dropped. A header with no record separator
        ' leaves an empty message, so the call returns Nothing.
        If mstrTradeMessage.StartsWith(CStr(NO_TRADE_DOWNLOAD) & StockConstants.COLUMNSEPARATOR) Or mstrTradeMessage.StartsWith(CStr(FULL_TRADE_DOWNLOAD) & StockConstants.COLUMNSEPARATOR) Or mstrTradeMessage.StartsWith(CStr(DELTA_TRADE_DOWNLOAD) & StockConstants.COLUMNSEPARATOR) Or mstrTradeMessage.StartsWith("0" & StockConstants.COLUMNSEPARATOR) Then
            mSeparator = mstrTradeMessage.IndexOf(StockConstants.RECORDSEPARATOR)
            If mSeparator >= 0 Then
                mstrTradeMessage = mstrTradeMessage.Substring(mSeparator + 1)
            Else
                mstrTradeMessage = ""
            End If
        End If

        Dim mlngTransaction As Integer
        Dim myExchange As Integer
        Dim myMarket As Integer
        Dim myToken As Long
        Dim myOrderId As Long
        Dim myOrderNumber As Long
        Dim myOEID As String
        Dim mrecords As New RecordSplitter.RecordHelper(mstrTradeMessage)
        Dim mobjTradeTickerData As TradeTickerData
        Dim mOEID1 As String
        Dim lintIndex As Integer
        Dim lintFieldIndex As Integer


        'Checking for records
        For i As Integer = 0 To mrecords.getRecords.Length - 1
            'Checking for fields in record
            If mrecords.getRecord(i).Length > 1 Then
                ' Field 0 picks the record kind.
                Select Case mrecords.getField(i, 0)
                    Case MessageIdentifiers.MESSAGE_TRADE_STREAM
                        ' Trade stream records only fill CurrentTrade with their first 55 fields.
                        ' No ticker data is built from them, and the loop continues.
                        ReDim CurrentTrade(54)
                        For fieldCounter As Integer = 0 To mrecords.getRecord(i).Length - 1
                            If fieldCounter <= 54 Then
                                CurrentTrade(fieldCounter) = mrecords.getField(i, fieldCounter)
                            End If
                        Next
                    Case Else
                        myOrderId = 0
                        ' Only confirmation records, recognised by field 1, yield ticker data.
                        ' Their numeric fields go through Integer.Parse and Long.Parse, which
                        ' throw on non-numeric text and end this call with an exception.
                        If mrecords.getField(i, 1) = CStr(StockConstants.TRADE_CONFIRMATION) Then
                            myExchange = Integer.Parse(mrecords.getField(i, 3))
                            myMarket = Integer.Parse(mrecords.getField(i, 4))
                            myToken = Long.Parse(mrecords.getField(i, 5))
                            myOrderNumber = Long.Parse(mrecords.getField(i, 11))
                            myOEID = mrecords.getField(i, 24)
                            mlngTransaction = CInt(Long.Parse(mrecords.getField(i, 1)))
                            ' myOrderId is 0 and is passed as the user id, so the order query
                            ' omits the user filter.
                            GetCurrentOrderInfo(pobjConnection, plngUserIdForConnection, myOrderId, myOrderNumber, myExchange, myMarket, myToken, mlngTransaction, myOEID, "")
                            ' Column 2 is non-Nothing only when the lookup found a row, because
                            ' the array was cleared earlier in this call. Otherwise the record is
                            ' skipped.
                            If Not (GetFieldValue(2) Is Nothing) Then
                                ReDim CurrentTrade(54)
                                CurrentTrade(0) = mrecords.getField(i, 0)
                                CurrentTrade(1) = mrecords.getField(i, 2)
                                CurrentTrade(2) = mrecords.getField(i, 3)
                                CurrentTrade(3) = mrecords.getField(i, 4)
                                ' Quantity and price come from the confirmation's fields 9 and 10.
                                ' Symbol, series and side come from the order row through
                                ' GetFieldValue. Because CurrentOrder is offset by one,
                                ' GetFieldValue(12) is reader column 11.
                                CurrentTrade(25) = mrecords.getField(i, 9)
                                CurrentTrade(26) = mrecords.getField(i, 10)
                                CurrentTrade(11) = GetFieldValue(12)
                                CurrentTrade(12) = GetFieldValue(13)
                                CurrentTrade(24) = GetFieldValue(24)
                                Dim objTickerData As New TradeTickerData
                                objTickerData.Price = LocalDbUtility.GetFormattedValue(CurrentTrade(26), DataType.DATA_TYPE_DOUBLE, 2, "")
                                objTickerData.Quantity = LocalDbUtility.GetStringValue(CurrentTrade(25))
                                objTickerData.Symbol = LocalDbUtility.GetStringValue(CurrentTrade(11))
                                objTickerData.Series = LocalDbUtility.GetStringValue(CurrentTrade(12))
                                objTickerData.BuySell = CurrentTrade(24)
                                ' Returns on the first confirmation whose order is found, and
                                ' later records are ignored.
                                Return objTickerData
                            End If
                        End If
                End Select
            End If
        Next
        ' Nothing when no record produces a confirmation with a found order, which includes an
        ' empty message.
        Return Nothing
    End Function

    Public Sub GetCurrentOrderInfo(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngUserId As Long, ByVal plngOrderNumber As Long, ByVal pintExchange As Integer, ByVal pintMarket As Integer, ByVal plngToken As Long, ByVal pintTransactionCode As Integer, ByVal pstrOEId As String, ByVal pstrRemarks As String)
        Dim SqlCmdCurrentOrder As SqlCommand
        Dim reader As SqlDataReader
        Dim mstrCmd As New System.Text.StringBuilder
        Dim ValueArray() As String = New String(8) {}
        Dim ValueArrayTemp() As String = New String(8) {}
        Dim lstrDateString As String
        Dim lstrArrString As String
        Dim llngArrDateColumnPosition As Long
        Dim llngResult As Long
        Dim llngNumeric As Long
        Dim llngNumericDateColumn As Long
        Dim AllOrders As RecordSplitter.RecordHelper
        Dim FieldValues() As String
        Dim llngColumnPosition As Long
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim larrFieldValue() As String

        Try
            '2)Check in the local database
            mstrCmd.Append("SELECT * FROM " & General.TABLE_ORDERS)
            mstrCmd.Append(" WHERE ")
            mstrCmd.Append(" UPPER(" & OrderBean.f_OrderNumber & ") = " & plngOrderNumber)
            mstrCmd.Append(" AND ")

            ' A zero or negative user id leaves the user out of the filter.
            If plngUserId > 0 Then
                mstrCmd.Append(OrderBean.f_UsId & " = " & plngUserId)
                mstrCmd.Append(" AND ")
            End If

            mstrCmd.Append(OrderBean.f_Source & " = " & CStr(pintExchange))
            mstrCmd.Append(" AND ")
            mstrCmd.Append(OrderBean.f_Market & " = " & CStr(pintMarket))
            mstrCmd.Append(" AND ")
            mstrCmd.Append(OrderBean.f_Token & " = " & plngToken)
            mstrCmd.Append(" ORDER BY ").Append(OrderBean.f_Id).Append(" DESC")
            SqlCmdCurrentOrder = pobjConnection.CreateCommand()
            SqlCmdCurrentOrder.CommandText = mstrCmd.ToString
            reader = SqlCmdCurrentOrder.ExecuteReader

            ' Only the first row, the one with the highest id, is copied.
            If reader.Read Then 'we have found an order matching the parameters
                Console.WriteLine("Found Order " & plngOrderNumber & " in LDB")

                ReDim CurrentOrder(NUMBER_OF_COLUMNS)
                ' Reader column n-1 goes to CurrentOrder(n), leaving index 0 unused. GetString
                ' throws on a null or non-string column, which sends control to the Catch.
                For columns As Integer = 1 To NUMBER_OF_COLUMNS
                    CurrentOrder(columns) = LocalDbUtility.GetStringValue(reader.GetString(columns - 1))
                Next

                ' Any remaining rows are read through before the reader is closed.
                If Not reader.IsClosed Then
                    Do While reader.Read
                    Loop
                    reader.Close()
                End If

                reader = Nothing
            Else
                If Not reader.IsClosed Then
                    Do While reader.Read
                    Loop
                    reader.Close()
                End If
                reader = Nothing
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in GetCurrentOrderInfo:" & ex.Message)
            ' On failure CurrentOrder is emptied, so GetFieldValue returns Nothing and the caller
            ' skips the record.
            If Not (CurrentOrder Is Nothing) Then
                Array.Clear(CurrentOrder, 0, CurrentOrder.Length)
            End If
            If Not reader Is Nothing AndAlso Not reader.IsClosed Then
                Do While reader.Read
                Loop
                reader.Close()
            End If
            reader = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Indexes into the one-based CurrentOrder, so 1 is the first result column. An out-of-range
    ''' index or a never-filled array gives Nothing.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String
        If Not (CurrentOrder Is Nothing) Then
            If CurrentOrder.Length > pintOrderField Then
                Return CurrentOrder(pintOrderField)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function

End Class
