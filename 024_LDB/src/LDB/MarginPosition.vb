' Stores margin position records received as delimited text in a per-user MarginPositions table,
' and reads them back. SetMarginPosition splits a reply into records and copies each one into the
' shared CurrentMarginPosition array, whose slots 1 to 71 match both the table columns and
' MarginPositionColumn. For the single-record "82" format it also fills derived totals with
' CalculateValues. InsertValuesToDB then picks an INSERT or UPDATE through GetInsertQuery,
' depending on whether the MPID already exists. PerformDeltaDownload pulls batches from the
' server, feeds them to SetMarginPosition and resumes from the sequence id left in
' CurrentMarginPosition; SyncLock Me guards that instance array while a reply is processed.
Option Explicit On 

Imports System.Text
Imports System.Data.SqlClient
Imports RecordSplitter.RecordHelper
Imports System.Diagnostics
Imports System.Threading
Imports System.Windows.Forms
Imports Utilities
Imports Utilities.UtilitiesHelper

Namespace LDB
    Public Class MarginPosition

        ''' <summary>
        ''' Download-type codes 6, 7 and 8; SetMarginPosition checks for the same literal values,
        ''' followed by the column separator, at the start of a stream.
        ''' </summary>
        Public Const NO_MARGIN_POSITION_DOWNLOAD As Integer = 6
        Public Const DELTA_MARGIN_POSITION_DOWNLOAD As Integer = 7
        Public Const FULL_MARGIN_POSITION_DOWNLOAD As Integer = 8

        ''' <summary>
        ''' Ordinal names for the fields of a margin position message. The order differs from
        ''' MarginPositionColumn (for example MPMarketId comes before MPScId here, and the
        ''' instrument fields come at the end), so these values cannot be used to index
        ''' CurrentMarginPosition.
        ''' </summary>
        Public Enum MarginPositionMessage
            MessageIdentifier
            MPId
            MPSequenceId
            MPExId
            MPUsId
            MPUsBackOfficeId
            MPMarketId
            MPScId
            MPCnId
            MPBuyOutstandingTradingLimitQuantity
            MPBuyOutstandingTradingLimitAmount
            MPSellOutstandingTradingLimitQuantity
            MPSellOutstandingTradingLimitAmount
            MPBuyOutstandingDepositQuantity
            MPBuyOutstandingDepositAmount
            MPSellOutstandingDepositQuantity
            MPSellOutstandingDepositAmount
            MPBuyTradingLimitQuantity
            MPBuyTradingLimitAmount
            MPSellTradingLimitQuantity
            MPSellTradingLimitAmount
            MPBuyDepositQuantity
            MPBuyDepositAmount
            MPSellDepositQuantity
            MPSellDepositAmount
            MPOrderSpecialMarginAmount
            MPTradeSpecialMarginAmount
            MPOrderLienMarginAmount
            MPTradeLienMarginAmount
            MPOrderUsedDeposit
            MPTradeUsedDeposit
            MPOrderTradingLimitUsed
            MPTradeTradingLimitUsed
            MPProfitLoss
            MPEquitySales
            MPDerivativesSales
            MPCreatedBy
            MPCreatedByLogin
            MPCreatedAt
            MPLastUpdatedBy
            MPLastUpdatedByLogin
            MPLastUpdatedAt
            MPField1
            MPField2
            MPField3
            MPField4
            MPRowState
            Identifier
            MPINSTNAME
            MPSYMBOL
            MPSER
            MPEXPIRYDATE
            MPSTRIKEPRICE
            MPOPTTYPE
            MPBROADLOT
            MPLONGEXPIRYDATE
            MPINSERTSYMBOL
        End Enum

        ''' <summary>
        ''' Each member's value equals its slot index in CurrentMarginPosition, its position in
        ''' GetNames, and its column order in CreateTable. MessageIdentifier (0) covers the unused
        ''' slot 0, so MPID is 1 and Identifier is 71. CalculateValues and GetKey index the array
        ''' with these values, so inserting or reordering a member shifts every later slot.
        ''' </summary>
        Public Enum MarginPositionColumn
            MessageIdentifier
            MPID
            MPSEQUENCEID
            MPEXID
            MPUSID
            MPUsBackOfficeId
            MPSCID
            MPMarketID
            MPCNID
            MPInstrumentName
            MPSymbol
            MPSeries
            MPExpiryDate
            MPStrikePrice
            MPOptionType
            MPTradeTurnoverAmount
            MPTurnoverAmount
            MPTradeGrossAmount
            MPTradeNetAmount
            MPGrossAmount
            MPNetAmount
            MPBuyAmount
            MPSellAmount
            MPBuyOutstandingAmount
            MPSellOutstandingAmount
            MPTotalBuyAmount
            MPTotalSellAmount
            MPBuyOutstandingDepositQty
            MPBuyOutstandingTradlingLmtQty
            MPBuyOutstandingDepositAmount
            MPBuyOutstandingTradingLmtAmt
            MPSellOutstandingDepositQty
            MPSellOutstandingTradingLmtQty
            MPSellOutstandingDepositAmount
            MPSellOutstandingTradingLmtAmt
            MPBuyDepositQuantity
            MPBuyTradingLimitQuantity
            MPBuyDepositAmount
            MPBuyTradingLimitAmount
            MPSellDepositQuantity
            MPSellTradingLimitQuantity
            MPSellDepositAmount
            MPSellTradingLimitAmount
            MPNetQuantity
            MPProfitLoss
            MPNotionalLoss
            MPUsedDeposit
            MPOrderUsedDeposit
            MPTradeUsedDeposit
            MPTradingLimitUsed
            MPOrderTradingLimitUsed
            MPTradeTradingLimitUsed
            MPSpecialMarginAmount
            MPOrderSpecialMarginAmount
            MPTradeSpecialMarginAmount
            MPLienMarginAmount
            MPOrderLienMarginAmount
            MPTradeLienMarginAmount
            MPEquitySales
            MPDerivativesSales
            MPCreatedBy
            MPCreatedByLogin
            MPCreatedAt
            MPLastUpdatedBy
            MPLastUpdatedByLogin
            MPLastUpdatedAt
            MPFIELD1
            MPFIELD2
            MPFIELD3
            MPFIELD4
            MPROWSTATE
            Identifier
        End Enum

        ''' <summary>
        ''' Used as the upper bound of every record array, so New String(NUMBER_OF_COLUMNS) {} gives
        ''' 72 elements, 0 to 71, with slot 0 left empty. It is also the column count given to the
        ''' query builders and the number of reader columns GetMarginPositions copies.
        ''' </summary>
        Public Shared NUMBER_OF_COLUMNS As Integer = 71 'Total number of fields in MarginPosition Message

        ''' <summary>
        ''' Scrip lookup used by the "82" branch of SetMarginPosition to find a symbol when the
        ''' reply leaves it blank.
        ''' </summary>
        Dim mobjutilityScrip As UtilityScript = UtilityScript.GetInstance()
        ''' <summary>
        ''' Holds the record now being stored, slots 1 to 71. It is rebuilt for each record and read
        ''' afterwards by InsertValuesToDB, GetInsertQuery, CalculateValues, MPSequenceId and
        ''' PerformDeltaDownload, which is why SetMarginPosition locks the instance while filling
        ''' it.
        ''' </summary>
        Dim CurrentMarginPosition() As String 'Current Margin Position Array
        Private mstrErrorMessage As String

        Public Const MARKET_EQUITY As Integer = 1
        Public Const MARKET_DERIVATIVE As Integer = 2
        Public Const MARKET_COMMODITY As Integer = 3
        Public Const MARKET_CURRENCY As Integer = 4


        ''' <summary>
        ''' Segment codes compared in CalculateValues against the value in slot 8 (MPCNID); 1, 2, 4
        ''' and 5 take the branch that includes trading-limit amounts.
        ''' </summary>
        Public Const SEGMENT_EQUITY As Integer = 1
        Public Const SEGMENT_FUTURES As Integer = 2
        Public Const SEGMENT_OPTIONS As Integer = 3
        Public Const SEGMENT_COMMODITY_CASH As Integer = 4
        Public Const SEGMENT_COMMODITY_FUTURES As Integer = 5
        Public Const SEGMENT_COMMODITY_OPTIONS As Integer = 6

        ''' <summary>
        ''' Application path passed to every OpenUserSpecificDatabase call made with this class's
        ''' own settings.
        ''' </summary>
        Public Shared mstrAppPath As String
        ''' <summary>
        ''' Ensures the MarginPositions table exists, but only when pblnCheckTable is True; it opens
        ''' the user's transaction database first if no connection was given. The result is True
        ''' without any check when pblnCheckTable is False, and also when the connection is still
        ''' Nothing after the open attempt. Only a failed CreateTable or an exception returns False.
        ''' </summary>
        Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
            Dim blnTableExists As Boolean
            Try
                If pblnCheckTable Then
                    If pobjConnection Is Nothing Then
                        LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "")
                    End If
                    If Not (pobjConnection Is Nothing) Then
                        If Not LocalDbUtilitySQL.DoesTableExist(Constants.General.TABLE_MARGIN_POSITIONS, pobjConnection) Then
                            blnTableExists = CreateTable(pobjConnection, plngUserIdForConnection)
                        Else
                            blnTableExists = True
                        End If
                    Else
                        blnTableExists = True
                    End If
                Else
                    blnTableExists = True
                End If
            Catch ex As Exception
                Debug.WriteLine("Error in CreateTable : " & ex.Message)
                blnTableExists = False
            End Try

            Return blnTableExists
        End Function
        ''' <summary>
        ''' Builds the CREATE TABLE text and has the shared helper run it against the user's
        ''' transaction database. The column order here must match GetNames and
        ''' MarginPositionColumn, because GetMarginPositions reads columns by position. MPID is the
        ''' clustered primary key, which is the column InsertValuesToDB looks up to choose between
        ''' insert and update. Any exception yields False.
        ''' </summary>
        Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long) As Boolean
            Dim strColumns(NUMBER_OF_COLUMNS) As String
            Dim strQuery As New System.Text.StringBuilder()

            strQuery.Append("CREATE TABLE MarginPositions ( MPID bigint  NOT NULL, MPSEQUENCEID bigint NOT NULL, MPEXID bigint NOT NULL, ")
            strQuery.Append(" MPUSID bigint NOT NULL, MPUSBackOfficeId varchar(30) NOT NULL, MPSCID bigint NOT NULL, MPMarketID bigint NOT NULL, ")
            strQuery.Append(" MPCNID bigint NOT NULL, MPInstrumentName varchar(50), MPSymbol varchar(14) NOT NULL, MPSeries varchar(2), MPExpiryDate bigint, ")
            strQuery.Append(" MPStrikePrice bigint, MPOptionType varchar(2), MPTradeTurnoverAmount bigint NOT NULL, MPTurnoverAmount bigint NOT NULL, MPTradeGrossAmount bigint NOT NULL, ")
            strQuery.Append(" MPTradeNetAmount bigint NOT NULL, MPGrossAmount bigint NOT NULL, MPNetAmount bigint NOT NULL, MPBuyAmount bigint NOT NULL, MPSellAmount bigint NOT NULL, ")
            strQuery.Append(" MPBuyOutstandingAmount bigint NOT NULL, MPSellOutstandingAmount bigint NOT NULL, MPTotalBuyAmount bigint NOT NULL, MPTotalSellAmount bigint NOT NULL, MPBuyOutstandingDepositQuantity bigint NOT NULL, ")
            strQuery.Append(" MPBuyOutstandingTradlingLimitQuantity bigint NOT NULL, MPBuyOutstandingDepositAmount bigint NOT NULL, MPBuyOutstandingTradingLimitAmount bigint NOT NULL, MPSellOutstandingDepositQuantity bigint NOT NULL, ")
            strQuery.Append(" MPSellOutstandingTradingLimitQuantity bigint NOT NULL, MPSellOutstandingDepositAmount bigint NOT NULL, MPSellOutstandingTradingLimitAmount bigint NOT NULL, MPBuyDepositQuantity bigint NOT NULL, ")
            strQuery.Append(" MPBuyTradingLimitQuantity bigint NOT NULL, MPBuyDepositAmount bigint NOT NULL, MPBuyTradingLimitAmount bigint NOT NULL, MPSellDepositQuantity bigint NOT NULL, MPSellTradingLimitQuantity bigint NOT NULL, ")
            strQuery.Append(" MPSellDepositAmount bigint NOT NULL, MPSellTradingLimitAmount bigint NOT NULL, MPNetQuantity bigint NOT NULL, MPProfitLoss bigint NOT NULL, MPNotionalLoss bigint NOT NULL, MPUsedDeposit bigint NOT NULL, ")
            strQuery.Append(" MPOrderUsedDeposit bigint NOT NULL, MPTradeUsedDeposit bigint NOT NULL, MPTradingLimitUsed bigint NOT NULL, MPOrderTradingLimitUsed bigint NOT NULL, MPTradeTradingLimitUsed bigint NOT NULL, ")
            strQuery.Append(" MPSpecialMarginAmount bigint NOT NULL, MPOrderSpecialMarginAmount bigint NOT NULL, MPTradeSpecialMarginAmount bigint NOT NULL, MPLienMarginAmount bigint NOT NULL, MPOrderLienMarginAmount bigint NOT NULL, ")
            strQuery.Append(" MPTradeLienMarginAmount bigint NOT NULL, MPEquitySales bigint NOT NULL, MPDerivativesSales bigint NOT NULL, MPCreatedBy bigint NOT NULL, MPCreatedByLogin varchar(30) NOT NULL, MPCreatedAt datetime NULL, MPLastUpdatedBy bigint, ")
            strQuery.Append(" MPLastUpdatedByLogin varchar(30), MPLastUpdatedAt datetime, MPFIELD1 bigint, MPFIELD2 datetime, MPFIELD3 varchar(30), MPFIELD4 varchar(254), MPROWSTATE bigint NOT NULL, Identifier varchar(30),  ")
            strQuery.Append(" CONSTRAINT PK_MPID PRIMARY KEY CLUSTERED( MPID ASC )  ) ")
            Try
                If (strQuery.ToString() <> "") Then
                    Return LocalDbUtilitySQL.CreateUserSpecificTable(pobjConnection, plngUserId, strQuery.ToString(), Constants.General.DATABASE_TRANSACTION, Constants.General.TABLE_MARGIN_POSITIONS)

                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                strQuery = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Drops the MarginPositions table on the given connection; every error, including a
        ''' missing table, is swallowed.
        ''' </summary>
        Shared Sub DropTable(ByRef pobjConnection As SqlConnection, ByVal plngUserId As Long)
            Dim objCommand As SqlCommand = New SqlCommand
            Try
                Dim strQuery As String
                strQuery = "DROP TABLE MarginPositions"
                objCommand = New SqlCommand
                objCommand.Connection = pobjConnection
                objCommand.CommandType = CommandType.Text
                objCommand.CommandText = strQuery
                objCommand.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Turns CurrentMarginPosition into SQL value text, one entry per slot 1 to 71, using the
        ''' numeric, string or date formatter that fits each column's type in CreateTable. It then
        ''' asks the shared builder for an INSERT (pblnInsert True) or an UPDATE keyed on slot 1.
        ''' Any exception returns "", which InsertValuesToDB treats as "nothing to run".
        ''' </summary>
        Private Function GetInsertQuery(ByVal pblnInsert As Boolean) As String
            Dim strColumns(NUMBER_OF_COLUMNS) As String
            Dim lstrValues(NUMBER_OF_COLUMNS) As String

            Try
                strColumns = GetNames()
                lstrValues(1) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(1))
                lstrValues(2) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(2))
                lstrValues(3) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(3))
                lstrValues(4) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(4))
                lstrValues(5) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(5))
                lstrValues(6) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(6))
                lstrValues(7) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(7))
                lstrValues(8) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(8))
                lstrValues(9) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(9))
                lstrValues(10) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(10))
                ' Only logs a symbol that formats as NULL; the record is still written even though
                ' MPSymbol is NOT NULL in CreateTable.
                If lstrValues(10) Is Nothing OrElse lstrValues(10).Trim().ToUpper() = "NULL" Then
                    Console.WriteLine("MPSymbol was NULL : " + lstrValues(10))
                End If
                lstrValues(11) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(11))
                lstrValues(12) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(12))
                lstrValues(13) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(13))
                lstrValues(14) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(14))
                lstrValues(15) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(15))
                lstrValues(16) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(16))
                lstrValues(17) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(17))
                lstrValues(18) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(18))
                lstrValues(19) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(19))
                lstrValues(20) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(20))
                lstrValues(21) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(21))
                lstrValues(22) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(22))
                lstrValues(23) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(23))
                lstrValues(24) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(24))
                lstrValues(25) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(25))
                lstrValues(26) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(26))
                lstrValues(27) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(27))
                lstrValues(28) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(28))
                lstrValues(29) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(29))
                lstrValues(30) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(30))
                lstrValues(31) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(31))
                lstrValues(32) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(32))
                lstrValues(33) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(33))
                lstrValues(34) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(34))
                lstrValues(35) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(35))
                lstrValues(36) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(36))
                lstrValues(37) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(37))
                lstrValues(38) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(38))
                lstrValues(39) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(39))
                lstrValues(40) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(40))
                lstrValues(41) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(41))
                lstrValues(42) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(42))
                lstrValues(43) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(43))
                lstrValues(44) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(44))
                lstrValues(45) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(45))
                lstrValues(46) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(46))
                lstrValues(47) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(47))
                lstrValues(48) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(48))
                lstrValues(49) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(49))
                lstrValues(50) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(50))
                lstrValues(51) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(51))
                lstrValues(52) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(52))
                lstrValues(53) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(53))
                lstrValues(54) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(54))
                lstrValues(55) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(55))
                lstrValues(56) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(56))
                lstrValues(57) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(57))
                lstrValues(58) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(58))
                lstrValues(59) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(59))
                lstrValues(60) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(60))
                lstrValues(61) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(61))
                ' Slots 62, 65 and 67 are datetime columns (created at, last updated at, field 2),
                ' so they go through the date formatter.
                lstrValues(62) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentMarginPosition(62))
                lstrValues(63) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(63))
                lstrValues(64) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(64))
                lstrValues(65) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentMarginPosition(65))
                lstrValues(66) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(66))
                lstrValues(67) = LocalDbUtilitySQL.GetSQLITEDateValue(CurrentMarginPosition(67))
                lstrValues(68) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(68))
                lstrValues(69) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(69))
                ' Row state is NOT NULL in the table, so an empty or NULL-formatted value is
                ' replaced by 1; the Integer becomes the string "1" in the array.
                If LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(70)).Trim().Length = 0 OrElse LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(70)).Trim().ToUpper() = "NULL" Then
                    lstrValues(70) = 1
                Else
                    lstrValues(70) = LocalDbUtilitySQL.GetSQLNumericValue(CurrentMarginPosition(70))
                End If

                lstrValues(71) = LocalDbUtilitySQL.GetSQLStringValue(CurrentMarginPosition(71))
                ' Slot 1 (MPID) is passed as the key index for updates; it is the table's primary
                ' key in CreateTable.
                If (pblnInsert) Then
                    Return LocalDbUtilitySQL.GetInsertQuery(Constants.General.TABLE_MARGIN_POSITIONS, strColumns, lstrValues, NUMBER_OF_COLUMNS, True)
                Else
                    Return LocalDbUtilitySQL.GetUpdateQuery(Constants.General.TABLE_MARGIN_POSITIONS, strColumns, lstrValues, 1, NUMBER_OF_COLUMNS, True)
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Column names for slots 1 to 71, in the same order as CreateTable and
        ''' MarginPositionColumn. Slot 0 stays Nothing, matching the unused slot of the value array.
        ''' </summary>
        Private Shared Function GetNames() As String()
            Dim strColumn(NUMBER_OF_COLUMNS) As String
            strColumn(1) = Constants.MarginPositionBean.f_Id
            strColumn(2) = Constants.MarginPositionBean.f_SequenceId
            strColumn(3) = Constants.MarginPositionBean.f_ExId
            strColumn(4) = Constants.MarginPositionBean.f_UsId
            strColumn(5) = Constants.MarginPositionBean.f_USBackOfficeId
            strColumn(6) = Constants.MarginPositionBean.f_ScId
            strColumn(7) = Constants.MarginPositionBean.f_MarketId
            strColumn(8) = Constants.MarginPositionBean.f_CnId
            strColumn(9) = Constants.MarginPositionBean.f_InstrumentType
            strColumn(10) = Constants.MarginPositionBean.f_Symbol
            strColumn(11) = Constants.MarginPositionBean.f_Series
            strColumn(12) = Constants.MarginPositionBean.f_ExpiryDate
            strColumn(13) = Constants.MarginPositionBean.f_StrikePrice
            strColumn(14) = Constants.MarginPositionBean.f_OptionType
            strColumn(15) = Constants.MarginPositionBean.f_TradeTurnOverAmount
            strColumn(16) = Constants.MarginPositionBean.f_TurnOverAmount
            strColumn(17) = Constants.MarginPositionBean.f_TradeGrossAmount
            strColumn(18) = Constants.MarginPositionBean.f_TradeNetAmount
            strColumn(19) = Constants.MarginPositionBean.f_GrossAmount
            strColumn(20) = Constants.MarginPositionBean.f_NetAmount
            strColumn(21) = Constants.MarginPositionBean.f_BuyAmount
            strColumn(22) = Constants.MarginPositionBean.f_SellAmount
            strColumn(23) = Constants.MarginPositionBean.f_BuyOutstandingAmount
            strColumn(24) = Constants.MarginPositionBean.f_SellOutstandingAmount
            strColumn(25) = Constants.MarginPositionBean.f_TotalBuyAmount
            strColumn(26) = Constants.MarginPositionBean.f_TotalSellAmount
            strColumn(27) = Constants.MarginPositionBean.f_BuyOutstandingDepositQuantity
            strColumn(28) = Constants.MarginPositionBean.f_BuyOutstandingTradingLimitQuantity
            strColumn(29) = Constants.MarginPositionBean.f_BuyOutstandingDepositAmount
            strColumn(30) = Constants.MarginPositionBean.f_BuyOutstandingTradingLimitAmount
            strColumn(31) = Constants.MarginPositionBean.f_SellOutstandingDepositQuantity
            strColumn(32) = Constants.MarginPositionBean.f_SellOutstandingTradingLimitQuantity
            strColumn(33) = Constants.MarginPositionBean.f_SellOutstandingDepositAmount
            strColumn(34) = Constants.MarginPositionBean.f_SellOutstandingTradingLimitAmount
            strColumn(35) = Constants.MarginPositionBean.f_BuyDepositQuantity
            strColumn(36) = Constants.MarginPositionBean.f_BuyTradingLimitQuantity
            strColumn(37) = Constants.MarginPositionBean.f_BuyDepositAmount
            strColumn(38) = Constants.MarginPositionBean.f_BuyTradingLimitAmount
            strColumn(39) = Constants.MarginPositionBean.f_SellDepositQuantity
            strColumn(40) = Constants.MarginPositionBean.f_SellTradingLimitQuantity
            strColumn(41) = Constants.MarginPositionBean.f_SellDepositAmount
            strColumn(42) = Constants.MarginPositionBean.f_SellTradingLimitAmount
            strColumn(43) = Constants.MarginPositionBean.f_NetQuantity
            strColumn(44) = Constants.MarginPositionBean.f_ProfitLoss
            strColumn(45) = Constants.MarginPositionBean.f_NotionalLoss
            strColumn(46) = Constants.MarginPositionBean.f_UsedDeposit
            strColumn(47) = Constants.MarginPositionBean.f_OrderUsedDeposit
            strColumn(48) = Constants.MarginPositionBean.f_TradeUsedDeposit
            strColumn(49) = Constants.MarginPositionBean.f_TradingLimitUsed
            strColumn(50) = Constants.MarginPositionBean.f_OrderTradingLimitUsed
            strColumn(51) = Constants.MarginPositionBean.f_TradeTradingLimitUsed
            strColumn(52) = Constants.MarginPositionBean.f_SpecialMarginAmount
            strColumn(53) = Constants.MarginPositionBean.f_OrderSpecialMarginAmount
            strColumn(54) = Constants.MarginPositionBean.f_TradeSpecialMarginAmount
            strColumn(55) = Constants.MarginPositionBean.f_LienMarginAmount
            strColumn(56) = Constants.MarginPositionBean.f_OrderLienMarginAmount
            strColumn(57) = Constants.MarginPositionBean.f_TradeLienMarginAmount
            strColumn(58) = Constants.MarginPositionBean.f_EquitySales
            strColumn(59) = Constants.MarginPositionBean.f_DerivativesSales
            strColumn(60) = Constants.MarginPositionBean.f_CreatedBy
            strColumn(61) = Constants.MarginPositionBean.f_CreatedByLogin
            strColumn(62) = Constants.MarginPositionBean.f_CreatedAt
            strColumn(63) = Constants.MarginPositionBean.f_LastUpdatedBy
            strColumn(64) = Constants.MarginPositionBean.f_LastUpdatedByLogin
            strColumn(65) = Constants.MarginPositionBean.f_LastUpdatedAt
            strColumn(66) = Constants.MarginPositionBean.f_Field1
            strColumn(67) = Constants.MarginPositionBean.f_Field2
            strColumn(68) = Constants.MarginPositionBean.f_Field3
            strColumn(69) = Constants.MarginPositionBean.f_Field4
            strColumn(70) = Constants.MarginPositionBean.f_RowState
            strColumn(71) = Constants.MarginPositionBean.f_Identifier
            Return strColumn
        End Function
        ''' <summary>
        ''' Convenience overload that discards the stored-record count and passes no command object.
        ''' </summary>
        Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String) As Boolean
            Dim lngCount As Long
            Dim lobjCommand As SqlCommand = Nothing
            Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, lngCount, lobjCommand)
        End Function

        ''' <summary>
        ''' Overload that reports how many records were stored through plngCount but passes no
        ''' command object.
        ''' </summary>
        Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Long) As Boolean
            Dim lobjCommand As SqlCommand = Nothing
            Return SetMarginPosition(pobjConnection, plngUserIdForConnection, pstrMarginPositionStream, plngCount, lobjCommand)
        End Function
        ''' <summary>
        ''' Parses one reply and stores its records. Replies whose first field is not "82" hold one
        ''' full record per line, copied field for field. An "82" reply carries one record with
        ''' fields in a different layout; it is remapped, gaps are filled by CalculateValues, and
        ''' then it is stored. The result reflects the last record stored, so an earlier failure can
        ''' be hidden by a later success. Exceptions return False and leave the message for
        ''' getErrorMessage.
        ''' </summary>
        Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrMarginPositionStream As String, ByRef plngCount As Long, ByRef pobjCommand As SqlCommand) As Boolean
            Dim blnSuccess As Boolean
            ' The lock makes parsing and saving of CurrentMarginPosition atomic per instance,
            ' because InsertValuesToDB and GetInsertQuery read that array rather than taking
            ' parameters.
            SyncLock Me
                Dim i As Integer
                Dim lobjRecordHelper As RecordSplitter.RecordHelper
                Dim lobjInterfaceTobeLoaded As IScript
                Try
                    Me.mstrErrorMessage = Nothing

                    ' When opening the user database reports failure, it attempts to create the
                    ' table on the same connection. That result is not checked and processing
                    ' continues.
                    If Not LocalDbUtilitySQL.OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, Constants.General.DATABASE_TRANSACTION, mstrAppPath, "") Then
                        If Not CreateTable(pobjConnection, plngUserIdForConnection) Then

                        End If
                    End If

                    ' A stream that starts with a download code (0, 6, 7 or 8 plus the column
                    ' separator) but contains no record separator is emptied, so a header with no
                    ' records stores nothing. With a record separator present, the stream is kept
                    ' as it is.
                    If (pstrMarginPositionStream.StartsWith(6 & Constants.StockConstants.COLUMNSEPARATOR) Or pstrMarginPositionStream.StartsWith(7 & Constants.StockConstants.COLUMNSEPARATOR) Or pstrMarginPositionStream.StartsWith(8 & Constants.StockConstants.COLUMNSEPARATOR) Or pstrMarginPositionStream.StartsWith("0" & Constants.StockConstants.COLUMNSEPARATOR)) Then
                        i = pstrMarginPositionStream.IndexOf(Constants.StockConstants.RECORDSEPARATOR)
                        If i < 0 Then
                            pstrMarginPositionStream = ""
                        Else
                            pstrMarginPositionStream = pstrMarginPositionStream
                        End If
                    End If

                    ' The helper splits the stream into records and fields; getField(record,
                    ' field) is zero-based on both axes.
                    lobjRecordHelper = New RecordSplitter.RecordHelper(pstrMarginPositionStream)
                    If lobjRecordHelper.getField(0, 0) <> "82" Then '82 is the message number for delta download of Limit
                        ' Full-record format: record i field k goes into slot k + 1, so field 0
                        ' becomes MPID and field 70 becomes Identifier.
                        For i = 0 To lobjRecordHelper.getRecords().Length - 1
                            ' A final record whose first field is "N" or "Y" is a trailer and is
                            ' not stored.
                            If ((i = (lobjRecordHelper.getRecords().Length - 1)) AndAlso (lobjRecordHelper.getField(i, 0) = "N" OrElse lobjRecordHelper.getField(i, 0) = "Y")) Then
                                Exit For
                            End If
                            ' A fresh array per record, so no value from the previous record can
                            ' leak into a column this record leaves empty.
                            CurrentMarginPosition = New String(NUMBER_OF_COLUMNS) {}
                            ' Records with an empty second field (the sequence id) are skipped,
                            ' leaving CurrentMarginPosition as an array of Nothing.
                            If Not (lobjRecordHelper.getField(i, 1) Is Nothing) AndAlso lobjRecordHelper.getField(i, 1).Trim().Length > 0 Then
                                CurrentMarginPosition(1) = lobjRecordHelper.getField(i, 0)
                                CurrentMarginPosition(2) = lobjRecordHelper.getField(i, 1)
                                CurrentMarginPosition(3) = lobjRecordHelper.getField(i, 2)
                                CurrentMarginPosition(4) = lobjRecordHelper.getField(i, 3)
                                CurrentMarginPosition(5) = lobjRecordHelper.getField(i, 4)
                                CurrentMarginPosition(6) = lobjRecordHelper.getField(i, 5)
                                CurrentMarginPosition(7) = lobjRecordHelper.getField(i, 6)
                                CurrentMarginPosition(8) = lobjRecordHelper.getField(i, 7)
                                CurrentMarginPosition(9) = lobjRecordHelper.getField(i, 8)
                                CurrentMarginPosition(10) = lobjRecordHelper.getField(i, 9)
                                CurrentMarginPosition(11) = lobjRecordHelper.getField(i, 10)
                                CurrentMarginPosition(12) = lobjRecordHelper.getField(i, 11)
                                CurrentMarginPosition(13) = lobjRecordHelper.getField(i, 12)
                                CurrentMarginPosition(14) = lobjRecordHelper.getField(i, 13)
                                CurrentMarginPosition(15) = lobjRecordHelper.getField(i, 14)
                                CurrentMarginPosition(16) = lobjRecordHelper.getField(i, 15)
                                CurrentMarginPosition(17) = lobjRecordHelper.getField(i, 16)
                                CurrentMarginPosition(18) = lobjRecordHelper.getField(i, 17)
                                CurrentMarginPosition(19) = lobjRecordHelper.getField(i, 18)
                                CurrentMarginPosition(20) = lobjRecordHelper.getField(i, 19)
                                CurrentMarginPosition(21) = lobjRecordHelper.getField(i, 20)
                                CurrentMarginPosition(22) = lobjRecordHelper.getField(i, 21)
                                CurrentMarginPosition(23) = lobjRecordHelper.getField(i, 22)
                                CurrentMarginPosition(24) = lobjRecordHelper.getField(i, 23)
                                CurrentMarginPosition(25) = lobjRecordHelper.getField(i, 24)
                                CurrentMarginPosition(26) = lobjRecordHelper.getField(i, 25)
                                CurrentMarginPosition(27) = lobjRecordHelper.getField(i, 26)
                                CurrentMarginPosition(28) = lobjRecordHelper.getField(i, 27)
                                CurrentMarginPosition(29) = lobjRecordHelper.getField(i, 28)
                                CurrentMarginPosition(30) = lobjRecordHelper.getField(i, 29)
                                CurrentMarginPosition(31) = lobjRecordHelper.getField(i, 30)
                                CurrentMarginPosition(32) = lobjRecordHelper.getField(i, 31)
                                CurrentMarginPosition(33) = lobjRecordHelper.getField(i, 32)
                                CurrentMarginPosition(34) = lobjRecordHelper.getField(i, 33)
                                CurrentMarginPosition(35) = lobjRecordHelper.getField(i, 34)
                                CurrentMarginPosition(36) = lobjRecordHelper.getField(i, 35)
                                CurrentMarginPosition(37) = lobjRecordHelper.getField(i, 36)
                                CurrentMarginPosition(38) = lobjRecordHelper.getField(i, 37)
                                CurrentMarginPosition(39) = lobjRecordHelper.getField(i, 38)
                                CurrentMarginPosition(40) = lobjRecordHelper.getField(i, 39)
                                CurrentMarginPosition(41) = lobjRecordHelper.getField(i, 40)
                                CurrentMarginPosition(42) = lobjRecordHelper.getField(i, 41)
                                CurrentMarginPosition(43) = lobjRecordHelper.getField(i, 42)
                                CurrentMarginPosition(44) = lobjRecordHelper.getField(i, 43)
                                CurrentMarginPosition(45) = lobjRecordHelper.getField(i, 44)
                                CurrentMarginPosition(46) = lobjRecordHelper.getField(i, 45)
                                CurrentMarginPosition(47) = lobjRecordHelper.getField(i, 46)
                                CurrentMarginPosition(48) = lobjRecordHelper.getField(i, 47)
                                CurrentMarginPosition(49) = lobjRecordHelper.getField(i, 48)
                                CurrentMarginPosition(50) = lobjRecordHelper.getField(i, 49)
                                CurrentMarginPosition(51) = lobjRecordHelper.getField(i, 50)
                                CurrentMarginPosition(52) = lobjRecordHelper.getField(i, 51)
                                CurrentMarginPosition(53) = lobjRecordHelper.getField(i, 52)
                                CurrentMarginPosition(54) = lobjRecordHelper.getField(i, 53)
                                CurrentMarginPosition(55) = lobjRecordHelper.getField(i, 54)
                                CurrentMarginPosition(56) = lobjRecordHelper.getField(i, 55)
                                CurrentMarginPosition(57) = lobjRecordHelper.getField(i, 56)
                                CurrentMarginPosition(58) = lobjRecordHelper.getField(i, 57)
                                CurrentMarginPosition(59) = lobjRecordHelper.getField(i, 58)
                                CurrentMarginPosition(60) = lobjRecordHelper.getField(i, 59)
                                CurrentMarginPosition(61) = lobjRecordHelper.getField(i, 60)
                                CurrentMarginPosition(62) = lobjRecordHelper.getField(i, 61)
                                CurrentMarginPosition(63) = lobjRecordHelper.getField(i, 62)
                                CurrentMarginPosition(64) = lobjRecordHelper.getField(i, 63)
                                CurrentMarginPosition(65) = lobjRecordHelper.getField(i, 64)
                                CurrentMarginPosition(66) = lobjRecordHelper.getField(i, 65)
                                CurrentMarginPosition(67) = lobjRecordHelper.getField(i, 66)
                                CurrentMarginPosition(68) = lobjRecordHelper.getField(i, 67)
                                CurrentMarginPosition(69) = lobjRecordHelper.getField(i, 68)
                                CurrentMarginPosition(70) = lobjRecordHelper.getField(i, 69)
                                CurrentMarginPosition(71) = lobjRecordHelper.getField(i, 70)
                                ' Each stored record overwrites blnSuccess, so only the last
                                ' record's outcome is returned.
                                blnSuccess = InsertValuesToDB(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)
                            End If
                        Next
                    Else 'SLIDE  82 ~ 1 ~ 0 ~ 0 ~ 0 ~ 120 ~ 22 ~ 4004 ~ 1| 82 ~ 1 ~ 0 ~ 0 ~ 0 ~ 120 ~ 22 ~ 4004 ~ 1
                        ' Only record 0 is processed in this format. Field 0 holds the "82"
                        ' marker, so data starts at field 1, and slots 15 to 26, 43, 45, 46, 52
                        ' and 55 are left for CalculateValues.
                        If Not (lobjRecordHelper.getField(0, 1) Is Nothing) AndAlso lobjRecordHelper.getField(0, 1).Trim().Length > 0 Then
                            CurrentMarginPosition = New String(NUMBER_OF_COLUMNS) {}
                            CurrentMarginPosition(1) = lobjRecordHelper.getField(0, 1)
                            CurrentMarginPosition(2) = lobjRecordHelper.getField(0, 2)
                            CurrentMarginPosition(3) = lobjRecordHelper.getField(0, 3)
                            CurrentMarginPosition(4) = lobjRecordHelper.getField(0, 4)
                            CurrentMarginPosition(5) = lobjRecordHelper.getField(0, 5)
                            ' Slots 6 and 7 come from fields 7 and 6 respectively; this reply
                            ' carries market before scrip id.
                            CurrentMarginPosition(6) = lobjRecordHelper.getField(0, 7)
                            CurrentMarginPosition(7) = lobjRecordHelper.getField(0, 6)
                            CurrentMarginPosition(8) = lobjRecordHelper.getField(0, 8)
                            ' Slot 9 (instrument name) is field 48, and slot 71 (Identifier) is
                            ' field 49 further down; the instrument details sit at the end of this
                            ' layout.
                            CurrentMarginPosition(9) = lobjRecordHelper.getField(0, 48)
                            ' Field 56 is expected to exist. When it is blank, the symbol is
                            ' looked up from exchange (slot 3), scrip id (slot 6) and market (slot
                            ' 7); if the lookup finds nothing, slot 10 stays Nothing.
                            If lobjRecordHelper.getField(0, 56).Trim().Length > 0 Then
                                CurrentMarginPosition(10) = lobjRecordHelper.getField(0, 56) 'Symbol
                            Else 'SLIDE: out v_21 = getScrip.getStockId(in_exchid,in_market,in_token)
                                lobjInterfaceTobeLoaded = mobjutilityScrip.GetScript(CType(CurrentMarginPosition(3), Integer), CType(CurrentMarginPosition(6), Long), CType(CurrentMarginPosition(7), Integer))
                                If Not lobjInterfaceTobeLoaded Is Nothing Then
                                    CurrentMarginPosition(10) = lobjInterfaceTobeLoaded.Symbol
                                End If
                            End If
                            CurrentMarginPosition(11) = lobjRecordHelper.getField(0, 50) 'series
                            CurrentMarginPosition(12) = lobjRecordHelper.getField(0, 55) 'expdate
                            CurrentMarginPosition(13) = lobjRecordHelper.getField(0, 52) 'strike
                            CurrentMarginPosition(14) = lobjRecordHelper.getField(0, 53) 'opttype

                            ' Slots 27 to 42 are taken from reply fields 9 to 24 in a crossed
                            ' order, with outstanding trading limits in fields 9 to 12,
                            ' outstanding deposits in 13 to 16, trading limits in 17 to 20 and
                            ' deposits in 21 to 24.
                            CurrentMarginPosition(27) = lobjRecordHelper.getField(0, 13) 'out v_32 = 0 -- Ord
                            CurrentMarginPosition(28) = lobjRecordHelper.getField(0, 9) 'out v_30 = in_logotradelimqty
                            CurrentMarginPosition(29) = lobjRecordHelper.getField(0, 14) 'out v_33 = 0 -- ord
                            CurrentMarginPosition(30) = lobjRecordHelper.getField(0, 10)  'out v_31 = in_logotradelimamt
                            CurrentMarginPosition(31) = lobjRecordHelper.getField(0, 15)  'out v_36 = 0 -- ord
                            CurrentMarginPosition(32) = lobjRecordHelper.getField(0, 11) 'out v_34 = in_shortoutdeplimqty
                            CurrentMarginPosition(33) = lobjRecordHelper.getField(0, 16) 'out v_37 = 0 -- ord 
                            CurrentMarginPosition(34) = lobjRecordHelper.getField(0, 12) 'out v_35 = in_shortoutdeplimamt
                            CurrentMarginPosition(35) = lobjRecordHelper.getField(0, 21) 'out v_9 = in_logdepqty
                            CurrentMarginPosition(36) = lobjRecordHelper.getField(0, 17) 'out v_7 = in_logtradelimqty
                            CurrentMarginPosition(37) = lobjRecordHelper.getField(0, 22) 'out v_10 = in_logdepamt
                            CurrentMarginPosition(38) = lobjRecordHelper.getField(0, 18) 'out v_8 = in_logtradelimamt
                            CurrentMarginPosition(39) = lobjRecordHelper.getField(0, 23) 'out v_13 = in_shortdepqty
                            CurrentMarginPosition(40) = lobjRecordHelper.getField(0, 19) 'out v_11 = in_shorttradelimqty
                            CurrentMarginPosition(41) = lobjRecordHelper.getField(0, 24) 'out v_14 = in_shortdepamt
                            CurrentMarginPosition(42) = lobjRecordHelper.getField(0, 20) 'out v_12 = in_shorttradelimamt
                            CurrentMarginPosition(44) = lobjRecordHelper.getField(0, 33) 'out v_61 = in_initmarginused

                            CurrentMarginPosition(47) = lobjRecordHelper.getField(0, 29) ' ***out v_41 = in_deposit  + in_equitydeposit--SPCASE
                            CurrentMarginPosition(48) = lobjRecordHelper.getField(0, 30) ' out v_62 = 0
                            ' CalculateValues later replaces slot 49 with the sum of slots 50 and
                            ' 51, so the value read here is not the one stored.
                            CurrentMarginPosition(49) = lobjRecordHelper.getField(0, 32) ' ***out v_42 = in_equitytradelimit + in_tradelimit--SPCASE
                            CurrentMarginPosition(50) = lobjRecordHelper.getField(0, 31) ' out v_63 = 0 -- ord
                            ' Slot 51 reads the same field 32 as slot 49.
                            CurrentMarginPosition(51) = lobjRecordHelper.getField(0, 32) 'out v_64 = 0

                            CurrentMarginPosition(53) = lobjRecordHelper.getField(0, 25) 'out v_47 = in_splmargin
                            CurrentMarginPosition(54) = lobjRecordHelper.getField(0, 26) 'out v_65 = 0
                            CurrentMarginPosition(56) = lobjRecordHelper.getField(0, 27) 'out v_48 = in_lienmargin
                            CurrentMarginPosition(57) = lobjRecordHelper.getField(0, 28) 'out v_66 = 0

                            CurrentMarginPosition(58) = lobjRecordHelper.getField(0, 34) 'out v_67 = in_equitysales
                            CurrentMarginPosition(59) = lobjRecordHelper.getField(0, 35) 'out v_68 =  in_dervsales
                            CurrentMarginPosition(60) = lobjRecordHelper.getField(0, 36) 'out v_69 = in_createdby
                            CurrentMarginPosition(61) = lobjRecordHelper.getField(0, 37) 'out v_70 = in_createdbylogin
                            CurrentMarginPosition(62) = lobjRecordHelper.getField(0, 38) 'out v_71 = in_createdat
                            CurrentMarginPosition(63) = lobjRecordHelper.getField(0, 39) 'out v_72 = in_lastupdatedby
                            CurrentMarginPosition(64) = lobjRecordHelper.getField(0, 40) 'out v_73 = in_lastupdatedbylogin
                            CurrentMarginPosition(65) = lobjRecordHelper.getField(0, 41) 'out v_74 = in_lastupdatedat
                            CurrentMarginPosition(66) = lobjRecordHelper.getField(0, 42) 'out v_75 = in_field1
                            CurrentMarginPosition(67) = lobjRecordHelper.getField(0, 43) 'out v_76 = in_field2
                            CurrentMarginPosition(68) = lobjRecordHelper.getField(0, 44) 'out v_77 = in_field3
                            CurrentMarginPosition(69) = lobjRecordHelper.getField(0, 45) 'out v_78 = in_field4
                            CurrentMarginPosition(70) = lobjRecordHelper.getField(0, 46) 'out v_2 = in_rowstate
                            CurrentMarginPosition(71) = lobjRecordHelper.getField(0, 49)
                            ' CalculateValues parses every amount slot it reads with Long.Parse. A
                            ' blank or non-integer value in any of them throws, which the Catch
                            ' below turns into a False result and an error message.
                            CalculateValues()
                            blnSuccess = InsertValuesToDB(plngCount, pobjConnection, plngUserIdForConnection, pobjCommand)
                        End If
                    End If

                Catch ex As Exception
                    ' The exception text is kept in mstrErrorMessage so the caller can fetch it
                    ' with getErrorMessage.
                    Console.WriteLine(ex.Message)
                    mstrErrorMessage = ex.Message
                    blnSuccess = False
                End Try
            End SyncLock
            Return blnSuccess
        End Function
        ''' <summary>
        ''' Saves CurrentMarginPosition as one row. It looks up slot 1 as MPID, runs an UPDATE if
        ''' the row exists and an INSERT otherwise, and adds 1 to plngCount when a query was built
        ''' and executed. It returns True only on that path; any other failure is swallowed and
        ''' yields the default False. Afterwards it writes the record's segment into
        ''' CurrentMarketByPrice, whether or not the save succeeded.
        ''' </summary>
        Private Function InsertValuesToDB(ByRef plngCount As Long, ByVal pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pobjCommand As SqlClient.SqlCommand) As Boolean
            Dim lstrQuery, lstrSelectQuery As String
            Dim lobjCommand As SqlClient.SqlCommand = Nothing
            Dim lobjExistingRecords As SqlClient.SqlDataReader = Nothing
            Try
                Try
                    ' MPID is passed as a parameter, trimmed, so the existence check is not
                    ' affected by the record's text.
                    lstrSelectQuery = "SELECT MPID FROM " & Constants.General.TABLE_MARGIN_POSITIONS & " WHERE MPID = @MPID"

                    lobjCommand = pobjConnection.CreateCommand()
                    lobjCommand.CommandText = lstrSelectQuery.ToString()
                    lobjCommand.Parameters.AddWithValue("@MPID", CurrentMarginPosition(1).Trim())
                    lobjExistingRecords = lobjCommand.ExecuteReader()

                Catch lexp As Exception
                    ' Only an exception whose message contains "NETWORK ERROR" is retried: once,
                    ' after 10 ms, reopening the connection if it closed. Any other exception
                    ' leaves the reader Nothing, so the Read below throws and the outer Catch
                    ' returns False.
                    If UCase(lexp.Message).IndexOf("NETWORK ERROR") > -1 Then
                        Debug.WriteLine("NW Err for checking existing rec in netpos")
                        Thread.Sleep(10)
                        If pobjConnection.State = ConnectionState.Closed Then
                            pobjConnection.Open()
                        End If
                        lobjExistingRecords = lobjCommand.ExecuteReader()
                        Debug.WriteLine("Query Executed after nw err")

                    End If
                End Try
                ' The reader is closed before the insert or update runs, because the same
                ' connection carries the next command.
                If lobjExistingRecords.Read() = True Then
                    lobjExistingRecords.Close()
                    lstrQuery = GetInsertQuery(False)
                Else
                    lobjExistingRecords.Close()
                    lstrQuery = GetInsertQuery(True)
                End If
                ' An empty query means GetInsertQuery failed; the record is not counted and the
                ' function returns False.
                If lstrQuery <> "" Then
                    LocalDbUtilitySQL.ExecuteInsertQuery(pobjConnection, lstrQuery, pobjCommand, False)

                    plngCount += 1
                    InsertValuesToDB = True
                Else
                    Console.WriteLine("Unable to save data to DB Insert/Update query not formed.")
                End If
            Catch exp As Exception
            Finally
                ' Disposes the lookup command and closes the reader on every path, including the
                ' exceptions swallowed above.
                If Not (lobjCommand Is Nothing) Then
                    lobjCommand.Dispose()
                End If
                If Not (lobjExistingRecords Is Nothing) Then
                    If Not (lobjExistingRecords.IsClosed) Then
                        lobjExistingRecords.Close()
                    End If
                End If
            End Try
            'Update CurrentMarketByprice Table
            Try
                ' Runs only when slot 8 holds a value; trimming a Nothing slot throws, which the
                ' Catch below logs. The row in CurrentMarketByPrice is matched on exchange (slot
                ' 3), market (slot 7) and token (slot 6), and its segment is set to slot 8.
                If CurrentMarginPosition(8).Trim.Length > 0 Then
                    ' Called with pblnCheckTable False, so it returns True at once without
                    ' checking that CurrentMarketByPrice exists.
                    CurrentMarketByPrice.OpenTable(pobjConnection, plngUserIdForConnection, False)
                    lstrQuery = "Update CurrentMarketByPrice set cmbpsegment  = @Segment where cmbpexchange = @Exchange and cmbpmarket = @Market and cmbptoken = @Token"
                    lobjCommand = pobjConnection.CreateCommand()
                    lobjCommand.CommandText = lstrQuery
                    lobjCommand.Parameters.AddWithValue("@Segment", CurrentMarginPosition(8))
                    lobjCommand.Parameters.AddWithValue("@Exchange", CurrentMarginPosition(3))
                    lobjCommand.Parameters.AddWithValue("@Market", CurrentMarginPosition(7))
                    lobjCommand.Parameters.AddWithValue("@Token", CurrentMarginPosition(6))
                    lobjCommand.ExecuteNonQuery()
                End If
            Catch ex As Exception
                Debug.WriteLine("Error while updating Segment" + ex.Message)
            End Try
        End Function
        ''' <summary>
        ''' Derives the summary slots of the "82" format from its deposit and trading-limit amounts;
        ''' it runs before InsertValuesToDB so the NOT NULL amount columns have values. For segment
        ''' codes 1, 2, 4 and 5 (slot 8) trading-limit amounts are added to deposit amounts; for
        ''' other codes only deposit amounts count. Each result is stored back as a string because
        ''' the array is String-typed.
        ''' </summary>
        Private Sub CalculateValues()
            ' Although named as a market id, the value read is slot 8 (MPCNID), and it is compared
            ' against the SEGMENT constants.
            Dim enMarketId As Integer = CInt(CurrentMarginPosition(MarginPositionColumn.MPCNID))
            If (enMarketId = SEGMENT_EQUITY Or enMarketId = SEGMENT_FUTURES Or enMarketId = SEGMENT_COMMODITY_CASH Or enMarketId = SEGMENT_COMMODITY_FUTURES) Then
                ' Example: buy deposit 100, buy limit 50, sell deposit 30, sell limit 20 gives a
                ' trade turnover of 100 + 50 + 30 + 20 = 200.
                CurrentMarginPosition(MarginPositionColumn.MPTradeTurnoverAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyTradingLimitAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellTradingLimitAmount)), String)
                ' Turnover adds the four outstanding amounts to the trade turnover just stored, so
                ' this line must run after the one above.
                CurrentMarginPosition(MarginPositionColumn.MPTurnoverAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeTurnoverAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingTradingLmtAmt)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingTradingLmtAmt)), String)
                ' Net = buy deposit + (buy limit - sell deposit - sell limit); the subtraction is
                ' done in Double and read back as Long through its string form. With the numbers
                ' above, 100 + (50 - 30 - 20) = 100.
                CurrentMarginPosition(MarginPositionColumn.MPTradeNetAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyDepositAmount)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(MarginPositionColumn.MPBuyTradingLimitAmount)) - CDbl(CurrentMarginPosition(MarginPositionColumn.MPSellDepositAmount)) - CDbl(CurrentMarginPosition(MarginPositionColumn.MPSellTradingLimitAmount)))), String)
                ' Gross is the absolute net, so a net of -40 gives 40.
                CurrentMarginPosition(MarginPositionColumn.MPTradeGrossAmount) = CType(Math.Abs(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeNetAmount))), String)
                ' Overall net adds the outstanding balance, outstanding buy deposit + (buy limit -
                ' sell deposit - sell limit), to the trade net computed two lines up.
                CurrentMarginPosition(MarginPositionColumn.MPNetAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeNetAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingDepositAmount)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingTradingLmtAmt)) - CDbl(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingDepositAmount)) - CDbl(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingTradingLmtAmt)))), String)
                CurrentMarginPosition(MarginPositionColumn.MPGrossAmount) = CType(Math.Abs(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPNetAmount))), String)
                ' Buy and sell outstanding are the deposit plus trading-limit outstanding amounts
                ' on each side.
                CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingTradingLmtAmt)), String)
                CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingTradingLmtAmt)), String)
                ' Buy and sell amounts are the deposit plus trading-limit amounts on each side:
                ' 100 + 50 = 150 and 30 + 20 = 50 in the example.
                CurrentMarginPosition(MarginPositionColumn.MPBuyAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyTradingLimitAmount)), String)
                CurrentMarginPosition(MarginPositionColumn.MPSellAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellTradingLimitAmount)), String)
            Else
                ' Other segments ignore every trading-limit amount: turnover is buy deposit + sell
                ' deposit, so 100 and 30 give 130.
                CurrentMarginPosition(MarginPositionColumn.MPTradeTurnoverAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellDepositAmount)), String)
                CurrentMarginPosition(MarginPositionColumn.MPTurnoverAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeTurnoverAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingDepositAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingDepositAmount)), String)
                ' Trade net is buy deposit minus sell deposit: 100 - 30 = 70, and the gross on the
                ' next line is also 70.
                CurrentMarginPosition(MarginPositionColumn.MPTradeNetAmount) = CType(Long.Parse(CStr(CDbl(CurrentMarginPosition(MarginPositionColumn.MPBuyDepositAmount)) - CDbl(CurrentMarginPosition(MarginPositionColumn.MPSellDepositAmount)))), String)
                CurrentMarginPosition(MarginPositionColumn.MPTradeGrossAmount) = CType(Math.Abs(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeNetAmount))), String)
                ' Overall net adds outstanding buy deposit minus outstanding sell deposit to the
                ' trade net.
                CurrentMarginPosition(MarginPositionColumn.MPNetAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeNetAmount)) + Long.Parse(CStr(CDbl(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingDepositAmount)) - CDbl(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingDepositAmount)))), String)
                CurrentMarginPosition(MarginPositionColumn.MPGrossAmount) = CType(Math.Abs(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPNetAmount))), String)
                ' With no trading limits, each outstanding and traded side amount is just the
                ' corresponding deposit amount.
                CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingDepositAmount)), String)
                CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingDepositAmount)), String)
                CurrentMarginPosition(MarginPositionColumn.MPBuyAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyDepositAmount)), String)
                CurrentMarginPosition(MarginPositionColumn.MPSellAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellDepositAmount)), String)
            End If
            ' Totals per side add traded and outstanding amounts, which both branches above have
            ' just set; in the first example, with no outstanding amounts, total buy is 150 and
            ' total sell is 50.
            CurrentMarginPosition(MarginPositionColumn.MPTotalBuyAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPBuyOutstandingAmount)), String)
            CurrentMarginPosition(MarginPositionColumn.MPTotalSellAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPSellOutstandingAmount)), String)
            ' Net quantity and notional loss are not in the "82" reply and are stored as 0.
            CurrentMarginPosition(MarginPositionColumn.MPNetQuantity) = CType(0, String)
            CurrentMarginPosition(MarginPositionColumn.MPNotionalLoss) = CType(0, String)
            ' Used deposit, trading limit used, special margin and lien margin are each the sum of
            ' their order and trade parts (slots 47 + 48, 50 + 51, 53 + 54 and 56 + 57).
            CurrentMarginPosition(MarginPositionColumn.MPUsedDeposit) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPOrderUsedDeposit)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeUsedDeposit)), String)
            CurrentMarginPosition(MarginPositionColumn.MPTradingLimitUsed) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPOrderTradingLimitUsed)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeTradingLimitUsed)), String)
            CurrentMarginPosition(MarginPositionColumn.MPSpecialMarginAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPOrderSpecialMarginAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeSpecialMarginAmount)), String)
            CurrentMarginPosition(MarginPositionColumn.MPLienMarginAmount) = CType(Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPOrderLienMarginAmount)) + Long.Parse(CurrentMarginPosition(MarginPositionColumn.MPTradeLienMarginAmount)), String)
        End Sub


        ''' <summary>
        ''' Returns every stored sequence id as one comma-separated string, for example "5,9" for
        ''' two rows, or "" when the table is empty. Values that cannot be turned into a string are
        ''' skipped. Errors show a message box and return what was gathered so far.
        ''' </summary>
        Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
            Dim lobjCommand As SqlCommand
            Dim lobjReader As SqlDataReader
            Dim sb As New StringBuilder
            Dim q As String = ""
            Try
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT " & Constants.MarginPositionBean.f_SequenceId & " FROM " & Constants.General.TABLE_MARGIN_POSITIONS

                lobjReader = lobjCommand.ExecuteReader()
                While lobjReader.Read()
                    Try
                        sb.Append(CStr(lobjReader.GetValue(0))).Append(",")
                    Catch ex As Exception
                    End Try
                End While
                ' Each value was followed by a comma, so the last character is cut off: "5,9,"
                ' becomes "5,9".
                If sb.Length > 0 Then q = sb.ToString.Substring(0, sb.Length - 1)
            Catch ex As Exception
                MessageBox.Show("Error in getIdList : " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return q
            Finally
                ' Only the reference to the command is cleared; the reader is closed here when it
                ' is still open.
                If Not (lobjCommand Is Nothing) Then
                    lobjCommand = Nothing
                End If
                If Not (lobjReader Is Nothing) Then
                    If Not (lobjReader.IsClosed) Then
                        lobjReader.Close()
                    End If
                    lobjReader = Nothing
                End If
            End Try
            Return q
        End Function

        ''' <summary>
        ''' Returns the highest sequence id stored, read without shared locks and with a 90-second
        ''' timeout. An empty table gives DBNull and so 0, and any error also gives 0. The value
        ''' passes through a string before Long.Parse.
        ''' </summary>
        Shared Function GetMAXId(ByRef pobjConnection As System.Data.SqlClient.SqlConnection) As Long

            Dim lobjCommand As System.Data.SqlClient.SqlCommand
            Dim lobjReader As Object
            Dim lstrMaxId As String

            Dim lstrQuery As New System.Text.StringBuilder

            Try
                lstrQuery.Append("SELECT MAX(").Append(Constants.MarginPositionBean.f_SequenceId).Append(") FROM ").Append(Constants.General.TABLE_MARGIN_POSITIONS).Append(" with (nolock)")

                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandTimeout = 90
                lobjCommand.CommandText = lstrQuery.ToString()
                lobjReader = lobjCommand.ExecuteScalar()
                If lobjReader Is DBNull.Value Then
                    lstrMaxId = 0
                Else
                    lstrMaxId = lobjReader
                End If

            Catch e As Exception
                Debug.WriteLine("Error in MarginPosition.GetMaxId() : " & e.Message)
                lstrMaxId = 0
            Finally
                If Not (lobjCommand Is Nothing) Then
                    lobjCommand.Dispose()
                End If
                lobjCommand = Nothing
            End Try
            Return Long.Parse(lstrMaxId)
        End Function

        ''' <summary>
        ''' Same query as GetMAXId, but on a connection the method opens itself to the named
        ''' database for the given user. That connection is closed in Finally, so the caller's
        ''' connections are untouched. A missing or NULL result and any error both give 0.
        ''' </summary>
        Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long

            Dim lobjCommand As System.Data.SqlClient.SqlCommand
            Dim lobjReader As Object
            Dim lstrMaxId As String
            Dim lobjConnection As System.Data.SqlClient.SqlConnection

            Dim lstrQuery As New System.Text.StringBuilder

            Try
                Call LocalDbUtilitySQL.OpenUserSpecificDatabase(lobjConnection, plngusid, pstrdbname, pstrApppath, "")
                lstrQuery.Append("SELECT MAX(").Append(Constants.MarginPositionBean.f_SequenceId).Append(") FROM ").Append(Constants.General.TABLE_MARGIN_POSITIONS).Append(" with (nolock)")

                lobjCommand = lobjConnection.CreateCommand()
                lobjCommand.CommandTimeout = 90
                lobjCommand.CommandText = lstrQuery.ToString()
                ' Opens the connection here if OpenUserSpecificDatabase left it closed.
                If lobjConnection.State <> ConnectionState.Open Then
                    lobjConnection.Open()
                End If
                lobjReader = lobjCommand.ExecuteScalar()
                If lobjReader Is DBNull.Value OrElse lobjReader Is Nothing Then
                    lstrMaxId = 0
                Else
                    lstrMaxId = lobjReader
                End If

            Catch e As Exception
                Debug.WriteLine("Error in MarginPosition.GetMaxId() : " & e.Message)
                lstrMaxId = 0
            Finally
                If Not (lobjConnection Is Nothing) Then
                    lobjConnection.Close()
                End If
                If Not (lobjCommand Is Nothing) Then
                    lobjCommand.Dispose()
                End If
                lobjCommand = Nothing
            End Try
            Return Long.Parse(lstrMaxId)
        End Function
        ''' <summary>
        ''' Sequence id of the record most recently parsed into CurrentMarginPosition. It is 0 when
        ''' no record has been parsed, the array is too short, or slot 2 is empty;
        ''' PerformDeltaDownload reads the same slot to resume.
        ''' </summary>
        Public ReadOnly Property MPSequenceId() As Long
            Get
                If CurrentMarginPosition Is Nothing Then Return 0
                ' A record array has 72 elements, so this guard passes for any array built by this
                ' class.
                If CurrentMarginPosition.Length < NUMBER_OF_COLUMNS Then Return 0
                If CurrentMarginPosition(2) Is Nothing Then Return 0
                If CurrentMarginPosition(2).Trim().Length > 0 Then
                    Return Long.Parse(CurrentMarginPosition(2))
                Else
                    Return 0
                End If
            End Get
        End Property
        ''' <summary>
        ''' Overload with an empty exclusion list.
        ''' </summary>
        Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByRef plngCount As Long) As Boolean
            Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartMarginPositionIndex, pstrLastMarginPositionIndex, "", plngCount)
        End Function
        ''' <summary>
        ''' Downloads margin positions from the server in batches and stores each batch with
        ''' SetMarginPosition, starting from pstrStartMarginPositionIndex. The next request starts
        ''' from the sequence id of the last record parsed. Batches continue while full batches come
        ''' back. An exception during a fetch costs one try, and the tries counter is reset after
        ''' each successful fetch. The result is the success of the last batch handled.
        ''' </summary>
        Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartMarginPositionIndex As String, ByVal pstrLastMarginPositionIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean
            Dim blnIsEnd, blnDownloadSuccess As Boolean
            Dim lintTriesCount As Integer
            ' Six slots are declared but only 0 to 3 are filled and sent: start id, end id, batch
            ' size and exclusion list.
            Dim lstrParameterNames(5) As String
            Dim lstrParameterValues(5) As String
            Dim lstrResponseData As String
            Dim lobjRecord As RecordSplitter.RecordHelper
            blnDownloadSuccess = False
            blnIsEnd = False
            lintTriesCount = modGlobal.gintDeltaMaxTries
            Me.mstrErrorMessage = Nothing
            Try
                lstrParameterNames(0) = Constants.MarginPositionBean.f_SequenceId
                lstrParameterNames(1) = "To" & Constants.MarginPositionBean.f_SequenceId
                lstrParameterNames(2) = Constants.StockConstants.PARAMDELTABATCHSIZE
                lstrParameterNames(3) = "Ex" & Constants.MarginPositionBean.f_SequenceId 'Send the names of fields to be excluded in the Delta Download if included, else no need to send
                lstrParameterValues(0) = pstrStartMarginPositionIndex
                lstrParameterValues(1) = pstrLastMarginPositionIndex
                lstrParameterValues(2) = CStr(modGlobal.gintDeltaBatchSize)
                lstrParameterValues(3) = pstrExcludeList
                While Not (blnIsEnd)
                    Try
                        ' The response is expected in the record format SetMarginPosition reads;
                        ' its first record's field 0 is a status and field 2 is the number of
                        ' records in the batch.
                        lstrResponseData = pobjGetDataForStocks.GetDataFromServer(Constants.RmsConstants.URL_DELTA_DOWNLOAD_MARGIN_POSITIONS, lstrParameterNames, lstrParameterValues, False, Nothing)

                        lobjRecord = New RecordSplitter.RecordHelper(lstrResponseData)
                        lintTriesCount = modGlobal.gintDeltaMaxTries
                        ' A first field of "0" marks a good reply. Anything else, or a reply
                        ' that could not be stored, stops the loop and returns False, even after
                        ' earlier batches were stored.
                        If lobjRecord.getField(0, 0).Equals("0") Then
                            blnDownloadSuccess = SetMarginPosition(pobjConnection, plngUserId, lstrResponseData, plngCount)
                            ' Example with a batch size of 100: a reply counting 100 records asks
                            ' for another batch, while one counting 37 ends the loop. Since the
                            ' tries counter was just reset, the tries test ends the loop only when
                            ' the configured maximum is zero.
                            If Not blnDownloadSuccess Or modGlobal.gintDeltaBatchSize = 0 Or Integer.Parse(lobjRecord.getField(0, 2)) < modGlobal.gintDeltaBatchSize Or lintTriesCount = 0 Then
                                blnIsEnd = True
                            Else
                                ' Resumes from slot 2 of the last record SetMarginPosition parsed;
                                ' the request then presumably starts at that id again, so
                                ' re-stored rows become updates rather than duplicates.
                                lstrParameterValues(0) = CurrentMarginPosition(2)
                            End If
                        Else
                            blnDownloadSuccess = False
                            blnIsEnd = True
                        End If
                    Catch e As Exception
                        ' A failed fetch or parse does not change the request, so the same batch
                        ' is asked for again until the tries run out.
                        lintTriesCount = lintTriesCount - 1
                        If lintTriesCount <= 0 Then
                            blnIsEnd = True
                        End If
                    End Try
                End While
            Catch e As Exception
                Debug.WriteLine("Error in PerformDeltaDownload : " & e.Message)
                mstrErrorMessage = e.Message
            End Try
            Return blnDownloadSuccess
        End Function
        ''' <summary>
        ''' Replays cached reply strings through SetMarginPosition in order; the Collection is
        ''' one-based. The results are ANDed, so one failure makes the result False but the
        ''' remaining entries are still processed. The caller's collection is then replaced with an
        ''' empty one, since it is passed ByRef.
        ''' </summary>
        Public Function SetMarginPosition(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjMarginPositionCache As Collection) As Boolean
            Dim blnSuccess As Boolean = True
            Dim i As Integer
            Dim lstrMarginPositionStream As String
            For i = 1 To pobjMarginPositionCache.Count
                lstrMarginPositionStream = CType(pobjMarginPositionCache(i), String)
                blnSuccess = blnSuccess And SetMarginPosition(pobjConnection, plngUserIdForConnection, lstrMarginPositionStream)
            Next
            pobjMarginPositionCache = New Collection
            Return blnSuccess
        End Function
        ''' <summary>
        ''' Reads rows from MarginPositions into arrays laid out like CurrentMarginPosition. Reader
        ''' column i - 1 goes into slot i, which relies on the table's column order from
        ''' CreateTable. pstrWhereClause is appended to the query text unchanged. The method returns
        ''' an empty list when no rows match and Nothing on an error.
        ''' </summary>
        Public Shared Function GetMarginPositions(ByRef pobjConnection As SqlConnection, ByVal pstrWhereClause As String) As ArrayList
            Dim lobjReader As SqlClient.SqlDataReader
            Dim lobjCommand As SqlClient.SqlCommand
            Dim larrMarginPositions As ArrayList
            Dim lstrMarginPosition() As String
            Dim i As Integer
            larrMarginPositions = New ArrayList()
            Try
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT * FROM " & Constants.General.TABLE_MARGIN_POSITIONS & " " & pstrWhereClause
                lobjReader = lobjCommand.ExecuteReader()
                While lobjReader.Read()
                    lstrMarginPosition = New String(NUMBER_OF_COLUMNS) {}
                    For i = 1 To NUMBER_OF_COLUMNS
                        ' Each value is read as a string, including dates and numbers, and
                        ' normalised by the shared helper.
                        lstrMarginPosition(i) = LocalDbUtilitySQL.GetStringValue(Convert.ToString(lobjReader.GetValue(i - 1)))
                    Next
                    Try
                        larrMarginPositions.Add(lstrMarginPosition)
                    Catch lexp As Exception
                        Debug.WriteLine("MarginPosition : Adding to collection : " & lexp.Message)
                    End Try
                End While
                Return larrMarginPositions
            Catch e As Exception
                Debug.WriteLine("Error in GetMarginPositions() : " & e.Message)
                Return Nothing
            Finally
                If Not (lobjReader Is Nothing) Then
                    If Not (lobjReader.IsClosed) Then
                        lobjReader.Close()
                    End If
                End If
            End Try
        End Function
        ''' <summary>
        ''' True when VVNETPOSITION holds at least one row with a non-zero TotalNetQuantity. No row,
        ''' a NULL token, or an error gives False.
        ''' </summary>
        Public Shared Function AreThereOpenPosition(ByRef pobjConnection As SqlConnection) As Boolean
            Dim lobjCommand As SqlCommand
            Dim lobjReader As Object
            Try
                lobjCommand = pobjConnection.CreateCommand()
                lobjCommand.CommandText = "SELECT   top 1 Token " & " FROM VVNETPOSITION " & " WHERE  TotalNetQuantity <> 0"
                lobjReader = lobjCommand.ExecuteScalar()
                If lobjReader Is DBNull.Value OrElse lobjReader Is Nothing Then
                    Return False
                Else
                    Return True
                End If
            Catch e As Exception
                Debug.WriteLine("Error in AreThereOpenPosition() : " & e.Message)
                Return False
            Finally
                If Not (lobjCommand Is Nothing) Then
                    lobjCommand.Dispose()
                    lobjCommand = Nothing
                End If
            End Try
        End Function 'AreThereOpenPosition
        ''' <summary>
        ''' Builds the lookup key "usid|scid|exid|marketid" from a record array indexed by
        ''' MarginPositionColumn; for example 101, 2345, 1 and 2 give "101|2345|1|2".
        ''' </summary>
        Public Shared Function GetKey(ByVal pstrMPValues() As String) As String
            Dim lstrKeyParameters(6) As String
            lstrKeyParameters(0) = pstrMPValues(MarginPositionColumn.MPUSID)
            lstrKeyParameters(1) = "|"
            lstrKeyParameters(2) = pstrMPValues(MarginPositionColumn.MPSCID)
            lstrKeyParameters(3) = "|"
            lstrKeyParameters(4) = pstrMPValues(MarginPositionColumn.MPEXID)
            lstrKeyParameters(5) = "|"
            lstrKeyParameters(6) = pstrMPValues(MarginPositionColumn.MPMarketID)
            Return String.Concat(lstrKeyParameters)
        End Function
        ''' <summary>
        ''' Same key layout as the array overload, with the token in the scrip slot, so GetKey(101,
        ''' "2345", 1, 2) also gives "101|2345|1|2" and both keys match the same position.
        ''' </summary>
        Public Shared Function GetKey(ByVal plngUsId As Long, ByVal pstrToken As String, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer) As String
            Try
                Dim lstrKeyParameters(6) As String
                lstrKeyParameters(0) = CStr(plngUsId)
                lstrKeyParameters(1) = "|"
                lstrKeyParameters(2) = pstrToken
                lstrKeyParameters(3) = "|"
                lstrKeyParameters(4) = CStr(pintExchangeId)
                lstrKeyParameters(5) = "|"
                lstrKeyParameters(6) = CStr(pintMarketId)
                Return String.Concat(lstrKeyParameters)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Message of the last exception caught by SetMarginPosition or PerformDeltaDownload; both
        ''' reset it to Nothing when they start.
        ''' </summary>
        Public Function getErrorMessage() As String
            Return Me.mstrErrorMessage
        End Function
    End Class
End Namespace
