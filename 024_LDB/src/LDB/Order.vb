Imports System.Text
Imports System.Data.SqlClient
Imports Constants
Imports Constants.General
Imports Constants.StockConstants
Imports Utilities.LocalDbUtilitySQL

Namespace LDB
''' <summary>
''' The slots of Order's current order. Slots 0 to 68 are the fields of an order stream line
''' (slot 0 the message id "50"), so a line is taken over as it comes; the slots after it hold what
''' the order book keeps beside the line. Each slot but 0 is a column of the Orders table, named
''' as the member.
''' </summary>
Public Enum ORDERS
    ORMessageIdentifier = 0
    ORTransactionCode = 1
    ORID = 2
    ORExchange = 3
    ORMarket = 4
    ORSegment = 5
    ORToken = 8
    ORInstrumentType = 11
    ORSymbol = 12
    ORSeries = 13
    ORExpiryDate = 14
    ORStrikePrice = 15
    OROptionType = 16
    ORUSBackOfficeId = 20
    ORUSID = 21
    OROrderNumber = 22
    ORBuySellIndicator = 24
    ORVolume = 25
    ORDisclosedVolume = 27
    ORBookType = 28
    ORProClientIndicator = 29
    ORFIELD1 = 30
    ORPrice = 31
    ORTriggerPrice = 32
    ORLogTime = 39
    ORGoodTillDate = 48
    ORAdminUSBackOfficeId = 58
    ORRemarks = 59
    ORErrorMessage = 68
    ORVolumeRemaining = 69
    ORNSEToken = 70
    ORBSEToken = 71
End Enum

''' <summary>
''' The orders of the local database (LDB mode): each order stream message replaces the stored row
''' of its order, is told to the main window through OrderMessage and is kept in
''' OrderTradeMessages. Trade reads the order of a trade confirmation back through
''' SetCurrentOrderUsingOrderNumber and GetFieldValue.
''' </summary>
Public Class Order

    ''' <summary>
    ''' The names Trade reads an order's fields by.
    ''' </summary>
    Public Enum OMSE3GORDERS
        OMNSEToken = ORDERS.ORNSEToken
        OMBSEToken = ORDERS.ORBSEToken
        OMISIN = ORDER_SLOTS + 1
        OMIdentifier = ORDER_SLOTS + 2
        OMInstrumentType = ORDERS.ORInstrumentType
        OMSymbol = ORDERS.ORSymbol
        OMSeries = ORDERS.ORSeries
        OMExpiryDate = ORDERS.ORExpiryDate
        OMStrikePrice = ORDERS.ORStrikePrice
        OMOptionType = ORDERS.OROptionType
        OMSegment = ORDERS.ORSegment
        OMBuySellIndicator = ORDERS.ORBuySellIndicator
        OMBrokerId = ORDER_SLOTS + 3
        OMTraderId = ORDER_SLOTS + 4
        OMOriginalVolume = ORDERS.ORVolume
        OMOriginalDisclosedVolume = ORDERS.ORDisclosedVolume
        OMAdminUsId = ORDER_SLOTS + 5
        OMAdminUSBackOfficeId = ORDERS.ORAdminUSBackOfficeId
    End Enum

    ''' <summary>
    ''' The last slot with a column. ISIN, identifier, broker, trader and admin user id are not in
    ''' the order stream, so their slots (after this one) stay empty.
    ''' </summary>
    Private Const ORDER_SLOTS As Integer = ORDERS.ORBSEToken
    Private Const ORDER_STREAM_FIELDS As Integer = ORDERS.ORErrorMessage

    Public Event OrderMessage(ByVal pobjMessages As Microsoft.VisualBasic.Collection, ByVal pstrColor() As String)

    Public Shared mstrAppPath As String
    ''' <summary>
    ''' Day 1 of a good-till-days validity (OrderMessageProcessor).
    ''' </summary>
    Public Shared SERVER_DATE As Date

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    Private mobjMessages As Microsoft.VisualBasic.Collection
    Private CurrentOrder() As String

    Public WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' Nothing when no order is loaded or the slot is out of range.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintOrderField As Integer) As String
        If CurrentOrder Is Nothing OrElse pintOrderField >= CurrentOrder.Length Then Return Nothing
        Return CurrentOrder(pintOrderField)
    End Function

    Private Shared Function IsStringSlot(ByVal pintSlot As Integer) As Boolean
        Select Case pintSlot
            Case ORDERS.ORInstrumentType, ORDERS.ORSymbol, ORDERS.ORSeries, ORDERS.OROptionType, ORDERS.ORUSBackOfficeId, _
                 ORDERS.ORFIELD1, ORDERS.ORAdminUSBackOfficeId, ORDERS.ORRemarks, ORDERS.ORErrorMessage
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' The column slots in table order.
    ''' </summary>
    Private Shared Function GetSlots() As ORDERS()
        Dim lobjSlots As New ArrayList
        For Each lintSlot As ORDERS In [Enum].GetValues(GetType(ORDERS))
            If lintSlot <> ORDERS.ORMessageIdentifier Then lobjSlots.Add(lintSlot)
        Next
        Return CType(lobjSlots.ToArray(GetType(ORDERS)), ORDERS())
    End Function

    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lstrQuery As New StringBuilder
        lstrQuery.Append("CREATE TABLE ").Append(TABLE_ORDERS).Append(" ( ")
        For Each lintSlot As ORDERS In GetSlots()
            If lintSlot <> ORDERS.ORTransactionCode Then lstrQuery.Append(", ")
            lstrQuery.Append(lintSlot.ToString)
            If lintSlot = ORDERS.ORID Then
                lstrQuery.Append(" bigint PRIMARY KEY")
            ElseIf IsStringSlot(lintSlot) Then
                lstrQuery.Append(" varchar(254)")
            Else
                lstrQuery.Append(" bigint")
            End If
        Next
        lstrQuery.Append(" )")
        Return CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrQuery.ToString, DATABASE_TRANSACTION, TABLE_ORDERS)
    End Function

    ''' <summary>
    ''' With pblnCheckTable False nothing is checked and True is returned. Otherwise the connection
    ''' is opened when Nothing (ByRef, so the caller receives it) and the table created if missing.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "")
                If pobjConnection Is Nothing Then Return False
                If Not DoesTableExist(TABLE_ORDERS, pobjConnection) Then Return CreateTable(pobjConnection, plngUserIdForConnection)
            End If
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in Order.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    Public Function SetOrder(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrOrderMessage As String) As Boolean
        Return SetOrder(pobjConnection, plngUserIdForConnection, pstrOrderMessage, 0)
    End Function

    ''' <summary>
    ''' Stores each order record ("50") of a stream line or of a delta download reply (whose header
    ''' record is skipped), then raises OrderMessage with the message lines built. A rejected
    ''' modification or cancellation leaves the stored order as it was.
    ''' </summary>
    Public Function SetOrder(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrOrderMessage As String, ByRef plngCount As Long) As Boolean
        Dim lobjRecordHelper As New RecordSplitter.RecordHelper(pstrOrderMessage)
        Dim lobjProcessor As OrderMessageProcessor
        Dim lstrMessage As String
        Dim lintField As Integer
        SyncLock Me
            mobjMessages = New Microsoft.VisualBasic.Collection
            Try
                For lintRecord As Integer = 0 To lobjRecordHelper.numberOfRecords - 1
                    If lobjRecordHelper.getField(lintRecord, 0) = MessageIdentifiers.MESSAGE_ORDER_STREAM Then
                        ReDim CurrentOrder(ORDER_SLOTS)
                        For lintField = 0 To Math.Min(lobjRecordHelper.getRecord(lintRecord).Length - 1, ORDER_STREAM_FIELDS)
                            CurrentOrder(lintField) = lobjRecordHelper.getField(lintRecord, lintField)
                        Next
                        Select Case CInt(CurrentOrder(ORDERS.ORTransactionCode))
                            Case ORDER_MODIFICATION_REJECTION, ORDER_CANCELLATION_REJECTION
                            Case Else
                                SaveOrder(pobjConnection)
                        End Select
                        plngCount = plngCount + 1

                        lobjProcessor = New OrderMessageProcessor
                        lobjProcessor.SetOrderMessage(CurrentOrder)
                        lstrMessage = lobjProcessor.GetMessage
                        If lstrMessage <> "" Then
                            mobjMessages.Add(lstrMessage)
                            OrderTradeMessage.OpenTable(pobjConnection, plngUserIdForConnection, mstrAppPath, False)
                            Call New OrderTradeMessage().InsertOrderTradeMessage(pobjConnection, plngUserIdForConnection, CurrentOrder, lstrMessage, Nothing)
                        End If
                    End If
                Next
                If mobjMessages.Count > 0 Then RaiseEvent OrderMessage(mobjMessages, Nothing)
                Return True
            Catch ex As Exception
                Debug.WriteLine("Error in SetOrder : " & ex.Message)
                Return False
            End Try
        End SyncLock
    End Function

    ''' <summary>
    ''' Replaces the stored row of CurrentOrder's ORID. The volume remaining is the order's volume
    ''' until it is cancelled or rejected; the NORVEVO or BSE token is the token of that exchange.
    ''' </summary>
    Private Sub SaveOrder(ByRef pobjConnection As SqlConnection)
        Dim lobjCommand As SqlCommand
        Dim lstrColumns As New StringBuilder
        Dim lstrValues As New StringBuilder
        Dim lstrValue As String

        Select Case CInt(CurrentOrder(ORDERS.ORTransactionCode))
            Case ORDER_CANCELLATION_CONFIRMATION, ORDER_ENTRY_REJECTION
                CurrentOrder(ORDERS.ORVolumeRemaining) = "0"
            Case Else
                CurrentOrder(ORDERS.ORVolumeRemaining) = CurrentOrder(ORDERS.ORVolume)
        End Select
        CurrentOrder(ORDERS.ORNSEToken) = IIf(CurrentOrder(ORDERS.ORExchange) = EX_NORVEVO_VALUE, CurrentOrder(ORDERS.ORToken), "0")
        CurrentOrder(ORDERS.ORBSEToken) = IIf(CurrentOrder(ORDERS.ORExchange) = EX_BSE_VALUE, CurrentOrder(ORDERS.ORToken), "0")

        lobjCommand = pobjConnection.CreateCommand
        For Each lintSlot As ORDERS In GetSlots()
            If lstrColumns.Length > 0 Then
                lstrColumns.Append(", ")
                lstrValues.Append(", ")
            End If
            lstrColumns.Append(lintSlot.ToString)
            lstrValues.Append("@").Append(lintSlot.ToString)
            lstrValue = CurrentOrder(lintSlot)
            If lstrValue Is Nothing OrElse lstrValue.Trim = "" OrElse (Not IsStringSlot(lintSlot) AndAlso Not IsNumeric(lstrValue)) Then
                lobjCommand.Parameters.AddWithValue("@" & lintSlot.ToString, DBNull.Value)
            ElseIf IsStringSlot(lintSlot) Then
                lobjCommand.Parameters.AddWithValue("@" & lintSlot.ToString, lstrValue.Trim)
            Else
                lobjCommand.Parameters.AddWithValue("@" & lintSlot.ToString, CLng(lstrValue))
            End If
        Next
        lobjCommand.CommandText = "DELETE FROM " & TABLE_ORDERS & " WHERE " & ORDERS.ORID.ToString & " = @" & ORDERS.ORID.ToString & "; " & _
                                  "INSERT INTO " & TABLE_ORDERS & " ( " & lstrColumns.ToString & " ) VALUES ( " & lstrValues.ToString & " )"
        lobjCommand.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Loads the stored order of this order number, exchange, market and token, or when there is
    ''' none, the order whose ORID is the order entry id pstrOEId. plngLastIndex receives its ORID.
    ''' With no such order the current order is Nothing. The transaction code, the remark and the
    ''' flag are the trade's and do not change which order is meant.
    ''' </summary>
    Public Sub SetCurrentOrderUsingOrderNumber(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef plngLastIndex As Long, _
                                               ByVal plngOrderNumber As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal plngToken As Long, _
                                               ByVal pintTransactionCode As Integer, ByVal pstrOEId As String, ByVal pstrRemarks As String, ByVal pblnTradeConfirmation As Boolean)
        Dim lobjCommand As SqlCommand = pobjConnection.CreateCommand
        lobjCommand.CommandText = "SELECT * FROM " & TABLE_ORDERS & " WHERE " & ORDERS.OROrderNumber.ToString & " = @OrderNumber AND " & _
                                  ORDERS.ORExchange.ToString & " = @Exchange AND " & ORDERS.ORMarket.ToString & " = @Market AND " & ORDERS.ORToken.ToString & " = @Token"
        lobjCommand.Parameters.AddWithValue("@OrderNumber", plngOrderNumber)
        lobjCommand.Parameters.AddWithValue("@Exchange", pintExchangeId)
        lobjCommand.Parameters.AddWithValue("@Market", pintMarketId)
        lobjCommand.Parameters.AddWithValue("@Token", plngToken)
        If Not ReadOrder(lobjCommand) AndAlso IsNumeric(pstrOEId) Then
            lobjCommand = pobjConnection.CreateCommand
            lobjCommand.CommandText = "SELECT * FROM " & TABLE_ORDERS & " WHERE " & ORDERS.ORID.ToString & " = @Id"
            lobjCommand.Parameters.AddWithValue("@Id", CLng(pstrOEId))
            ReadOrder(lobjCommand)
        End If
        If Not CurrentOrder Is Nothing Then plngLastIndex = CLng(CurrentOrder(ORDERS.ORID))
    End Sub

    ''' <summary>
    ''' Loads the first row the command selects into CurrentOrder, slot 0 holding "50"; False and
    ''' CurrentOrder Nothing when there is none.
    ''' </summary>
    Private Function ReadOrder(ByVal pobjCommand As SqlCommand) As Boolean
        Dim lobjReader As SqlDataReader = pobjCommand.ExecuteReader
        CurrentOrder = Nothing
        Try
            If lobjReader.Read Then
                ReDim CurrentOrder(ORDER_SLOTS + 5)
                CurrentOrder(ORDERS.ORMessageIdentifier) = MessageIdentifiers.MESSAGE_ORDER_STREAM
                For Each lintSlot As ORDERS In GetSlots()
                    CurrentOrder(lintSlot) = GetStringValue(lobjReader.Item(lintSlot.ToString))
                Next
                Return True
            End If
            Return False
        Finally
            lobjReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' The stored order in the reply form of the pre-edit servlet: "0||" then a record of column
    ''' names and a record of their values.
    ''' </summary>
    Public Function GetPreEditOrderUsingOrderId(ByRef pobjConnection As SqlConnection, ByVal plngOrderId As Long) As String
        Dim lobjCommand As SqlCommand = pobjConnection.CreateCommand
        Dim lstrNames As New StringBuilder
        Dim lstrValues As New StringBuilder
        lobjCommand.CommandText = "SELECT * FROM " & TABLE_ORDERS & " WHERE " & ORDERS.ORID.ToString & " = @Id"
        lobjCommand.Parameters.AddWithValue("@Id", plngOrderId)
        If Not ReadOrder(lobjCommand) Then Return "1|Order Does Not Exists in LDB|"
        For Each lintSlot As ORDERS In GetSlots()
            lstrNames.Append(lintSlot.ToString).Append(COLUMNSEPARATOR)
            lstrValues.Append(CurrentOrder(lintSlot)).Append(COLUMNSEPARATOR)
        Next
        Return "0" & COLUMNSEPARATOR & COLUMNSEPARATOR & RECORDSEPARATOR & lstrNames.ToString & RECORDSEPARATOR & lstrValues.ToString
    End Function

    Private Shared Function ExecuteScalarQuery(ByRef pobjConnection As SqlConnection, ByVal pstrQuery As String) As Object
        Dim lobjCommand As SqlCommand = pobjConnection.CreateCommand
        lobjCommand.CommandText = pstrQuery
        Return lobjCommand.ExecuteScalar
    End Function

    Private Shared Function GetOpenOrdersClause() As String
        Return ORDERS.ORTransactionCode.ToString & " IN ( " & ORDER_ENTRY_CONFIRMATION & ", " & ORDER_PRICE_CONFIRMATION & ", " & _
               ORDER_MODIFICATION_CONFIRMATION & ", " & ORDER_MIRAGE & " ) AND " & ORDERS.ORVolumeRemaining.ToString & " > 0"
    End Function

    ''' <summary>
    ''' True when a stored order is confirmed and still has volume remaining.
    ''' </summary>
    Public Shared Function AreThereAnyPendingOrders(ByRef pobjConnection As SqlConnection) As Boolean
        Try
            Return CLng(ExecuteScalarQuery(pobjConnection, "SELECT COUNT(1) FROM " & TABLE_ORDERS & " WHERE " & GetOpenOrdersClause())) > 0
        Catch ex As Exception
            Debug.WriteLine("Error in AreThereAnyPendingOrders : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The stored ORIDs joined by commas, for an IN list; "0" (no order) when there are none.
    ''' </summary>
    Public Shared Function GetOrderIdsToBeDisplayed(ByRef pobjConnection As SqlConnection) As String
        Dim lobjCommand As SqlCommand = pobjConnection.CreateCommand
        Dim lobjReader As SqlDataReader
        Dim lstrIds As New StringBuilder("0")
        lobjCommand.CommandText = "SELECT " & ORDERS.ORID.ToString & " FROM " & TABLE_ORDERS
        lobjReader = lobjCommand.ExecuteReader
        Try
            While lobjReader.Read
                lstrIds.Append(",").Append(CStr(lobjReader.GetValue(0)))
            End While
        Finally
            lobjReader.Close()
        End Try
        Return lstrIds.ToString
    End Function

    ''' <summary>
    ''' The highest stored ORID, 0 when there is none.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        Dim lobjResult As Object = ExecuteScalarQuery(pobjConnection, "SELECT MAX(" & ORDERS.ORID.ToString & ") FROM " & TABLE_ORDERS)
        If lobjResult Is Nothing OrElse lobjResult Is DBNull.Value Then Return 0
        Return CLng(lobjResult)
    End Function

    ''' <summary>
    ''' Asks the server for the orders after pstrStartOrderIndex in batches of gintDeltaBatchSize
    ''' and stores each batch, as Trade.PerformDeltaDownload does for trades. True once a batch is
    ''' accepted; False, and the download ends, when a batch cannot be stored.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartOrderIndex As String, ByRef plngCount As Long) As Boolean
        Dim lstrParameterNames() As String = {OrderBean.f_Id, PARAMDELTABATCHSIZE}
        Dim lstrParameterValues() As String = {pstrStartOrderIndex, CStr(gintDeltaBatchSize)}
        Dim lstrResult As String
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lblnReturnValue As Boolean = False
        Dim lintTries As Integer = gintDeltaMaxTries
        Do
            Try
                lstrResult = pobjGetDataForStocks.GetDataFromServer(OrderConstants.URL_DELTA_DOWNLOAD_ORDERS, lstrParameterNames, lstrParameterValues, False, Nothing)
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
                If lobjRecordHelper.getField(0, 0) <> "0" Then Return lblnReturnValue
                If Not SetOrder(pobjConnection, plngUserId, lstrResult, plngCount) Then Return False
                lblnReturnValue = True
                lintTries = gintDeltaMaxTries
                If gintDeltaBatchSize = 0 OrElse CInt(lobjRecordHelper.getField(0, 2)) < gintDeltaBatchSize Then Return True
                lstrParameterValues(0) = CStr(GetMAXId(pobjConnection))
            Catch ex As Exception
                Debug.WriteLine("Error in Order.PerformDeltaDownload : " & ex.Message)
                lintTries = lintTries - 1
                If lintTries <= 0 Then Return lblnReturnValue
            End Try
        Loop
    End Function

End Class
End Namespace
