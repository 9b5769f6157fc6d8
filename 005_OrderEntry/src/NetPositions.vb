' Creates the three SQLite views that report net trading positions in a user's transaction
' database. CheckViews opens that database and checks for each view in turn. It passes missing
' ones to CreateView, which picks the fixed CREATE VIEW text by name and runs it on the given
' connection. vvnetposition combines MarginPositions with start-of-day positions and last traded
' prices, and the script-wise and client-wise views are sums over it, so it is checked and created
' first. Both methods report their outcome as a Boolean and turn exceptions into False instead of
' throwing.
Imports Finisar.SQLite

Public Class NetPositions

    ''' <summary>
    ''' With pintRecordType 0, every missing view is created, but the result is True only when all
    ''' three views were missing on entry; CreateView results are not what decides it. With a
    ''' specific view id, the result is that view's CreateView result when the view was missing. If
    ''' that view already exists, the method goes on, counts later missing views without creating
    ''' them, and ends with False because the count cannot reach 3.
    ''' </summary>
    Public Shared Function CheckViews(ByRef pobjConnection As SQLiteConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pintRecordType As Integer = 0) As Boolean

        Dim lblnRetVal As Boolean
        ' Counts views found missing, whether or not CreateView ran for them or succeeded.
        Dim intViewCount As Integer = 0
        Try
            ' pobjConnection is ByRef and tested for Nothing right after this call, so the rest of
            ' the method works on whatever connection this call leaves in the caller's variable.
            LocalDbUtility.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, False)
            If pobjConnection IsNot Nothing Then
                '*******************************************************
                'View For vvnetposition
                '******************************************************
                If Not LocalDbUtility.DoesViewExist(Constants.General.VIEW_VVNETPOSITON, pobjConnection) Then
                    ' A record type of 0 means create every missing view. The view id is converted
                    ' to Double before it is compared with the Integer argument. Example: with
                    ' pintRecordType 0 and this view missing, it is created and the next view is
                    ' checked.
                    If pintRecordType = 0 OrElse pintRecordType = CType(Constants.General.VIEW_VVNETPOSITON_ID, Double) Then lblnRetVal = CreateView(pobjConnection, Constants.General.VIEW_VVNETPOSITON)
                    ' Incremented for each missing view, even when the record type filter skipped
                    ' creation.
                    intViewCount += 1
                    ' A caller asking for this view alone gets the CreateView result, and the
                    ' later views are not checked.
                    If pintRecordType = CType(Constants.General.VIEW_VVNETPOSITON_ID, Double) Then
                        Return lblnRetVal
                    End If
                End If

                '*******************************************************
                'View For VVScriptWiseNetPosition
                '******************************************************
                If Not LocalDbUtility.DoesViewExist(Constants.General.VIEW_VVSCRIPTWISENETPOSITION, pobjConnection) Then
                    ' Checked after vvnetposition because this view's SELECT reads from
                    ' VVNetPosition.
                    If pintRecordType = 0 OrElse pintRecordType = CType(Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID, Double) Then lblnRetVal = CreateView(pobjConnection, Constants.General.VIEW_VVSCRIPTWISENETPOSITION)
                    intViewCount += 1
                    ' Same early return as for vvnetposition when only this view was requested.
                    If pintRecordType = CType(Constants.General.VIEW_VVSCRIPTWISENETPOSITION_ID, Double) Then
                        Return lblnRetVal
                    End If
                End If

                '*******************************************************
                'View For VVClientWiseNetPosition
                '******************************************************
                If Not LocalDbUtility.DoesViewExist(Constants.General.VIEW_VVCLIENTWISENETPOSITION, pobjConnection) Then
                    ' Also built on VVNetPosition. It uses the same filter and early return as the
                    ' two checks above.
                    If pintRecordType = 0 OrElse pintRecordType = CType(Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID, Double) Then lblnRetVal = CreateView(pobjConnection, Constants.General.VIEW_VVCLIENTWISENETPOSITION)
                    intViewCount += 1
                    If pintRecordType = CType(Constants.General.VIEW_VVCLIENTWISENETPOSITION_ID, Double) Then
                        Return lblnRetVal
                    End If
                End If

                ' A count of 3 means all three views were missing. With pintRecordType 0, that
                ' path tried to create all three. If any view already existed, the method falls
                ' through to False even though nothing failed.
                If intViewCount = 3 Then Return True
            End If
            ' Also reached when the connection is Nothing after the open call.
            Return False
        Catch ex As Exception
            ' Any exception, including one from opening the database, is written to the debug
            ' output and reported as False.
            Debug.WriteLine("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the CREATE VIEW statement for a view name and runs it with ExecuteNonQuery on the
    ''' given connection. It returns True when the statement runs without an exception. The
    ''' connection is used as passed, so it must already be open.
    ''' </summary>
    Public Shared Function CreateView(ByVal pobjConnection As SQLiteConnection, ByVal pstrViewName As String) As Boolean

        Dim lobjCommand As SQLiteCommand
        ' Stays empty when the name matches no Case, and that empty text is still executed below,
        ' so its outcome decides the return value.
        Dim lstrSql As String = ""

        ' The argument is trimmed and upper-cased, but the constants are only upper-cased, so they
        ' must match the trimmed name exactly apart from case.
        Select Case pstrViewName.Trim.ToUpper
            ' vvnetposition is a UNION of four SELECTs over MarginPositions, each kept only when
            ' MPROWSTATE > 0 and a buy or sell quantity is above zero. Segments 1 and 3 use
            ' deposit columns marked INTRADELV 'Y', and segments 4 and 6 use deposit columns
            ' marked 'N'. Segments 2 and 5 use trading-limit columns marked 'N'. Segments 1 and 4
            ' appear again from trading-limit columns, with no start-of-day join and start-of-day
            ' values fixed at 0. UNION drops rows that are identical across branches.
            Case Constants.General.VIEW_VVNETPOSITON.ToUpper
                ' Start-of-day rows are left joined on user, exchange, token and segment, and
                ' ifnull turns a missing row into zeros. So a deposit buy of 15 against a
                ' start-of-day buy of 5 gives BuyQuantity 10. Quantities net as buy minus sell and
                ' amounts as sell minus buy. NetQuantity and NetAmount also subtract the
                ' start-of-day net, while the Total columns do not. MTM is (sell amount minus buy
                ' amount) minus (sell minus buy quantity) times the last traded price, less
                ' MPProfitLoss. For example, buying 10 for 1000 at a price of 105 with profit-loss
                ' 0 gives -1000 + 1050 = 50. A missing price row makes the price null, and MTM
                ' null too.
                lstrSql = "create view vvnetposition " & _
                               "as " & _
                                "SELECT    MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment," & _
                                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol,  MPSERIES AS Series, " & _
                                " MPExpiryDate AS ExpiryDate,  MPStrikePrice AS StrikePrice,  MPOptionType AS OptionType,  " & _
                                "ifnull(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity,  " & _
                                "ifnull(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount,  " & _
                                "MPBuyDepositQuantity  " & _
                                " - ifnull(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity,  " & _
                                "MPBuyDepositAmount " & _
                                " - ifnull(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount,  " & _
                                "MPSellDepositQuantity  " & _
                                " - ifnull(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity,  " & _
                                "MPSellDepositAmount " & _
                                " - ifnull(StartOfDayPositions.SDSellAmount, 0) AS SellAmount,  " & _
                                "MPBuyDepositQuantity " & _
                                "- MPSellDepositQuantity " & _
                                "- ifnull(SDNetQuantity, 0) AS NetQuantity,  " & _
                                "MPSellDepositAmount " & _
                                "- MPBuyDepositAmount " & _
                                "- ifnull(SDNetAmount, 0) AS NetAmount,  " & _
                                "MPBuyDepositQuantity " & _
                                "- MPSellDepositQuantity   AS TotalNetQuantity,  " & _
                                "MPSellDepositAmount " & _
                                "- MPBuyDepositAmount   AS TotalNetAmount, " & _
                                " ((MPSellDepositAmount " & _
                                "- MPBuyDepositAmount ) " & _
                                "- (MPSellDepositQuantity " & _
                                "- MPBuyDepositQuantity )*CMBPLastTradePrice) -MPProfitLoss MTM,CMBPLastTradePrice CurrentMarketPrice, MPProfitLoss AS ProfitLoss, 'Y' as INTRADELV FROM MarginPositions  " & _
                                "LEFT OUTER JOIN StartOfDayPositions " & _
                                "ON MPUSID = StartOfDayPositions.SDUSID  " & _
                                "AND MPEXID = StartOfDayPositions.SDEXID  " & _
                                "AND MPSCID = StartOfDayPositions.SDSCID  " & _
                                "AND MPCNID = StartOfDayPositions.SDSegmentId  " & _
                                " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpexchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment  " & _
                                "WHERE (MPCNID = 1 OR MPCNID = 3) " & _
                                "And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0)  " & _
                                "AND MPROWSTATE > 0 " & _
                                "UNION  " & _
                                "SELECT    MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                                " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol, " & _
                                " MPSERIES AS Series,  " & _
                                "MPExpiryDate AS ExpiryDate,  " & _
                                "MPStrikePrice AS StrikePrice,  " & _
                                "MPOptionType AS OptionType,  " & _
                                "ifnull(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity,  " & _
                                "ifnull(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount,  " & _
                                "MPBuyDepositQuantity - ifnull(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity,  " & _
                                "MPBuyDepositAmount -ifnull(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount,  " & _
                                "MPSellDepositQuantity - ifnull(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity,  " & _
                                "MPSellDepositAmount - ifnull(StartOfDayPositions.SDSellAmount, 0)AS SellAmount,  " & _
                                "MPBuyDepositQuantity - MPSellDepositQuantity - ifnull(SDNetQuantity, 0) AS NetQuantity,  " & _
                                "MPSellDepositAmount - MPBuyDepositAmount - ifnull(SDNetAmount, 0) AS NetAmount, " & _
                                " MPBuyDepositQuantity - MPSellDepositQuantity    AS TotalNetQuantity, " & _
                                " MPSellDepositAmount - MPBuyDepositAmount AS TotalNetAmount, " & _
                                " ((MPSellDepositAmount " & _
                                "- MPBuyDepositAmount ) " & _
                                "- (MPSellDepositQuantity " & _
                                "- MPBuyDepositQuantity )*CMBPLastTradePrice) -MPProfitLoss MTM,CMBPLastTradePrice CurrentMarketPrice, MPProfitLoss AS ProfitLoss, 'N' as INTRADELV FROM MarginPositions  " & _
                                "LEFT OUTER JOIN StartOfDayPositions " & _
                                "ON MPUSID = StartOfDayPositions.SDUSID  " & _
                                "AND MPEXID = StartOfDayPositions.SDEXID  " & _
                                "AND MPSCID = StartOfDayPositions.SDSCID  " & _
                                "AND MPCNID = StartOfDayPositions.SDSegmentId  " & _
                                " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpexchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment " & _
                                "WHERE (MPCNID = 4 OR MPCNID = 6) " & _
                                "And (MPBuyDepositQuantity > 0 or MPSellDepositQuantity > 0) " & _
                                "AND MPROWSTATE > 0 " & _
                                "UNION " & _
                                      "SELECT    MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                                      " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol,  MPSERIES AS Series, " & _
                                      " MPExpiryDate AS ExpiryDate,  MPStrikePrice AS StrikePrice, " & _
                                       " MPOptionType AS OptionType,  ifnull(StartOfDayPositions.SDNetQuantity, 0) AS StartOfDayNetQuantity, " & _
                                        " ifnull(StartOfDayPositions.SDNetAmount, 0) AS StartOfDayNetAmount, " & _
                                       " MPBuyTradingLimitQuantity - ifnull(StartOfDayPositions.SDBuyQuantity, 0) AS BuyQuantity, " & _
                                        " MPBuyTradingLimitAmount   " & _
                                         "- ifnull(StartOfDayPositions.SDBuyAmount, 0) AS BuyAmount,  " & _
                                      "MPSellTradingLimitQuantity - ifnull(StartOfDayPositions.SDSellQuantity, 0) AS SellQuantity,  " & _
                                       "MPSellTradingLimitAmount   " & _
                                       "- ifnull(StartOfDayPositions.SDSellAmount, 0) AS SellAmount,  " & _
                                       "MPBuyTradingLimitQuantity " & _
                                       "- MPSellTradingLimitQuantity " & _
                                       "- ifnull(SDNetQuantity, 0) AS NetQuantity,  " & _
                                       "MPSellTradingLimitAmount - MPBuyTradingLimitAmount -  " & _
                                       "ifnull(SDNetAmount, 0) AS NetAmount,  " & _
                                       "MPBuyTradingLimitQuantity - MPSellTradingLimitQuantity   AS TotalNetQuantity,  " & _
                                       "MPSellTradingLimitAmount - MPBuyTradingLimitAmount   AS TotalNetAmount, " & _
                                       "((MPSellTradingLimitAmount " & _
                                       "- MPBuyTradingLimitAmount ) " & _
                                       "- (MPSellTradingLimitQuantity " & _
                                       "- MPBuyTradingLimitQuantity )*CMBPLastTradePrice) -MPProfitLoss MTM,CMBPLastTradePrice CurrentMarketPrice, MPProfitLoss AS ProfitLoss, 'N' as INTRADELV FROM MarginPositions  " & _
                                       "left OUTER JOIN StartOfDayPositions " & _
                                       "ON MPUSID = StartOfDayPositions.SDUSID  " & _
                                       "AND MPEXID = StartOfDayPositions.SDEXID  " & _
                                       "AND MPSCID = StartOfDayPositions.SDSCID  " & _
                                       "AND MPCNID = StartOfDayPositions.SDSegmentId  " & _
                                       " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpexchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment " & _
                                       "WHERE (MPCNID = 2 OR MPCNID = 5) " & _
                                       "And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0)  " & _
                                       "AND MPROWSTATE > 0 " & _
                                       "UNION  " & _
                                     "SELECT    MPUSID AS UserId,MPUSBackOfficeId as USERBackOfficeId,Identifier, MPEXID AS Exchange, MPMarketId AS Market, MPCNID AS Segment, " & _
                                       " MPSCID AS Token, MPINSTRUMENTNAME AS InstrumentName, MPSYMBOL AS Symbol,  MPSERIES AS Series, " & _
                                       " MPExpiryDate AS ExpiryDate,  MPStrikePrice AS StrikePrice,  MPOptionType AS OptionType,  0" & _
                                       " AS StartOfDayNetQuantity,  0 AS StartOfDayNetAmount,  MPBuyTradingLimitQuantity AS BuyQuantity,  MPBuyTradingLimitAmount" & _
                                       " AS BuyAmount,  MPSellTradingLimitQuantity AS SellQuantity,  MPSellTradingLimitAmount" & _
                                       " AS SellAmount,  MPBuyTradingLimitQuantity " & _
                                       "- MPSellTradingLimitQuantity " & _
                                       "AS NetQuantity,  MPSellTradingLimitAmount " & _
                                       "- MPBuyTradingLimitAmount " & _
                                       "AS NetAmount,  MPBuyTradingLimitQuantity " & _
                                       "- MPSellTradingLimitQuantity " & _
                                       "AS TotalNetQuantity,  MPSellTradingLimitAmount - MPBuyTradingLimitAmount " & _
                                       "AS TotalNetAmount, " & _
                                       " ((MPSellTradingLimitAmount " & _
                                       "- MPBuyTradingLimitAmount ) " & _
                                       "- (MPSellTradingLimitQuantity " & _
                                       "- MPBuyTradingLimitQuantity )*CMBPLastTradePrice) -MPProfitLoss MTM ,CMBPLastTradePrice CurrentMarketPrice, MPProfitLoss AS ProfitLoss, 'N' as INTRADELV FROM MarginPositions  " & _
                                       " LEFT OUTER JOIN currentmarketbyprice on MPEXID = cmbpexchange  AND MPSCID = cmbptoken  AND MPCNID = cmbpSegment " & _
                                       "WHERE (MPCNID = 1  OR  MPCNID = 4) " & _
                                       "And (MPBuyTradingLimitQuantity > 0 or MPSellTradingLimitQuantity > 0)  " & _
                                       "AND MPROWSTATE > 0 "

            ' Sums vvnetposition per instrument across all users, with UserId fixed at 0.
            ' CurrentMarketPrice and INTRADELV are grouping keys, so intraday and delivery rows of
            ' one instrument stay separate. USERBackOfficeId and Identifier are not grouped, so
            ' SQLite takes their values from one row of each group.
            Case Constants.General.VIEW_VVSCRIPTWISENETPOSITION.ToUpper
                lstrSql = "create view VVScriptWiseNetPosition as " & _
                            " select 0 UserId,USERBackOfficeId,Identifier,exchange,market,segment,token,InstrumentName,Symbol,Series,ExpiryDate," & _
                            " StrikePrice,OptionType, sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount)    StartOfDayNetAmount," & _
                            " sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount, sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity," & _
                            " sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity, sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, INTRADELV" & _
                            " FROM VVNetPosition group by exchange,market,segment,token,InstrumentName,Symbol,Series,ExpiryDate, " & _
                            " StrikePrice,OptionType,CurrentMarketPrice,INTRADELV "

            ' Sums vvnetposition per user, exchange, market, segment and INTRADELV. Instrument
            ' columns and CurrentMarketPrice are returned as null, so this view keeps the same
            ' column names and order as the other two. Identifier and USERBackOfficeId are not
            ' grouped and come from one row of each group.
            Case Constants.General.VIEW_VVCLIENTWISENETPOSITION.ToUpper
                lstrSql = "create view VVClientWiseNetPosition as " & _
                             "select UserId,USERBackOfficeId,Identifier,exchange,market,segment,null token,null InstrumentName,null Symbol,null Series,null ExpiryDate," & _
                             " null StrikePrice,null OptionType, sum(StartOfDayNetQuantity) StartOfDayNetQuantity,sum(StartOfDayNetAmount) StartOfDayNetAmount," & _
                             " sum(BuyQuantity) BuyQuantity,sum(BuyAmount) BuyAmount, sum(SellQuantity) SellQuantity,sum(SellAmount) SellAmount,sum(NetQuantity) NetQuantity," & _
                             " sum(NetAmount) NetAmount,sum(TotalNetQuantity) TotalNetQuantity, sum(TotalNetAmount) TotalNetAmount,sum(MTM) MTM,null CurrentMarketPrice,sum(ProfitLoss) ProfitLoss, INTRADELV" & _
                             " FROM VVNetPosition  group by UserId,exchange,market,segment,INTRADELV"

        End Select
        Try
            ' Any failure in creating or running the command is caught below and returned as
            ' False, for example a CREATE VIEW for a view that already exists.
            lobjCommand = pobjConnection.CreateCommand()
            lobjCommand.CommandText = lstrSql
            lobjCommand.ExecuteNonQuery()
            ' True only means the statement ran; nothing here reads the view back.
            Return True
        Catch ex As Exception
            ' The error message goes only to debug output, so callers see nothing but the False
            ' result.
            Debug.WriteLine("Error in CreateView : " & ex.Message)
            Return False
        Finally
            ' Clears only the local reference; the connection stays with the caller.
            If lobjCommand IsNot Nothing Then lobjCommand = Nothing
        End Try


    End Function

End Class
