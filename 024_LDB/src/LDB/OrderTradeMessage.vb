Imports System.Data.SqlClient
Imports Constants
Imports Constants.General
Imports Utilities.LocalDbUtilitySQL

Namespace LDB
''' <summary>
''' The order and trade message lines of the local database (table OrderTradeMessages), which
''' frmListOrderTradeMessages lists. Each line is stored with the account, exchange, market,
''' segment and side of the order or trade it tells of.
''' </summary>
Public Class OrderTradeMessage

    ''' <summary>
    ''' With pblnCheckTable False nothing is checked and True is returned. Otherwise the connection
    ''' is opened when Nothing (ByRef, so the caller receives it) and the table created if missing.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try
            If pblnCheckTable Then
                If pobjConnection Is Nothing Then OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, pstrAppPath, "")
                If pobjConnection Is Nothing Then Return False
                Return CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, _
                    "CREATE TABLE " & TABLE_ORDER_TRADE_MESSAGES & " ( " & OrderTradeMessages.f_OTMID & " bigint IDENTITY(1,1) PRIMARY KEY, " & _
                    OrderTradeMessages.f_OTMUSBackOfficeId & " varchar(30), " & OrderTradeMessages.f_OTMExchangeId & " int, " & _
                    OrderTradeMessages.f_OTMMarketId & " int, " & OrderTradeMessages.f_OTMSegmentId & " int, " & _
                    OrderTradeMessages.f_OTMBuySell & " int, " & OrderTradeMessages.f_OTMMessageType & " varchar(1), " & _
                    OrderTradeMessages.f_OTMMessage & " varchar(1000), " & OrderTradeMessages.f_OTMRowState & " int )", _
                    DATABASE_TRANSACTION, TABLE_ORDER_TRADE_MESSAGES)
            End If
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in OrderTradeMessage.OpenTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' pstrCurrent is a trade laid out by Trade.TRADES (slot 0 "51", type "T") or an order laid out
    ''' by ORDERS (type "O"). The insert joins the transaction of pobjCommand when one is given.
    ''' </summary>
    Public Function InsertOrderTradeMessage(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCurrent() As String, ByVal pstrMessage As String, ByRef pobjCommand As SqlCommand) As Boolean
        Dim lobjCommand As SqlCommand
        Dim lblnTrade As Boolean = (pstrCurrent(0) = MessageIdentifiers.MESSAGE_TRADE_STREAM)
        Try
            lobjCommand = pobjConnection.CreateCommand
            If Not pobjCommand Is Nothing Then lobjCommand.Transaction = pobjCommand.Transaction
            lobjCommand.CommandText = "INSERT INTO " & TABLE_ORDER_TRADE_MESSAGES & " ( " & OrderTradeMessages.f_OTMUSBackOfficeId & ", " & _
                OrderTradeMessages.f_OTMExchangeId & ", " & OrderTradeMessages.f_OTMMarketId & ", " & OrderTradeMessages.f_OTMSegmentId & ", " & _
                OrderTradeMessages.f_OTMBuySell & ", " & OrderTradeMessages.f_OTMMessageType & ", " & OrderTradeMessages.f_OTMMessage & ", " & _
                OrderTradeMessages.f_OTMRowState & " ) VALUES ( @BackOfficeId, @Exchange, @Market, @Segment, @BuySell, @Type, @Message, 1 )"
            If lblnTrade Then
                lobjCommand.Parameters.AddWithValue("@BackOfficeId", pstrCurrent(Trade.TRADES.TRUSBackOfficeId))
                lobjCommand.Parameters.AddWithValue("@Exchange", CInt(pstrCurrent(Trade.TRADES.TRExchange)))
                lobjCommand.Parameters.AddWithValue("@Market", CInt(pstrCurrent(Trade.TRADES.TRMarket)))
                lobjCommand.Parameters.AddWithValue("@Segment", CInt(pstrCurrent(Trade.TRADES.TRSegment)))
                lobjCommand.Parameters.AddWithValue("@BuySell", CInt(pstrCurrent(Trade.TRADES.TRBuySellIndicator)))
                lobjCommand.Parameters.AddWithValue("@Type", "T")
            Else
                lobjCommand.Parameters.AddWithValue("@BackOfficeId", pstrCurrent(ORDERS.ORUSBackOfficeId))
                lobjCommand.Parameters.AddWithValue("@Exchange", CInt(pstrCurrent(ORDERS.ORExchange)))
                lobjCommand.Parameters.AddWithValue("@Market", CInt(pstrCurrent(ORDERS.ORMarket)))
                lobjCommand.Parameters.AddWithValue("@Segment", CInt(pstrCurrent(ORDERS.ORSegment)))
                lobjCommand.Parameters.AddWithValue("@BuySell", CInt(pstrCurrent(ORDERS.ORBuySellIndicator)))
                lobjCommand.Parameters.AddWithValue("@Type", "O")
            End If
            lobjCommand.Parameters.AddWithValue("@Message", pstrMessage)
            lobjCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Debug.WriteLine("Error in InsertOrderTradeMessage : " & ex.Message)
            Return False
        End Try
    End Function

End Class
End Namespace
