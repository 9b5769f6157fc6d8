' Creates, on a SQL Server connection, any of the three net-position views that are missing.
' VVNetPosition combines MarginPositions with StartOfDayPositions and with the last trade price
' from currentmarketbyprice; the other two views total VVNetPosition per instrument and per
' client. CheckViews is the entry point: it uses the given connection or opens one, asks
' DoesViewExist about each view in a fixed order, and calls CreateView for each view that is
' missing. CreateView picks the CREATE VIEW text for one view name and runs it. CheckViews catches
' every exception, CreateView catches those raised while running the command, and both report a
' failure by returning False.
Imports System
Imports Finisar.SQLite
Imports System.Data.SqlClient
Imports Constants.General
Imports LDB.MarginPosition
Imports Utilities.LocalDbUtilitySQL

Namespace LDB
''' <summary>
''' Creates, when missing, the three net-position views over MarginPositions, StartOfDayPositions
''' and currentmarketbyprice.
''' </summary>
Public Class NetPositions

    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Creates any of the three net-position views that are missing. pintRecordType 0 handles all
    ''' three. A view's id limits creation to that view and returns its CreateView result as soon as
    ''' that view is found missing. Returns True without touching the database when pblnCheckTable
    ''' is False.
    ''' </summary>
    Public Shared Function CheckViews(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrAppPath As String, Optional ByVal pintRecordType As Integer = 0, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        ' Set to True once a connection is available, then ANDed with each CreateView result, so a
        ' single failed creation makes the final result False.
        Dim lblnCheckTableValue As Boolean
        ' Incremented once for each view check, whether the view was missing or already present.
        Dim lintCount As Integer

        Try
            If pblnCheckTable = True Then

                ' pobjConnection is ByRef, so a connection opened here is handed back to the
                ' caller.
                If pobjConnection Is Nothing Then OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, pstrAppPath, "")
                ' If the reference is still Nothing after the attempt to open it, no view is
                ' checked and control falls through to the Return False below.
                If Not (pobjConnection Is Nothing) Then
                    lintCount = 0
                    lblnCheckTableValue = True
                    ' VVNetPosition is checked first because the script-wise and client-wise views
                    ' select from it, and creating them before it exists fails.
                    If Not DoesViewExist(VIEW_VVNETPOSITON, pobjConnection) Then
                        ' When pintRecordType is another view's id, a missing view here is neither
                        ' created nor returned on, and checking moves on to the next view.
                        If pintRecordType = 0 OrElse pintRecordType = VIEW_VVNETPOSITON_ID Then
                            ' If this creation fails, creating either of the later views also
                            ' fails, because both select from this view.
                            lblnCheckTableValue = CreateView(pobjConnection, VIEW_VVNETPOSITON) AndAlso lblnCheckTableValue
                        End If
                        ' Counted even when the record type left the view uncreated, so a skipped
                        ' view still raises lintCount.
                        lintCount += 1
                        ' Returning here skips the checks of the later views.
                        If pintRecordType = VIEW_VVNETPOSITON_ID Then Return lblnCheckTableValue
                    Else
                        ' A view that already exists is counted and left as it is, and its CREATE
                        ' VIEW is not run again, so a changed query in CreateView only reaches
                        ' databases where that view is still missing.
                        lintCount += 1

                    End If
                    ' Example: pintRecordType is this view's id and VVNetPosition is missing. The
                    ' check above does not create VVNetPosition, so CreateView here fails because
                    ' the view it selects from is absent, and the method returns False.
                    If Not DoesViewExist(VIEW_VVSCRIPTWISENETPOSITION, pobjConnection) Then
                        If pintRecordType = 0 OrElse pintRecordType = VIEW_VVSCRIPTWISENETPOSITION_ID Then
                            ' CreateView is the left operand, so it still runs after an earlier
                            ' failure has set the flag to False; with the operands swapped,
                            ' AndAlso would skip the creation.
                            lblnCheckTableValue = CreateView(pobjConnection, VIEW_VVSCRIPTWISENETPOSITION) AndAlso lblnCheckTableValue
                        End If
                        lintCount += 1
                        If pintRecordType = VIEW_VVSCRIPTWISENETPOSITION_ID Then Return lblnCheckTableValue
                    Else
                        lintCount += 1

                    End If
                    If Not DoesViewExist(VIEW_VVCLIENTWISENETPOSITION, pobjConnection) Then
                        ' An id that is neither 0 nor one of the three view ids creates nothing,
                        ' and the method still returns True even when views are missing.
                        If pintRecordType = 0 OrElse pintRecordType = VIEW_VVCLIENTWISENETPOSITION_ID Then
                            lblnCheckTableValue = CreateView(pobjConnection, VIEW_VVCLIENTWISENETPOSITION) AndAlso lblnCheckTableValue
                        End If
                        lintCount += 1
                        If pintRecordType = VIEW_VVCLIENTWISENETPOSITION_ID Then Return lblnCheckTableValue
                    Else
                        lintCount += 1

                    End If
                    ' Every path through the three checks adds one, so the count is 3 here. The
                    ' flag is then returned: True when each view was already present or was
                    ' created successfully.
                    If lintCount = 3 Then
                        Return lblnCheckTableValue
                    End If
                End If
                ' Reached when no connection could be opened.
                Return False
            Else
                Return True
            End If
        Catch objException As Exception
            ' Any exception, including one from opening the connection, goes only to the debug
            ' output and gives False.
            System.Diagnostics.Debug.WriteLine("Error in CreateTable : " & objException.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs the CREATE VIEW statement for one of the three known view names on the given connection
    ''' and returns True on success.
    ''' </summary>
    Public Shared Function CreateView(ByVal pobjConnection As SqlConnection, ByVal pstrViewName As String) As Boolean
        ' Declared without a value, so if CreateCommand throws, the Finally block finds Nothing
        ' and skips the clearing.
        Dim lcmdToCreateView As SqlCommand
        ' Ends up holding one CREATE VIEW statement, or stays empty. The VVNetPosition statement
        ' reads segments 1, 3, 4 and 6 from the deposit columns, and segments 2, 5, 1 and 4 from
        ' the trading-limit columns. The segment 3, segment 4 and 6, and segment 2 and 5 branches
        ' subtract the start-of-day figures from their buy and sell columns. The last branch does
        ' not join StartOfDayPositions and reports zeros for those figures. Only the segment 2 and
        ' 5 branch takes abs of TotalNetAmount, and it divides the last trade price by 100 when
        ' MPEXID is 7 and MPMARKETID is 4.
        Dim lstrQuery As String
        ' The fragments are joined with no separator, so the leading and trailing spaces inside
        ' them are what keep keywords such as UNION, FROM and WHERE apart from the text before
        ' them.
        lstrQuery = ""
        ' Names are compared after trimming and upper-casing, so case and surrounding spaces in
        ' the caller's name do not matter. A name matching none of the three leaves lstrQuery
        ' empty, so running the command throws and the method returns False.
        Dim lstrViewName As String = (pstrViewName.Trim).ToUpper

        ' Worked example for a segment 1 deposit row: buy 100 for 10000, sell 40 for 4400, last
        ' trade price 105 and MPProfitLoss 0 give NetQuantity 60, MTMQty -60 and MTM (4400 -
        ' 10000) - (-60 * 105) - 0 = 700; with a start-of-day net of 20, TotalNetQuantity is 80.
        ' If no currentmarketbyprice row matches, the price is NULL and so is MTM. Equal buy and
        ' sell quantities give MTM 0. In the segment 1 and 3 branches, a row without a
        ' start-of-day match needs positive deposit quantities, since comparisons with NULL fail.
        If lstrViewName = VIEW_VVNETPOSITON.ToUpper Then
            ' Five SELECTs joined by UNION, which also drops rows that are equal in every column.
            ' A segment 1 row can appear twice: from the deposit columns as intraday 'Y' and from
            ' the trading-limit columns as 'N'. A segment 4 row likewise appears in both the
            ' deposit and the trading-limit branches, both as 'N'.
            lstrQuery = "CREATE view VVNetPosition as " & _
                    " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                    " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                    " MPSERIES AS Series, " & _
                    " MPExpiryDate AS ExpiryDate, " & _
                    " MPStrikePrice AS StrikePrice, " & _
                    " MPOptionType AS OptionType, " & _
                    " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                    " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                    " MPBuyDepositQuantity AS BuyQuantity, " & _
                    " MPBuyDepositAmount AS BuyAmount, " & _
                    " MPSellDepositQuantity AS SellQuantity, " & _
                    " MPSellDepositAmount AS SellAmount, " & _
                    " MPBuyDepositQuantity - MPSellDepositQuantity AS NetQuantity, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount AS NetAmount, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                    " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                    " MPBuyDepositQuantity - MPSellDepositQuantity + ISNULL(SDNetQuantity, 0) AS TotalNetQuantity, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount + ISNULL(SDNetAmount, 0) AS TotalNetAmount, " & _
                    " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then ((MPSellDepositAmount - MPBuyDepositAmount ) - (MPSellDepositQuantity - MPBuyDepositQuantity )*CMBPLastTradePrice) -MPProfitLoss else 0 end MTM, " & _
                    " CMBPLastTradePrice CurrentMarketPrice, " & _
                    " MPProfitLoss AS ProfitLoss, 'Y' as INTRADELV,SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0)" & _
                    " FROM MarginPositions  " & _
                    " LEFT OUTER JOIN StartOfDayPositions " & _
                    " ON MPUSID = StartOfDayPositions.SDUSID  " & _
                    " AND MPEXID = StartOfDayPositions.SDEXID " & _
                    " AND MPSCID = StartOfDayPositions.SDSCID " & _
                    " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                    " LEFT OUTER JOIN currentmarketbyprice " & _
                    " on MPEXID = cmbpExchange " & _
                    " AND MPSCID = cmbptoken " & _
                    " AND MPCNID = cmbpSegment " & _
                    " WHERE(MPCNID = 1) " & _
                    " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0 or sdbuyquantity > 0 or sdsellquantity > 0 )  " & _
                    " AND MPROWSTATE > 0 " & _
                    " UNION " & _
                    " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                    " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                    " MPSERIES AS Series, " & _
                    " MPExpiryDate AS ExpiryDate, " & _
                    " MPStrikePrice AS StrikePrice, " & _
                    " MPOptionType AS OptionType, " & _
                    " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                    " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                    " MPBuyDepositQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                    " MPBuyDepositAmount - ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                    " MPSellDepositQuantity -ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                    " MPSellDepositAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0) AS SellAmount, " & _
                    " MPBuyDepositQuantity - MPSellDepositQuantity AS NetQuantity, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount AS NetAmount, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                    " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                    " MPBuyDepositQuantity - MPSellDepositQuantity AS TotalNetQuantity, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                    " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then ((MPSellDepositAmount - MPBuyDepositAmount ) - (MPSellDepositQuantity - MPBuyDepositQuantity )*CMBPLastTradePrice) -MPProfitLoss else 0 end MTM, " & _
                    " CMBPLastTradePrice CurrentMarketPrice, " & _
                    " MPProfitLoss AS  ProfitLoss, " & _
                    " 'Y' as INTRADELV, SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0)" & _
                    " FROM MarginPositions " & _
                    " LEFT OUTER JOIN StartOfDayPositions " & _
                    " ON MPUSID = StartOfDayPositions.SDUSID  " & _
                    " AND MPEXID = StartOfDayPositions.SDEXID  " & _
                    " AND MPSCID = StartOfDayPositions.SDSCID " & _
                    " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                    " LEFT OUTER JOIN currentmarketbyprice " & _
                    " on MPEXID = cmbpExchange " & _
                    " AND MPSCID = cmbptoken " & _
                    " AND MPCNID = cmbpSegment " & _
                    " WHERE(MPCNID = 3) " & _
                    " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0 or sdbuyquantity > 0 or sdsellquantity > 0 ) " & _
                    " AND MPROWSTATE > 0  " & _
                    " UNION " & _
                    " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                    " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                    " MPSERIES AS Series, " & _
                    " MPExpiryDate AS ExpiryDate, " & _
                    "  MPStrikePrice AS StrikePrice, " & _
                    " MPOptionType AS OptionType, " & _
                    " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                    " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                    " MPBuyDepositQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                    " MPBuyDepositAmount -ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                    " MPSellDepositQuantity - ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                    " MPSellDepositAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0)AS SellAmount, " & _
                    " MPBuyDepositQuantity - MPSellDepositQuantity - ISNULL(SDNetQuantity, 0) AS NetQuantity, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount - ISNULL(SDNetAmount, 0) AS NetAmount, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount - MPProfitLoss AS MTMAmt, " & _
                    " MPSellDepositQuantity - MPBuyDepositQuantity AS MTMQty, " & _
                    " MPBuyDepositQuantity - MPSellDepositQuantity AS TotalNetQuantity, " & _
                    " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                    " case when MPSellDepositQuantity - MPBuyDepositQuantity <> 0 then ((MPSellDepositAmount - MPBuyDepositAmount) - ( MPSellDepositQuantity - MPBuyDepositQuantity)*CMBPLastTradePrice - MPPROFITLOSS) else 0 end MTM, " & _
                    " CMBPLastTradePrice CurrentMarketPrice, " & _
                    " MPProfitLoss AS ProfitLoss, " & _
                    " 'N' as INTRADELV , SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0) " & _
                    " FROM MarginPositions  " & _
                    " LEFT OUTER JOIN StartOfDayPositions " & _
                    " ON MPUSID = StartOfDayPositions.SDUSID " & _
                    " AND MPEXID = StartOfDayPositions.SDEXID " & _
                    " AND MPSCID = StartOfDayPositions.SDSCID " & _
                    " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                    " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpExchange " & _
                    " AND MPSCID = cmbptoken " & _
                    " AND CMBPSegment = MPCNID " & _
                    " WHERE(MPCNID = 4 Or MPCNID = 6) " & _
                    " And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0) " & _
                    " AND MPROWSTATE > 0 " & _
                    " UNION " & _
                    " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                    " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                    " MPSERIES AS Series, " & _
                    " MPExpiryDate AS ExpiryDate, " & _
                    " MPStrikePrice AS StrikePrice, " & _
                    " MPOptionType AS OptionType, " & _
                    " ISNULL(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                    " ISNULL(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                    " MPBuyTradingLimitQuantity - ISNULL(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                    " MPBuyTradingLimitAmount - ISNULL(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount, " & _
                    " MPSellTradingLimitQuantity - ISNULL(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity, " & _
                    " MPSellTradingLimitAmount - ISNULL(StartOfDayPositions.SDSellAmount, 0) AS SellAmount, " & _
                    " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity - ISNULL(SDNetQuantity, 0) AS NetQuantity, " & _
                    " MPSellTradingLimitAmount - MPBuyTradingLimitAmount - ISNULL(SDNetAmount, 0) AS NetAmount, " & _
                    " MPSellTradingLimitAmount - MPBuyTradingLimitAmount - MPProfitLoss AS MTMAmt, " & _
                    " MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity AS MTMQty, " & _
                    " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS TotalNetQuantity, " & _
                    " abs(MPSellTradingLimitAmount - MPBuyTradingLimitAmount) AS TotalNetAmount, " & _
                    " case when MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity <> 0 then ((MPSellTradingLimitAmount - MPBuyTradingLimitAmount) - ( MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity)*(case when MPEXID = 7 and MPMARKETID = 4 then CMBPLastTradePrice/100 else CMBPLastTradePrice end) - MPPROFITLOSS ) else 0 end MTM, " & _
                    " CMBPLastTradePrice CurrentMarketPrice, " & _
                    " MPProfitLoss AS  ProfitLoss, " & _
                    " 'N' as INTRADELV , SDBuyQuantity = isnull(SDBuyQuantity,0),SDBuyAmount=isnull(SDBuyAmount,0),SDSellAmount = isnull(SDSellAmount,0),SDSellQuantity = isnull(SDSellQuantity,0)" & _
                    " FROM MarginPositions " & _
                    " LEFT OUTER JOIN StartOfDayPositions " & _
                    " ON MPUSID = StartOfDayPositions.SDUSID " & _
                    " AND MPEXID = StartOfDayPositions.SDEXID " & _
                    " AND MPSCID = StartOfDayPositions.SDSCID " & _
                    " AND MPCNID = StartOfDayPositions.SDSegmentId " & _
                    " LEFT OUTER JOIN currentmarketbyprice " & _
                    " on MPEXID = cmbpExchange " & _
                    " AND MPSCID = cmbptoken " & _
                    " AND cmbpSegment = MPCNID " & _
                    " WHERE(MPCNID = 2 Or MPCNID = 5) " & _
                    " And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0) " & _
                    " AND MPROWSTATE > 0 " & _
                    " UNION " & _
                    " SELECT MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                    " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                    " MPSERIES AS Series, " & _
                    " MPExpiryDate AS ExpiryDate, " & _
                    " MPStrikePrice AS StrikePrice, " & _
                    " MPOptionType AS OptionType, " & _
                    " 0 AS StartOfDayNetQuantity, " & _
                    " 0 AS StartOfDayNetAmount, " & _
                    " MPBuyTradingLimitQuantity AS BuyQuantity, " & _
                    " MPBuyTradingLimitAmount AS BuyAmount, " & _
                    " MPSellTradingLimitQuantity AS SellQuantity, " & _
                    " MPSellTradingLimitAmount AS SellAmount, " & _
                    " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS NetQuantity, " & _
                    " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS NetAmount, " & _
                    " MPSellTradingLimitAmount - MPBuyTradingLimitAmount -MPProfitLoss AS MTMAmt, " & _
                    " MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity AS MTMQty, " & _
                    " MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity AS TotalNetQuantity, " & _
                    " MPSellTradingLimitAmount - MPBuyTradingLimitAmount AS TotalNetAmount, " & _
                    " case when MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity <> 0 then ((MPSellTradingLimitAmount - MPBuyTradingLimitAmount) - ( MPSellTradingLimitQuantity - MPBuyTradingLimitQuantity)*CMBPLastTradePrice - MPPROFITLOSS) else 0 end MTM, " & _
                    " CMBPLastTradePrice CurrentMarketPrice, " & _
                    " MPProfitLoss AS ProfitLoss, " & _
                    " 'N' as INTRADELV ,SDBuyQuantity = 0,SDBuyAmount = 0,SDSellAmount = 0,SDSellQuantity = 0" & _
                    " FROM MarginPositions " & _
                    " LEFT OUTER JOIN currentmarketbyprice " & _
                    " on MPEXID = cmbpExchange " & _
                    " AND MPSCID = cmbptoken " & _
                    " AND MPCNID = cmbpSegment " & _
                    " WHERE (MPCNID = 1 OR MPCNID = 4) And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0) " & _
                    " AND MPROWSTATE > 0 " & _
                    " "
        ElseIf lstrViewName = VIEW_VVSCRIPTWISENETPOSITION.ToUpper Then
            ' Grouping includes userid and USERBackOfficeId, so users stay in separate rows
            ' although UserId is reported as 0. Rows of one instrument with different
            ' CurrentMarketPrice or INTRADELV also stay apart. MTMAmt, MTMQty and the start-of-day
            ' buy and sell columns are not carried over.
            lstrQuery = " CREATE view VVScriptWiseNetPosition as " & _
                " Select 0 UserId,USERBackOfficeId,Identifier,exchange,market,segment,token,InstrumentName,Symbol,Series,ExpiryDate, " & _
                "StrikePrice,OptionType, sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount, " & _
                "sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount, sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount," & _
                "sum(NetQuantity) NetQuantity, sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity, sum(TotalNetAmount) TotalNetAmount," & _
                "sum(MTM) MTM,CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, INTRADELV FROM VVNetPosition  " & _
                "Group by userid,USERBackOfficeId,exchange,market,segment,token,InstrumentName,Identifier,Symbol,Series,ExpiryDate, StrikePrice, OptionType, " & _
                "CurrentMarketPrice, INTRADELV"
        ElseIf lstrViewName = VIEW_VVCLIENTWISENETPOSITION.ToUpper Then
            ' Totals per user, exchange, market, segment, Identifier and INTRADELV, so intraday
            ' and delivery stay in separate rows. Instrument columns are NULL. SUM skips NULL MTM
            ' values, so instruments without a price are left out of the MTM total.
            lstrQuery = " Create view VVClientWiseNetPosition as " & _
                    " Select UserId,USERBackOfficeId,Identifier,exchange,market,segment,null token,null InstrumentName,null Symbol,null Series,null ExpiryDate, " & _
                    " null StrikePrice,null OptionType, " & _
                    " sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount, " & _
                    " sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount, " & _
                    " sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity, " & _
                    " sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity, " & _
                    " sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,null CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, " & _
                    " INTRADELV " & _
                    " FROM VVNetPosition " & _
                    " Group by UserId,USERBackOfficeId,exchange,market,segment,Identifier,INTRADELV"

        End If

        ' The connection must already be open, because ExecuteNonQuery on a closed SqlConnection
        ' throws, and that failure comes back as False.
        Try
            ' CreateCommand binds the command to pobjConnection. A Nothing connection throws a
            ' NullReferenceException here, which the Catch below turns into False.
            lcmdToCreateView = pobjConnection.CreateCommand
            ' The script-wise and client-wise statements refer to VVNetPosition column aliases
            ' such as TotalNetAmount and INTRADELV, so renaming an alias in the base statement
            ' makes their creation fail.
            lcmdToCreateView.CommandText = lstrQuery
            lcmdToCreateView.ExecuteNonQuery()
            ' CREATE VIEW fails if the view already exists, which returns False. CheckViews checks
            ' existence first.
            Return True
        Catch objException As Exception
            ' Only the message text is kept. The exception is not rethrown, and the caller sees
            ' just False.
            System.Diagnostics.Debug.WriteLine("Error in CreateView : " & objException.Message)
            Return False
        Finally
            ' Drops only the local reference; the connection is not closed here and stays with the
            ' caller.
            If Not lcmdToCreateView Is Nothing Then
                lcmdToCreateView = Nothing
            End If
        End Try

    End Function
End Class
End Namespace
