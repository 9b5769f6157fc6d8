' Keeps a per-user SQL Server store of trades. It creates the Trades table, an average-price view
' and two trade-file procedures on demand, applies trade messages that arrive as
' separator-delimited records, and answers lookups by trade id. The instance field CurrentTrade is
' the shared working buffer: SetTrade, the GetTrade overloads and GetPreEditTradeUsingTradeId fill
' it, GetInsertQuery turns it into an INSERT, and PerformDeltaDownload and TRId read the trade id
' left in it. Slot 0 holds the message identifier and slots 1 to 54 follow the Trades column
' order, which the row readers depend on. PerformDeltaDownload fetches batches from the server and
' feeds each one to SetTrade, which locks the instance and collects outgoing trade messages for
' the Messages property.
Imports Constants
Imports Constants.TradeBean
Imports Constants.StockConstants
Imports Constants.General
Imports Constants.OrderConstants
Imports Constants.TradeTransFilterBean
Imports System.Text


Imports System.Threading.Monitor
Imports System.Windows.Forms
Imports DataForStocks
Imports RecordSplitter
Imports System.Data
Imports System.Data.SqlClient
Imports Utilities.LocalDbUtilitySQL

Namespace LDB
Public Class Trade
    ''' <summary>
    ''' Slot layout of the CurrentTrade buffer. Slot 0 carries the record's message identifier and
    ''' is never a table column. Slots 1 to 54 follow the Trades columns in CREATE TABLE order, so
    ''' reader column k lands in slot k+1: TRID, column 0, goes to slot 1, and TRParticipantCode,
    ''' column 53, goes to slot 54. TRExchange maps to the column the DDL names TRSource. If the
    ''' table's column order changes without this enum, every value read back shifts.
    ''' </summary>
    Public Enum TRADES
        MessageIdentifier = 0
        TRID = 1
        TRExchange = 2
        TRMarket = 3
        TRSegment = 4
        TRNSEToken = 5
        TRBSEToken = 6
        TRToken = 7
        TRISIN = 8
        Identifier = 9
        TRInstrumentType = 10
        TRSymbol = 11
        TRSeries = 12
        TRExpiryDate = 13
        TRStrikePrice = 14
        TROptionType = 15
        TRType = 16
        TRLogTime = 17
        TRAlphaChar = 18
        TRTransactionCode = 19
        TRErrorCode = 20
        TRUSID = 21
        TRUSBackOfficeId = 22
        TRNumber = 23
        TRBuySellIndicator = 24
        TRVolume = 25
        TRPrice = 26
        TROrderNumber = 27
        TRBrokerId = 28
        TRTraderId = 29
        TROrginalVolume = 30
        TROriginalDisclosedVolume = 31
        TRRemainingVolume = 32
        TRDisclosedVolumeRemaining = 33
        TRVolumeFilledToday = 34
        TRTradeTime = 35
        TRCounterOrderNumber = 36
        TRCounterBroker = 37
        TRAdminUsId = 38
        TRAdminUSBackOfficeId = 39
        TRCreatedBy = 40
        TRCreatedByLoginId = 41
        TRCreatedAt = 42
        TRLastUpdatedBy = 43
        TRLastUpdatedByLoginId = 44
        TRLastUpdatedAt = 45
        TRFIELD1 = 46
        TRFIELD2 = 47
        TRFIELD3 = 48
        TRFIELD4 = 49
        TRROWSTATE = 50
        TRErrorMessage = 51
        TROldUsBackOfficeId = 52
        TROldParticipantCode = 53
        TRParticipantCode = 54
        ''' <summary>
        ''' SIZE shares the value 54 with TRParticipantCode and is used as an upper bound. ReDim
        ''' x(TRADES.SIZE) therefore gives 55 slots, 0 to 54, and the loops run to SIZE inclusive.
        ''' </summary>
        SIZE = 54

    End Enum

    ''' <summary>
    ''' Field positions 1 to 22 for a shorter record layout. SetTrade in this class reads records by
    ''' literal index and does not refer to these names.
    ''' </summary>
    Public Enum OnStopNotification1

        TRTransactionCode = 1
        TRId = 2
        TRExchange = 3
        TRMarket = 4
        TRToken = 5
        TRLogTime = 6
        TROrderNumber = 7
        TRTradeTime = 8
        TRAdminUsId = 9
        TRAdminUSBackOfficeId = 10
        TRCreatedBy = 11
        TRCreatedByLogin = 12
        TRCreatedAt = 13
        TRLastUpdatedBy = 14
        TRLastUpdatedByLogin = 15
        TRLastUpdatedAt = 16
        TRField1 = 17
        TRField2 = 18
        TRField3 = 19
        TRField4 = 20
        TRRowState = 21
        TROEID = 22
    End Enum

    ''' <summary>
    ''' Field positions inside an incoming trade record, where position 0 is the message identifier.
    ''' Several match the literal indexes SetTrade reads: 11 for the order number, 15 for trade
    ''' time, 27 for TRFIELD4 in the intraday-to-delivery update, and 31, 32 and 34 for the new user
    ''' id, back-office id and participant code.
    ''' </summary>
    Public Enum OnStopNotification
        TRTransactionCode = 1
        TRID = 2
        TRExchange = 3
        TRMarket = 4
        TRToken = 5
        TRLogTime = 6
        TRErrorCode = 7
        TRNumber = 8
        TRVolume = 9
        TRPrice = 10
        TROrderNumber = 11
        TRRemainingVolume = 12
        TRDisclosedVolumeRemaining = 13
        TRVolumeFilledToday = 14
        TRTradeTime = 15
        TRAdminUSId = 16
        TRAdminUSBackOfficeId = 17
        TRCreatedBy = 18
        TRCreatedByLoginId = 19
        TRCreatedAt = 20
        TRLastUpdatedBy = 21
        TRLastUpdatedByLoginId = 22
        TRLastUpdatedAt = 23
        TRFIELD1 = 24
        TRFIELD2 = 25
        TRFIELD3 = 26
        TRFIELD4 = 27
        TRROWSTATE = 28
        TRErrorMessage = 29
        TROEID = 30
        TRNewUsId = 31
        TRNewBackOfficeId = 32
        TROldParticipantCode = 33
        TRNewParticipantCode = 34

    End Enum

    ''' <summary>
    ''' Same positions as OnStopNotification. Size marks the highest position, 34, which is also the
    ''' highest record index SetTrade reads in the confirmation branch.
    ''' </summary>
    Public Enum TradesConfirmation
        TRTransactionCode = 1
        TRID = 2
        TRExchange = 3
        TRMarket = 4
        TRToken = 5
        TRLogTime = 6
        TRErrorCode = 7
        TRNumber = 8
        TRVolume = 9
        TRPrice = 10
        TROrderNumber = 11
        TRRemainingVolume = 12
        TRDisclosedVolumeRemaining = 13
        TRVolumeFilledToday = 14
        TRTradeTime = 15
        TRAdminUSId = 16
        TRAdminUSBackOfficeId = 17
        TRCreatedBy = 18
        TRCreatedByLoginId = 19
        TRCreatedAt = 20
        TRLastUpdatedBy = 21
        TRLastUpdatedByLoginId = 22
        TRLastUpdatedAt = 23
        TRFIELD1 = 24
        TRFIELD2 = 25
        TRFIELD3 = 26
        TRFIELD4 = 27
        TRROWSTATE = 28
        TRErrorMessage = 29
        TROEID = 30
        TRNewUsId = 31
        TRNewBackOfficeId = 32
        TROldParticipantCode = 33
        TRNewParticipantCode = 34
        Size = 34
    End Enum

    Public Event TradeMessage(ByVal pstrTradeInteractiveMessage As String)

    ''' <summary>
    ''' Download type codes. When a message starts with one of these values, or with 0, followed by
    ''' the column separator, SetTrade treats its first record as a header and drops everything up
    ''' to the first record separator.
    ''' </summary>
    Public Const NO_TRADE_DOWNLOAD As Integer = 3
    Public Const DELTA_TRADE_DOWNLOAD As Integer = 4
    Public Const FULL_TRADE_DOWNLOAD As Integer = 5

    ''' <summary>
    ''' Outgoing trade messages built by SaveTradeMessage. SetTrade creates the collection lazily,
    ''' ClearMessages replaces it, and Messages exposes it.
    ''' </summary>
    Private mobjMessages As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Last exception text from SetTrade or PerformDeltaDownload. Each of them resets it to Nothing
    ''' on entry, so getErrorMessage reports only the latest call.
    ''' </summary>
    Private mstrErrorMessage As String

    ''' <summary>
    ''' Handed to every Order built in SetTrade for its lookups. It is set through the write-only
    ''' GetDataForStocks property and stays Nothing if the caller never sets it.
    ''' </summary>
    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Shared by all instances and passed as the application path whenever this class opens a user
    ''' database connection. It has to be set before OpenTable, the Check methods or SetTrade open
    ''' one.
    ''' </summary>
    Public Shared mstrAppPath As String

    ''' <summary>
    ''' Working buffer for one trade, indexed by the TRADES enum. Each successful load replaces it
    ''' with a fresh 55-slot array. A load that finds no row leaves the previous contents in place,
    ''' so callers must check the lookup result before trusting the buffer.
    ''' </summary>
    Private CurrentTrade() As String

    ''' <summary>
    ''' Writes straight into the buffer with no checks. It throws if no trade has been loaded yet or
    ''' if the index is outside 0 to 54.
    ''' </summary>
    Public Sub SetFieldValue(ByVal pintTradeField As Integer, ByVal pstrValue As String)
        CurrentTrade(pintTradeField) = pstrValue
    End Sub
    ''' <summary>
    ''' Returns Nothing instead of throwing when no trade is loaded or the index is past the end;
    ''' for example, index 60 on the 55-slot buffer gives Nothing. A negative index still throws.
    ''' </summary>
    Public Function GetFieldValue(ByVal pintTradeField As Integer) As String
        If Not CurrentTrade Is Nothing Then
            If CurrentTrade.Length > pintTradeField Then
                GetFieldValue = CurrentTrade(pintTradeField)
            Else
                GetFieldValue = Nothing
            End If
        Else
            GetFieldValue = Nothing
        End If

    End Function
    ''' <summary>
    ''' Builds the Trades DDL with columns in exactly the order the TRADES enum assumes, and hands
    ''' it to CreateUserSpecificTable. The order-number index is created only after that call
    ''' reports success. The function returns True only when both steps complete. Any exception,
    ''' including one from the index statement, is written to the debug output and becomes False.
    ''' </summary>
    Private Shared Function CreateTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lstrArray(TRADES.SIZE) As String
        Dim lstrQuery As StringBuilder = New StringBuilder
        ' TRID is the clustered primary key, so inserting an existing trade id fails; SetTrade
        ' calls DoesTradeExist before its inserts for that reason. Prices, strike, times and
        ' tokens are bigint columns, which is why the readers below divide prices when presenting
        ' them.
        lstrQuery.Append("CREATE TABLE Trades ( TRID bigint  PRIMARY KEY CLUSTERED, TRSource int NOT NULL, TRMarket int NOT NULL, ")
        lstrQuery.Append(" TRSegment int NOT NULL, TRNSEToken bigint NOT NULL, TRBSEToken bigint NOT NULL, TRToken bigint NOT NULL, TRISIN varchar(30), ")
        lstrQuery.Append(" Identifier varchar(30), TRInstrumentType varchar(14), TRSymbol varchar(14) NOT NULL, TRSeries varchar(2), TRExpiryDate bigint, TRStrikePrice bigint, ")
        lstrQuery.Append(" TROptionType varchar(2) NULL, TRType int , TRLogTime bigint NOT NULL, TRAlphaChar varchar(2) NOT NULL, TRTransactionCode int NOT NULL, TRErrorCode int NOT NULL, ")
        lstrQuery.Append(" TRUSID bigint NOT NULL, TRUSBackOfficeId varchar(30) NOT NULL, TRNumber bigint NOT NULL, TRBuySellIndicator int NOT NULL, TRVolume bigint NOT NULL, TRPrice bigint NOT NULL, ")
        lstrQuery.Append(" TROrderNumber bigint NOT NULL, TRBrokerId varchar(14) NOT NULL, TRTraderId varchar(50), TROrginalVolume bigint NOT NULL, TROriginalDisclosedVolume bigint NOT NULL, TRRemainingVolume bigint NOT NULL, ")
        lstrQuery.Append(" TRDisclosedVolumeRemaining bigint NOT NULL, TRVolumeFilledToday bigint NOT NULL, TRTradeTime bigint NOT NULL, TRCounterOrderNumber bigint NOT NULL, TRCounterBroker varchar(14), TRAdminUsId bigint, ")
        lstrQuery.Append(" TRAdminUSBackOfficeId varchar(30), TRCreatedBy bigint NOT NULL, TRCreatedByLoginId varchar(30) NOT NULL, TRCreatedAt datetime NULL, TRLastUpdatedBy bigint, TRLastUpdatedByLoginId varchar(30), TRLastUpdatedAt datetime, ")
        lstrQuery.Append(" TRFIELD1 bigint, TRFIELD2 datetime, TRFIELD3 varchar(30), TRFIELD4 varchar(254), TRROWSTATE bigint NOT NULL, TRErrorMessage varchar(254), TROldUsBackOfficeId varchar(50), TROldParticipantCode varchar(50), TRParticipantCode varchar(50) );")

        Try
            ' The built text is never empty here, so the outcome depends only on
            ' CreateUserSpecificTable and the index statement.
            If lstrQuery.ToString <> "" Then
                If CreateUserSpecificTable(pobjConnection, plngUserIdForConnection, lstrQuery.ToString, DATABASE_TRANSACTION, TABLE_TRADES) Then
                    Dim cmd As SqlCommand = pobjConnection.CreateCommand
                    ' Non-unique index on TROrderNumber, the column that the GetTrade order lookup
                    ' and the MyAvgTrades grouping filter and group by.
                    cmd.CommandText = "CREATE INDEX IDX_TROrdernumber ON TRADES(TROrdernumber)"
                    cmd.ExecuteNonQuery()
                    Return True
                End If
            End If
            Return False

        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " & ex.Message)
            Return False
        Finally
            lstrQuery = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Creates MyAvgTrades: one row per token, source, market and order number over live rows
    ''' (TRROWSTATE above 0) with transaction code 2222. Each row gives total traded volume and the
    ''' volume-weighted average price. A zero total volume is replaced by 1 as the divisor, and
    ''' market 4 prices are divided by 100 as well. Example: 100 at 1000 and 300 at 2000 give
    ''' (100000 + 600000) / 400 = 1750, shown as 17.5 when the market is 4.
    ''' </summary>
    Private Shared Function CreateView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lobjSqlCommand As New SqlClient.SqlCommand
        Dim lstrQuery As String
        Try
            lstrQuery = " Create View MyAvgTrades  as  " & _
            "Select trToken as Vtoken ,trsource as Vsource,trmarket as Vmarket,trordernumber as Vordernumber, " & _
            "sum(trprice*trvolume) / (case sum(trvolume) when 0 then 1 else sum(trvolume) end ) / (case when trmarket = 4 then 100.0000 else  1.0000 end) as TRAvgTradePrice " & _
            ",TBTradedQty=sum(trvolume) from TRADES " & _
             " where(trrowstate > 0 And trtransactioncode = 2222) " & _
             " group by trToken,trsource,trmarket,trordernumber"
            lobjSqlCommand.Connection = pobjConnection
            lobjSqlCommand.CommandType = CommandType.Text
            lobjSqlCommand.CommandText = lstrQuery
            lobjSqlCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in Trades CreateView : " & ex.Message)
            Return False
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Creates the stored procedure that produces incremental trade files for rows whose
    ''' TRUSBACKOFFICEID is OWN in any letter case. TRADEFILELOG records the highest TRID already
    ''' handed out. That table is the only state carried between calls, because the @@ names are
    ''' declared with DECLARE and are ordinary locals that start fresh on every execution. Returns
    ''' True once the CREATE PROCEDURE statement has run.
    ''' </summary>
    Private Shared Function CreateProTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lstrQuery As StringBuilder = New StringBuilder
        Dim lobjSqlCommand As New SqlClient.SqlCommand
        Dim lintCount As Integer
        Try
            lstrQuery.Append("  Create PROCEDURE PRC_PRO_CREATE_TRADE_FILE_AXIS      ")
            lstrQuery.Append("  @pa_updateselectflag int,      ")
            lstrQuery.Append("  @pa_lasttradeid bigint      ")
            lstrQuery.Append("  AS      ")
            lstrQuery.Append("  DECLARE @@GBLPREVTRID INTEGER       ")
            lstrQuery.Append("  DECLARE @@GBLCURTRID INTEGER       ")
            lstrQuery.Append("  BEGIN       ")
            ' Flag 1 is the acknowledgement call: it marks the log row for @pa_lasttradeid with
            ' TFL_ROWSTATE 1 and returns no result sets. Any other flag value produces a file.
            lstrQuery.Append("  if @pa_updateselectflag = 1       ")
            lstrQuery.Append("  Begin       ")
            lstrQuery.Append("  UPDATE TRADEFILELOG     ")
            lstrQuery.Append("  SET TFL_ROWSTATE=1     ")
            lstrQuery.Append("  WHERE TFL_TRID=@pa_lasttradeid       ")
            lstrQuery.Append("  End       ")
            lstrQuery.Append("  else      ")
            lstrQuery.Append("  BEGIN       ")
            lstrQuery.Append("  SET @@GBLPREVTRID=0  SET @@GBLCURTRID=0      ")
            ' The log table is created inside the procedure on first use, so nothing has to create
            ' it beforehand.
            lstrQuery.Append("  IF NOT EXISTS( SELECT * FROM SYSOBJECTS WHERE XTYPE='U' AND NAME LIKE 'TRADEFILELOG')      ")
            lstrQuery.Append("  BEGIN      ")
            lstrQuery.Append("  CREATE TABLE TRADEFILELOG  (       ")
            lstrQuery.Append("  TFL_ID INTEGER IDENTITY,  TFL_TRID INTEGER,     ")
            lstrQuery.Append("  TFL_DATETIME DATETIME DEFAULT GETDATE(),     ")
            lstrQuery.Append("  TFL_ROWSTATE INTEGER DEFAULT 0  )  END      ")
            ' @@GBLPREVTRID is still 0 here, so this takes the highest qualifying TRID overall.
            ' The last logged TRID, read next, then decides between the first-run path and the
            ' incremental path.
            lstrQuery.Append("  SELECT @@GBLCURTRID=MAX(TRID) FROM TRADES     ")
            lstrQuery.Append("  WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222     ")
            lstrQuery.Append("  AND TRID > @@GBLPREVTRID  and upper(TRUSBACKOFFICEID)='OWN'      ")
            lstrQuery.Append("  SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG     ")
            lstrQuery.Append("  WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )      ")
            ' First run, meaning nothing is logged yet. The procedure logs the current maximum and
            ' returns two result sets: that maximum, then every qualifying trade. Example:
            ' qualifying TRIDs 10, 11 and 12 with an empty log give a log row with 12, a first
            ' result of 12 and three trade rows.
            lstrQuery.Append("  IF (ISNULL(@@GBLCURTRID,0)>0 and isnull(@@GBLPREVTRID,0)=0)      ")
            lstrQuery.Append("  BEGIN  INSERT INTO TRADEFILELOG (TFL_TRID) VALUES (ISNULL(@@GBLCURTRID,0))     ")
            lstrQuery.Append("  SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,      ")
            lstrQuery.Append("  DEALERID=TRADMINUSBACKOFFICEID,      ")
            ' SYMBOL appends the expiry, computed as seconds added to a fixed base date. It is
            ' converted with style 109 and cut to 11 characters, which keeps only the month, day
            ' and year part.
            lstrQuery.Append("  SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),    ")
            lstrQuery.Append("  BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END,      ")
            lstrQuery.Append("  ORDERNO=TRORDERNUMBER,  TRADENO=TRNumber,  QTY=TRVolume,PRICE=TRPRICE/10000.0,      ")
            ' PRICE and TRADEVALUE divide the stored price by 10000. TRADEVALUE is also multiplied
            ' by the market lot from the joined contracts table, or by 1000 when no contract row
            ' matches the token. Example: volume 2 at stored price 745000 with no match gives 2 *
            ' 74.5 * 1000 = 149000.
            lstrQuery.Append("  TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,DATEADD(s,TRTRADETIME,'01-01-1970') ,113),     ")
            lstrQuery.Append("  EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,106)      ")
            lstrQuery.Append("  FROM TRADES WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on TRToken = BCCToken WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222 AND       ")
            ' Incremental path. It reads the last logged TRID, finds the highest live
            ' transaction-code-2222 TRID above it, and logs that value only when one exists. It
            ' returns that value, or 0 when none, followed by the OWN trades above the old mark.
            ' Example: the log holds 12 and TRIDs 13 and 14 qualify, so the log gains 14, the
            ' first result is 14 and two rows come back.
            lstrQuery.Append("  upper(TRUSBACKOFFICEID)='OWN'  End  else  begin  SELECT @@GBLPREVTRID=TFL_TRID     ")
            lstrQuery.Append("  FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )      ")
            lstrQuery.Append("  SELECT @@GBLCURTRID =MAX(TRID) FROM TRADES WHERE TRROWSTATE > 0 AND TRTRANSACTIONCODE = 2222      ")
            lstrQuery.Append("  AND TRID > @@GBLPREVTRID  IF ISNULL(@@GBLCURTRID,0)>0  BEGIN  INSERT INTO TRADEFILELOG (TFL_TRID)     ")
            lstrQuery.Append("  VALUES ( ISNULL(@@GBLCURTRID,0))  END  SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID,      ")
            lstrQuery.Append("  DEALERID=TRADMINUSBACKOFFICEID,  SYMBOL=TRSYMBOL + CONVERT(VARCHAR(11),DATEADD(s,TREXPIRYDATE,'01-01-1970') ,109),    ")
            lstrQuery.Append("  BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1'			    ")
            lstrQuery.Append("  THEN 'B' ELSE 'S' END,  ORDERNO=TRORDERNUMBER,TRADENO=TRNumber,QTY=TRVolume,PRICE=				    ")
            lstrQuery.Append("  TRPRICE/10000.0,TRADEVALUE = ((TRVolume*TRPRICE)/10000.0)*isnull(BCCMarketLot,1000),  TRADETIME=CONVERT(VARCHAR,			    ")
            lstrQuery.Append("  DATEADD(s,TRTRADETIME,'01-01-1970') ,113),EXPIRYDATE=CONVERT(VARCHAR(11),DATEADD(s,			    ")
            lstrQuery.Append("  TREXPIRYDATE,'01-01-1970') ,106)  FROM TRADES WITH (NOLOCK)  left outer join Masters_Express.dbo.bsecurrencycontracts on (TRToken = BCCToken)  WHERE TRROWSTATE > 0 AND    ")
            lstrQuery.Append("  TRTRANSACTIONCODE = 2222 AND upper(TRUSBACKOFFICEID)='OWN' AND TRID > @@GBLPREVTRID  end  END  end    ")

            ' CREATE PROCEDURE fails when the name already exists, so CheckProTradeFileProcedure
            ' runs this only after DoesProcedureExist reports the procedure missing. The failure
            ' would surface as False.
            lobjSqlCommand.Connection = pobjConnection
            lobjSqlCommand.CommandType = CommandType.Text
            lobjSqlCommand.CommandText = lstrQuery.ToString
            lobjSqlCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in Trades CreateProcedure : " & ex.Message)
            Return False
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Creates the second trade-file procedure with the same two modes and the same TRADEFILELOG
    ''' bookkeeping. It covers every live row with transaction code 2222, whatever the back-office
    ''' id, and has no contracts join, so TRADEVALUE is volume times price divided by 10000. Both
    ''' procedures share the one log table, so a call to either moves the mark the other one reads.
    ''' </summary>
    Private Shared Function CreateALLTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long) As Boolean
        Dim lstrQuery As StringBuilder = New StringBuilder
        Dim lobjSqlCommand As New SqlClient.SqlCommand
        Dim lintCount As Integer
        Try
            lstrQuery.Append(" CREATE PROCEDURE PRC_ALL_CREATE_TRADE_FILE_AXIS (@pa_updateselectflag int,@pa_lasttradeid bigint) ")
            lstrQuery.Append(" AS  ")
            lstrQuery.Append(" DECLARE @@GBLPREVTRID INTEGER  ")
            lstrQuery.Append(" DECLARE @@GBLCURTRID INTEGER  ")
            lstrQuery.Append(" BEGIN ")
            lstrQuery.Append(" if @pa_updateselectflag = 1  ")
            lstrQuery.Append("  BEGIN ")
            lstrQuery.Append(" UPDATE TRADEFILELOG SET TFL_ROWSTATE=1 WHERE TFL_TRID=@pa_lasttradeid  ")
            lstrQuery.Append(" End ")
            lstrQuery.Append("  Else ")
            lstrQuery.Append(" BEGIN ")
            lstrQuery.Append(" SET @@GBLPREVTRID=0  ")
            lstrQuery.Append(" SET @@GBLCURTRID=0  ")
            lstrQuery.Append(" IF NOT EXISTS( SELECT * FROM SYSOBJECTS WHERE XTYPE='U' AND NAME LIKE 'TRADEFILELOG')  ")
            lstrQuery.Append(" BEGIN ")
            lstrQuery.Append(" CREATE TABLE TRADEFILELOG   ")
            lstrQuery.Append(" (  ")
            lstrQuery.Append(" TFL_ID INTEGER IDENTITY,  ")
            lstrQuery.Append(" TFL_TRID INTEGER,  ")
            lstrQuery.Append(" TFL_DATETIME DATETIME DEFAULT GETDATE(),  ")
            lstrQuery.Append(" TFL_ROWSTATE INTEGER DEFAULT 0  ")
            lstrQuery.Append(" ) ")
            lstrQuery.Append(" End ")
            lstrQuery.Append(" SELECT @@GBLCURTRID=MAX(TRID) FROM TRADES WHERE TRID >	@@GBLPREVTRID AND TRTRANSACTIONCODE = 2222 AND TRROWSTATE > 0 ")
            lstrQuery.Append(" SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG ) ")
            lstrQuery.Append(" IF (ISNULL(@@GBLCURTRID,0)>0 and isnull(@@GBLPREVTRID,0)=0) ")
            lstrQuery.Append(" BEGIN ")
            lstrQuery.Append(" INSERT INTO TRADEFILELOG (TFL_TRID) VALUES (ISNULL(@@GBLCURTRID,0)) ")
            lstrQuery.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID, ")
            lstrQuery.Append(" DEALERID=TRADMINUSBACKOFFICEID, ")
            ' CONVERT has no length here, so VARCHAR defaults to 30 characters and the style 109
            ' text keeps the time as well as the date. Expiry date further down uses style 103,
            ' day/month/year.
            lstrQuery.Append(" SYMBOL=TRSYMBOL + CONVERT(VARCHAR,DATEADD(S,TREXPIRYDATE,'01-01-1980') ,109),	")
            lstrQuery.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END,  ")
            lstrQuery.Append(" ORDERNO=TRORDERNUMBER, ")
            lstrQuery.Append(" TRADENO=TRNUMBER, ")
            lstrQuery.Append(" QTY=TRVOLUME,PRICE=TRPRICE/10000.0, ")
            lstrQuery.Append(" TRADEVALUE = (TRVOLUME*TRPRICE)/10000.0, ")
            lstrQuery.Append(" TRADETIME=CONVERT(VARCHAR,DATEADD(S,TRTRADETIME,'01-01-1980') ,109), ")
            lstrQuery.Append(" EXPIRYDATE=CONVERT(VARCHAR,DATEADD(S,TREXPIRYDATE,'01-01-1980') ,103)  ")
            lstrQuery.Append(" FROM TRADES WITH (NOLOCK)   WHERE TRTRANSACTIONCODE = 2222 AND TRROWSTATE > 0 ")
            lstrQuery.Append(" End ")
            lstrQuery.Append(" ELSE ")
            lstrQuery.Append(" BEGIN ")
            lstrQuery.Append(" SELECT @@GBLPREVTRID=TFL_TRID FROM TRADEFILELOG WHERE TFL_ID=( SELECT MAX(TFL_ID) FROM TRADEFILELOG  )   ")
            lstrQuery.Append(" SELECT @@GBLCURTRID =MAX(TRID) FROM TRADES WHERE TRID > @@GBLPREVTRID AND TRTRANSACTIONCODE = 2222  AND TRROWSTATE > 0 ")
            lstrQuery.Append(" IF ISNULL(@@GBLCURTRID,0)>0 ")
            lstrQuery.Append(" BEGIN ")
            lstrQuery.Append(" INSERT INTO TRADEFILELOG (TFL_TRID) VALUES ( ISNULL(@@GBLCURTRID,0))  ")
            lstrQuery.Append(" End ")
            lstrQuery.Append(" SELECT ISNULL(@@GBLCURTRID,0)  SELECT BROKERID=TRBROKERID, ")
            lstrQuery.Append(" DEALERID=TRADMINUSBACKOFFICEID, ")
            lstrQuery.Append(" SYMBOL=TRSYMBOL + CONVERT(VARCHAR,DATEADD(S,TREXPIRYDATE,'01-01-1980'),109), ")
            lstrQuery.Append(" BASECURRENCY=TRSYMBOL,TERMSCURRENCY='INR',BUYSELL=CASE TRBUYSELLINDICATOR WHEN '1' THEN 'B' ELSE 'S' END, ORDERNO=TRORDERNUMBER, ")
            lstrQuery.Append(" TRADENO=TRNUMBER, ")
            lstrQuery.Append("  QTY=TRVOLUME,PRICE=TRPRICE/10000.0, ")
            lstrQuery.Append("  TRADEVALUE = (TRVOLUME*TRPRICE)/10000.0, ")
            lstrQuery.Append("  TRADETIME=CONVERT(VARCHAR,DATEADD(S,TRTRADETIME,'01-01-1980'),109), ")
            lstrQuery.Append("  EXPIRYDATE=CONVERT(VARCHAR,DATEADD(S,TREXPIRYDATE,'01-01-1980'),103)   ")
            lstrQuery.Append(" FROM TRADES WITH (NOLOCK)    ")
            lstrQuery.Append(" WHERE TRID > @@GBLPREVTRID AND TRTRANSACTIONCODE = 2222 AND TRROWSTATE > 0 ")
            lstrQuery.Append(" End ")
            lstrQuery.Append(" End ")
            lstrQuery.Append(" End ")
            lobjSqlCommand.Connection = pobjConnection
            lobjSqlCommand.CommandType = CommandType.Text
            lobjSqlCommand.CommandText = lstrQuery.ToString
            lobjSqlCommand.ExecuteNonQuery()
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in Trades CreateProcedure : " & ex.Message)
            Return False
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Ensures the Trades table exists, but only when pblnCheckTable is True; with the default
    ''' False it returns True without touching the database. A Nothing connection is opened through
    ''' the ByRef parameter, so the caller receives the opened connection. If the connection is
    ''' still Nothing afterwards, the method falls through and returns True without checking
    ''' anything.
    ''' </summary>
    Public Shared Function OpenTable(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try

            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If


                If Not pobjConnection Is Nothing Then
                    If Not DoesTableExist(TABLE_TRADES, pobjConnection) Then
                        Return CreateTable(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in CreateTable : " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks both trade-file procedures. Because of AndAlso, the second check runs only when the
    ''' first returned True, so a failure creating the first procedure leaves the second unchecked
    ''' until the next call.
    ''' </summary>
    Public Shared Function CheckProcedures(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean


        If CheckProTradeFileProcedure(pobjConnection, plngUserIdForConnection, pblnCheckTable) AndAlso CheckALLTradeFileProcedure(pobjConnection, plngUserIdForConnection, pblnCheckTable) Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Same pattern as OpenTable, for the owner-filtered trade-file procedure. It opens a missing
    ''' connection, creates the procedure only when DoesProcedureExist reports it absent, and
    ''' returns True when there is nothing to do.
    ''' </summary>
    Private Shared Function CheckProTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try

            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If

                If Not pobjConnection Is Nothing Then
                    If Not DoesProcedureExist(PROCEDURE_CREATE_TRADE_FILE_PRO, pobjConnection) Then
                        Return CreateProTradeFileProcedure(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in Trades CheckProTradeFileProcedure : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern for the unfiltered trade-file procedure, looked up under
    ''' PROCEDURE_CREATE_TRADE_FILE_ALL.
    ''' </summary>
    Private Shared Function CheckALLTradeFileProcedure(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try

            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If


                If Not pobjConnection Is Nothing Then
                    If Not DoesProcedureExist(PROCEDURE_CREATE_TRADE_FILE_ALL, pobjConnection) Then
                        Return CreateALLTradeFileProcedure(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in Trades CheckALLTradeFileProcedure : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same pattern for the MyAvgTrades view. CREATE VIEW fails if TRADES does not exist yet, and
    ''' that failure comes back as False.
    ''' </summary>
    Public Shared Function CheckView(ByRef pobjConnection As SqlConnection, ByVal plngUserIdForConnection As Long, Optional ByVal pblnCheckTable As Boolean = False) As Boolean
        Try

            If pblnCheckTable Then
                If pobjConnection Is Nothing Then
                    OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "")
                End If


                If Not pobjConnection Is Nothing Then
                    If Not DoesViewExist(TABLE_MyAvgTrades, pobjConnection) Then
                        Return CreateView(pobjConnection, plngUserIdForConnection)
                    Else
                        Return True
                    End If
                End If
            End If
            Return True

        Catch ex As Exception
            Debug.WriteLine("Error in Trades CreateView : " & ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns one trade as a delimited reply, or the not-found text when the TRID is absent. The
    ''' reply holds a status record, a record holding 1, a record of 44 column names and a record of
    ''' the 44 matching values. The row is loaded into CurrentTrade and strike and price are scaled
    ''' in place, so GetFieldValue afterwards returns the scaled values. Any exception yields an
    ''' empty string.
    ''' </summary>
    Public Function GetPreEditTradeUsingTradeId(ByRef pobjConnection As SqlConnection, ByVal plngTradeId As Long) As String

        Dim lstrSelectQuery As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjSqlDataReader As SqlDataReader
        Dim lstrTradeFields() As String
        Dim lintCount As Integer

        Dim lstrTradeCurrentRecord As New StringBuilder
        Try


            ' The separate existence check lets a missing trade be reported as text rather than as
            ' an exception. If the row is gone by the time the reader runs, the previous
            ' CurrentTrade contents, or Nothing, are used instead.
            If Not DoesTradeExist(pobjConnection, plngTradeId) Then
                Return "1|Trade Does Not Exists in LDB|"
            End If

            lstrSelectQuery = "SELECT * FROM " & TABLE_TRADES & " WHERE " & TradeBean.f_Id & " = " & plngTradeId

            lobjSqlCommand = pobjConnection.CreateCommand
            lobjSqlCommand.CommandText = lstrSelectQuery

            lobjSqlDataReader = lobjSqlCommand.ExecuteReader

            If lobjSqlDataReader.Read Then
                Console.WriteLine("Found Trade " & plngTradeId & " in LDB")
                ' Reader column k goes to slot k+1, which relies on SELECT * returning columns in
                ' CREATE TABLE order. Slot 0 stays Nothing.
                ReDim CurrentTrade(TRADES.SIZE)
                For lintCount = 1 To TRADES.SIZE
                    CurrentTrade(lintCount) = GetStringValue(lobjSqlDataReader.Item(lintCount - 1))
                Next
            End If

            If lobjSqlDataReader.IsClosed = False Then
                lobjSqlDataReader.Close()
            End If
            lobjSqlDataReader = Nothing

            ' Names come from the TradeBean constants rather than from the reader, so the names
            ' record follows the TRADES order.
            lstrTradeFields = GetNames()


            ' Header: status 0 followed by an empty second column, then a record holding only 1.
            lstrTradeCurrentRecord.Append("0")
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(RECORDSEPARATOR)

            lstrTradeCurrentRecord.Append("1")
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(RECORDSEPARATOR)

            ' Names record: slots 1 to 39, then the four spare fields and row state (slots 46 to
            ' 50). The audit fields in slots 40 to 45 and slots 51 to 54 are left out. The values
            ' record below must keep the same 44 positions.
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRID))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRExchange))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRMarket))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRSegment))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRNSEToken))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRBSEToken))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRToken))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRISIN))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.Identifier))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRInstrumentType))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRSymbol))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRSeries))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRExpiryDate))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRStrikePrice))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TROptionType))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRType))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRLogTime))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRAlphaChar))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRTransactionCode))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRErrorCode))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRUSID))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRUSBackOfficeId))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRNumber))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRBuySellIndicator))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRVolume))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRPrice))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TROrderNumber))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRBrokerId))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRTraderId))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TROrginalVolume))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TROriginalDisclosedVolume))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRRemainingVolume))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRDisclosedVolumeRemaining))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRVolumeFilledToday))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRTradeTime))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRCounterOrderNumber))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRCounterBroker))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRAdminUsId))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRAdminUSBackOfficeId))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRFIELD1))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRFIELD2))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRFIELD3))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRFIELD4))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(lstrTradeFields(TRADES.TRROWSTATE))
            lstrTradeCurrentRecord.Append(RECORDSEPARATOR)

            ' Values record in the same order as the names. Slots are listed by number, and slots
            ' 14 and 26 pass through the scaling steps below before they are appended.
            lstrTradeCurrentRecord.Append(CurrentTrade(1))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(2))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(3))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(4))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(5))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(6))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(7))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(8))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(9))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(10))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(11))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(12))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(13))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)

            ' Strike is divided by 100 unless it is empty or the -1 marker; for example, 250000
            ' becomes 2500. CDbl throws on a non-numeric value, which ends the method with an
            ' empty result.
            If Not CurrentTrade(TRADES.TRStrikePrice) = "" Then
                If Not CurrentTrade(TRADES.TRStrikePrice) = "-1" Then
                    CurrentTrade(TRADES.TRStrikePrice) = CStr(CDbl(CurrentTrade(TRADES.TRStrikePrice)) / 100)
                End If
            End If
            lstrTradeCurrentRecord.Append(CurrentTrade(TRADES.TRStrikePrice))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)

            lstrTradeCurrentRecord.Append(CurrentTrade(15))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(16))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(17))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(18))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(19))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(20))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(21))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(22))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(23))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(24))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(25))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)

            ' Price scaling depends on the market text in slot 3: the currency market value
            ' divides by 10000, any other market by 100. Example: a stored 1234500 gives 123.45
            ' for the currency market and 12345 otherwise.
            If Not CurrentTrade(TRADES.TRPrice) = "" Then
                If CurrentTrade(3) = MKT_CURRENCY_VALUE Then
                    CurrentTrade(TRADES.TRPrice) = CStr(CDbl(CurrentTrade(TRADES.TRPrice)) / 10000)
                Else
                    CurrentTrade(TRADES.TRPrice) = CStr(CDbl(CurrentTrade(TRADES.TRPrice)) / 100)
                End If
            End If
            lstrTradeCurrentRecord.Append(CurrentTrade(TRADES.TRPrice))


            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(27))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(28))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(29))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(30))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(31))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(32))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(33))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(34))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(35))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(36))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(37))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(38))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(39))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            ' Jumps from slot 39 to slot 46 to match the names record, which also skips the audit
            ' fields.
            lstrTradeCurrentRecord.Append(CurrentTrade(46))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(47))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(48))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(49))
            lstrTradeCurrentRecord.Append(COLUMNSEPARATOR)
            lstrTradeCurrentRecord.Append(CurrentTrade(50))

            Return lstrTradeCurrentRecord.ToString


        Catch ex As Exception
            Debug.WriteLine("Error in  GetPreEditTradeUsingTradeId : " & ex.Message)
            Debug.WriteLine(ex.StackTrace)
            Return ""
        Finally

            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand = Nothing
            End If
            If Not lobjSqlDataReader Is Nothing Then
                If lobjSqlDataReader.IsClosed = False Then
                    lobjSqlDataReader.Close()
                End If
                lobjSqlDataReader = Nothing
            End If
        End Try

    End Function
    ''' <summary>
    ''' Turns CurrentTrade into an INSERT for all 54 columns. Each slot goes through the converter
    ''' matching its column: numeric, string, or the date converter for TRCreatedAt, TRLastUpdatedAt
    ''' and TRFIELD2. Slot 0 is Nothing in both the names and values arrays, so the message
    ''' identifier never reaches the table. Any exception returns an empty string, which the
    ''' modification branches of SetTrade check before executing.
    ''' </summary>
    Private Function GetInsertQuery() As String
        Dim lstrTradesName(TRADES.SIZE) As String
        Dim lstrTradesValue(TRADES.SIZE) As String

        ' GetNames returns its own new array, so the array sized in the Dim above is simply
        ' replaced.
        lstrTradesName = GetNames()


        Try

            lstrTradesValue(TRADES.TRID) = GetSQLNumericValue(CurrentTrade(TRADES.TRID))
            lstrTradesValue(TRADES.TRExchange) = GetSQLNumericValue(CurrentTrade(TRADES.TRExchange))
            lstrTradesValue(TRADES.TRMarket) = GetSQLNumericValue(CurrentTrade(TRADES.TRMarket))
            lstrTradesValue(TRADES.TRSegment) = GetSQLNumericValue(CurrentTrade(TRADES.TRSegment))
            lstrTradesValue(TRADES.TRNSEToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRNSEToken))
            lstrTradesValue(TRADES.TRBSEToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRBSEToken))
            lstrTradesValue(TRADES.TRToken) = GetSQLNumericValue(CurrentTrade(TRADES.TRToken))
            lstrTradesValue(TRADES.TRISIN) = GetSQLStringValue(CurrentTrade(TRADES.TRISIN))
            lstrTradesValue(TRADES.Identifier) = GetSQLStringValue(CurrentTrade(TRADES.Identifier))
            lstrTradesValue(TRADES.TRInstrumentType) = GetSQLStringValue(CurrentTrade(TRADES.TRInstrumentType))
            lstrTradesValue(TRADES.TRSymbol) = GetSQLStringValue(CurrentTrade(TRADES.TRSymbol))
            lstrTradesValue(TRADES.TRSeries) = GetSQLStringValue(CurrentTrade(TRADES.TRSeries))
            lstrTradesValue(TRADES.TRExpiryDate) = GetSQLNumericValue(CurrentTrade(TRADES.TRExpiryDate))
            lstrTradesValue(TRADES.TRStrikePrice) = GetSQLNumericValue(CurrentTrade(TRADES.TRStrikePrice))
            lstrTradesValue(TRADES.TROptionType) = GetSQLStringValue(CurrentTrade(TRADES.TROptionType))
            lstrTradesValue(TRADES.TRType) = GetSQLNumericValue(CurrentTrade(TRADES.TRType))
            lstrTradesValue(TRADES.TRLogTime) = GetSQLNumericValue(CurrentTrade(TRADES.TRLogTime))
            lstrTradesValue(TRADES.TRAlphaChar) = GetSQLStringValue(CurrentTrade(TRADES.TRAlphaChar))
            lstrTradesValue(TRADES.TRTransactionCode) = GetSQLNumericValue(CurrentTrade(TRADES.TRTransactionCode))
            lstrTradesValue(TRADES.TRErrorCode) = GetSQLNumericValue(CurrentTrade(TRADES.TRErrorCode))
            lstrTradesValue(TRADES.TRUSID) = GetSQLNumericValue(CurrentTrade(TRADES.TRUSID))
            lstrTradesValue(TRADES.TRUSBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TRUSBackOfficeId))
            lstrTradesValue(TRADES.TRNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TRNumber))
            lstrTradesValue(TRADES.TRBuySellIndicator) = GetSQLNumericValue(CurrentTrade(TRADES.TRBuySellIndicator))
            lstrTradesValue(TRADES.TRVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TRVolume))
            lstrTradesValue(TRADES.TRPrice) = GetSQLNumericValue(CurrentTrade(TRADES.TRPrice))
            lstrTradesValue(TRADES.TROrderNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TROrderNumber))
            lstrTradesValue(TRADES.TRBrokerId) = GetSQLStringValue(CurrentTrade(TRADES.TRBrokerId))
            lstrTradesValue(TRADES.TRTraderId) = GetSQLStringValue(CurrentTrade(TRADES.TRTraderId))
            lstrTradesValue(TRADES.TROrginalVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TROrginalVolume))
            lstrTradesValue(TRADES.TROriginalDisclosedVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TROriginalDisclosedVolume))
            lstrTradesValue(TRADES.TRRemainingVolume) = GetSQLNumericValue(CurrentTrade(TRADES.TRRemainingVolume))
            lstrTradesValue(TRADES.TRDisclosedVolumeRemaining) = GetSQLNumericValue(CurrentTrade(TRADES.TRDisclosedVolumeRemaining))
            lstrTradesValue(TRADES.TRVolumeFilledToday) = GetSQLNumericValue(CurrentTrade(TRADES.TRVolumeFilledToday))
            lstrTradesValue(TRADES.TRTradeTime) = GetSQLStringValue(CurrentTrade(TRADES.TRTradeTime))
            lstrTradesValue(TRADES.TRCounterOrderNumber) = GetSQLNumericValue(CurrentTrade(TRADES.TRCounterOrderNumber))
            lstrTradesValue(TRADES.TRCounterBroker) = GetSQLStringValue(CurrentTrade(TRADES.TRCounterBroker))
            lstrTradesValue(TRADES.TRAdminUsId) = GetSQLNumericValue(CurrentTrade(TRADES.TRAdminUsId))
            lstrTradesValue(TRADES.TRAdminUSBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TRAdminUSBackOfficeId))
            lstrTradesValue(TRADES.TRCreatedBy) = GetSQLNumericValue(CurrentTrade(TRADES.TRCreatedBy))
            lstrTradesValue(TRADES.TRCreatedByLoginId) = GetSQLStringValue(CurrentTrade(TRADES.TRCreatedByLoginId))
            lstrTradesValue(TRADES.TRCreatedAt) = GetSQLITEDateValue(CurrentTrade(TRADES.TRCreatedAt))
            lstrTradesValue(TRADES.TRLastUpdatedBy) = GetSQLNumericValue(CurrentTrade(TRADES.TRLastUpdatedBy))
            lstrTradesValue(TRADES.TRLastUpdatedByLoginId) = GetSQLStringValue(CurrentTrade(TRADES.TRLastUpdatedByLoginId))
            lstrTradesValue(TRADES.TRLastUpdatedAt) = GetSQLITEDateValue(CurrentTrade(TRADES.TRLastUpdatedAt))
            lstrTradesValue(TRADES.TRFIELD1) = GetSQLNumericValue(CurrentTrade(TRADES.TRFIELD1))
            lstrTradesValue(TRADES.TRFIELD2) = GetSQLITEDateValue(CurrentTrade(TRADES.TRFIELD2))
            lstrTradesValue(TRADES.TRFIELD3) = GetSQLStringValue(CurrentTrade(TRADES.TRFIELD3))
            lstrTradesValue(TRADES.TRFIELD4) = GetSQLStringValue(CurrentTrade(TRADES.TRFIELD4))
            lstrTradesValue(TRADES.TRROWSTATE) = GetSQLNumericValue(CurrentTrade(TRADES.TRROWSTATE))
            lstrTradesValue(TRADES.TRErrorMessage) = GetSQLStringValue(CurrentTrade(TRADES.TRErrorMessage))
            lstrTradesValue(TRADES.TROldUsBackOfficeId) = GetSQLStringValue(CurrentTrade(TRADES.TROldUsBackOfficeId))
            lstrTradesValue(TRADES.TROldParticipantCode) = GetSQLStringValue(CurrentTrade(TRADES.TROldParticipantCode))
            lstrTradesValue(TRADES.TRParticipantCode) = GetSQLStringValue(CurrentTrade(TRADES.TRParticipantCode))

            ' The shared utility receives the parallel name and value arrays, with TRADES.SIZE as
            ' the highest index to use.
            Return Utilities.LocalDbUtilitySQL.GetInsertQuery(TABLE_TRADES, lstrTradesName, lstrTradesValue, TRADES.SIZE, True)

        Catch ex As Exception
            Debug.WriteLine("Error in GetInsertQuery : " & ex.Message)
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Maps each TRADES slot to its column-name constant from TradeBean and leaves slot 0 as
    ''' Nothing. GetInsertQuery, GetPreEditTradeUsingTradeId and the intraday update in SetTrade all
    ''' take their column names from here.
    ''' </summary>
    Private Shared Function GetNames() As String()

        Dim lstrTradesName(TRADES.SIZE) As String
        lstrTradesName(TRADES.TRID) = TradeBean.f_Id
        ' The TRExchange slot is written to the column named by f_Source; the DDL names the second
        ' column TRSource.
        lstrTradesName(TRADES.TRExchange) = TradeBean.f_Source
        lstrTradesName(TRADES.TRMarket) = TradeBean.f_Market
        lstrTradesName(TRADES.TRSegment) = TradeBean.f_Segment
        lstrTradesName(TRADES.TRNSEToken) = TradeBean.f_NorvevoToken
        lstrTradesName(TRADES.TRBSEToken) = TradeBean.f_BseToken
        lstrTradesName(TRADES.TRToken) = TradeBean.f_Token
        lstrTradesName(TRADES.TRISIN) = TradeBean.f_Isin
        lstrTradesName(TRADES.Identifier) = TradeBean.f_Identifier
        lstrTradesName(TRADES.TRInstrumentType) = TradeBean.f_InstrumentType
        lstrTradesName(TRADES.TRSymbol) = TradeBean.f_Symbol
        lstrTradesName(TRADES.TRSeries) = TradeBean.f_Series
        lstrTradesName(TRADES.TRExpiryDate) = TradeBean.f_ExpiryDate
        lstrTradesName(TRADES.TRStrikePrice) = TradeBean.f_StrikePrice
        lstrTradesName(TRADES.TROptionType) = TradeBean.f_OptionType
        lstrTradesName(TRADES.TRType) = TradeBean.f_Type
        lstrTradesName(TRADES.TRLogTime) = TradeBean.f_LogTime
        lstrTradesName(TRADES.TRAlphaChar) = TradeBean.f_AlphaChar
        lstrTradesName(TRADES.TRTransactionCode) = TradeBean.f_TransactionCode
        lstrTradesName(TRADES.TRErrorCode) = TradeBean.f_ErrorCode
        lstrTradesName(TRADES.TRUSID) = TradeBean.f_UsId
        lstrTradesName(TRADES.TRUSBackOfficeId) = TradeBean.f_USBackOfficeId
        lstrTradesName(TRADES.TRNumber) = TradeBean.f_Number
        lstrTradesName(TRADES.TRBuySellIndicator) = TradeBean.f_BuySellindicator
        lstrTradesName(TRADES.TRVolume) = TradeBean.f_Volume
        lstrTradesName(TRADES.TRPrice) = TradeBean.f_Price
        lstrTradesName(TRADES.TROrderNumber) = TradeBean.f_OrderNumber
        lstrTradesName(TRADES.TRBrokerId) = TradeBean.f_BrokerId
        lstrTradesName(TRADES.TRTraderId) = TradeBean.f_TraderId
        lstrTradesName(TRADES.TROrginalVolume) = TradeBean.f_OrginalVolume
        lstrTradesName(TRADES.TROriginalDisclosedVolume) = TradeBean.f_OriginalDisclosedVolume
        lstrTradesName(TRADES.TRRemainingVolume) = TradeBean.f_RemainingVolume
        lstrTradesName(TRADES.TRDisclosedVolumeRemaining) = TradeBean.f_DisclosedVolumeRemaining
        lstrTradesName(TRADES.TRVolumeFilledToday) = TradeBean.f_VolumeFilledToday
        lstrTradesName(TRADES.TRTradeTime) = TradeBean.f_TradeTime
        lstrTradesName(TRADES.TRCounterOrderNumber) = TradeBean.f_CounterOrderNumber
        lstrTradesName(TRADES.TRCounterBroker) = TradeBean.f_CounterBroker
        lstrTradesName(TRADES.TRAdminUsId) = TradeBean.f_AdminUsId
        lstrTradesName(TRADES.TRAdminUSBackOfficeId) = TradeBean.f_AdminUSBackOfficeId
        lstrTradesName(TRADES.TRCreatedBy) = TradeBean.f_CreatedBy
        lstrTradesName(TRADES.TRCreatedByLoginId) = TradeBean.f_CreatedByLoginId
        lstrTradesName(TRADES.TRCreatedAt) = TradeBean.f_CreatedAt
        lstrTradesName(TRADES.TRLastUpdatedBy) = TradeBean.f_LastUpdatedBy
        lstrTradesName(TRADES.TRLastUpdatedByLoginId) = TradeBean.f_LastUpdatedByLoginId
        lstrTradesName(TRADES.TRLastUpdatedAt) = TradeBean.f_LastUpdatedAt
        lstrTradesName(TRADES.TRFIELD1) = TradeBean.f_Field1
        lstrTradesName(TRADES.TRFIELD2) = TradeBean.f_Field2
        lstrTradesName(TRADES.TRFIELD3) = TradeBean.f_Field3
        lstrTradesName(TRADES.TRFIELD4) = TradeBean.f_Field4
        lstrTradesName(TRADES.TRROWSTATE) = TradeBean.f_RowState
        lstrTradesName(TRADES.TRErrorMessage) = TradeBean.f_ErrorMessage
        lstrTradesName(TRADES.TROldUsBackOfficeId) = TradeBean.f_OldBackOfficeId
        lstrTradesName(TRADES.TROldParticipantCode) = TradeBean.f_OldParticipantCode
        lstrTradesName(TRADES.TRParticipantCode) = TradeBean.f_ParticipantCode

        Return lstrTradesName
    End Function

    ''' <summary>
    ''' Passing the literal 0 to a ByRef parameter hands over a temporary, so the processed count is
    ''' discarded. No shared command is supplied.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String) As Boolean
        Return SetTrade(pobjConnection, plngUserIdForConnection, pstrTradeMessage, 0, Nothing)
    End Function

    ''' <summary>
    ''' Keeps the caller's running count: each processed record adds to plngCount instead of
    ''' resetting it.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByRef plngCount As Long) As Boolean
        Return SetTrade(pobjConnection, plngUserIdForConnection, pstrTradeMessage, plngCount, Nothing)
    End Function

    ''' <summary>
    ''' Applies one received message to the Trades table, record by record. Records with message
    ''' identifier 51 are complete trade rows. Other records are routed by the transaction code in
    ''' field 1 and are built either from the matching order or from the existing trade row. Returns
    ''' True when the whole message was walked. An exception stops at the failing record, keeps rows
    ''' already written, stores the error text and returns False.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrTradeMessage As String, ByRef plngCount As Long, ByRef pobjCommand As SqlClient.SqlCommand) As Boolean

        Dim lstrInsertQuery As String
        Dim llngExchange As Integer
        Dim llngMarket As Integer
        Dim llngToken As Long
        Dim llngTRNumber As Long
        Dim llngTROrderNumber As Long
        Dim lstrOEID As String
        Dim llngTransactionCode As Integer

        Dim lblnReturnValue As Boolean
        Dim llngLastIndex As Long
        Dim llngMsgIdentifier As Long

        Dim lobjOrder As Order

        Dim lobjRecordHelper As RecordSplitter.RecordHelper

        Dim lstrResult() As String

        Dim i, j As Integer
        Dim lstrTRField1, lstrTRField2 As String
        Dim llngStartOfMsg As Integer


        Dim lstrCurrentTrade As String
        Dim lstrTRRecord As String
        Dim lstrTradeFields() As String = Nothing

        Dim mcolTradeArray As ArrayList

        Dim TradeProcessor As TradeMessageProcessor

        Dim lobjTradeMessage As OrderTradeMessage
        Dim lstrTradeMessage As String

        Dim lstrQuery As String
        Dim lstrOrderFields() As String
        Dim lstrOrderValues() As String
        Dim CurrentOrderFields() As String
        Dim lstrSQLQuery As String

        Dim lobjSqlCommand As SqlClient.SqlCommand
        Dim lobjOrderFieldHash As Hashtable

        ' SyncLock on Me serializes calls on the same instance from different threads. Every
        ' record in a message writes through the single CurrentTrade buffer and the shared message
        ' collection.
        SyncLock (Me)
            lblnReturnValue = False
            If mobjMessages Is Nothing Then
                mobjMessages = New Microsoft.VisualBasic.Collection
            End If

            mstrErrorMessage = Nothing

            Try
                ' If the user database cannot be opened, table creation is attempted on the same
                ' connection and its result is ignored. Later queries then raise the real error
                ' into the Catch below.
                If Not OpenUserSpecificDatabase(pobjConnection, plngUserIdForConnection, DATABASE_TRANSACTION, mstrAppPath, "") Then

                    If Not CreateTable(pobjConnection, plngUserIdForConnection) Then

                    End If
                End If

                ' 3 & COLUMNSEPARATOR concatenates to the digit text followed by the separator. A
                ' message starting with a download type code or 0 carries a header record, which
                ' is cut off at the first record separator. With no record separator at all,
                ' nothing remains to process.
                If pstrTradeMessage.StartsWith(3 & COLUMNSEPARATOR) Or _
                   pstrTradeMessage.StartsWith(5 & COLUMNSEPARATOR) Or _
                   pstrTradeMessage.StartsWith(4 & COLUMNSEPARATOR) Or _
                    pstrTradeMessage.StartsWith("0" & COLUMNSEPARATOR) Then

                    llngStartOfMsg = pstrTradeMessage.IndexOf(RECORDSEPARATOR)
                    If llngStartOfMsg < 0 Then
                        pstrTradeMessage = ""
                    Else
                        pstrTradeMessage = pstrTradeMessage.Substring(llngStartOfMsg + 1)
                    End If

                End If

                ' RecordHelper splits the remaining text into records and fields; getField(i, n)
                ' below is field n of record i.
                lobjRecordHelper = New RecordSplitter.RecordHelper(pstrTradeMessage)

                For i = 0 To lobjRecordHelper.getRecords.Length - 1
                    ' A final record whose first field is N or Y ends the loop without being
                    ' processed.
                    If i = lobjRecordHelper.getRecords.Length - 1 Then
                        If lobjRecordHelper.getField(i, 0) = "N" OrElse lobjRecordHelper.getField(i, 0) = "Y" Then
                            Exit For
                        End If
                    End If

                    ' Records whose getRecord length is 1 or less are skipped entirely and are not
                    ' counted.
                    If lobjRecordHelper.getRecord(i).Length > 1 Then
                        If lobjRecordHelper.getField(i, 0) = "51" Then

                            'Insert of Message ID = 51
                            ReDim CurrentTrade(TRADES.SIZE)
                            ' Field j is copied to slot j, so a 51 record is already in TRADES
                            ' order. Fields past index 54 are dropped, and missing fields stay
                            ' Nothing.
                            For j = 0 To lobjRecordHelper.getRecord(i).Length - 1
                                If j <= TRADES.SIZE Then
                                    CurrentTrade(j) = lobjRecordHelper.getField(i, j)
                                End If
                            Next
                            ' Field 1 is the TRID, and Long.Parse throws on an empty or
                            ' non-numeric id, which aborts the rest of the message. The count
                            ' grows whether the trade was inserted, the insert failed or the trade
                            ' already existed. A trade message is saved only after a successful
                            ' insert, so a resent trade produces no second outgoing message.
                            If Not DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(1))) Then
                                lstrInsertQuery = GetInsertQuery()
                                If ExecuteInsertQuery(pobjConnection, lstrInsertQuery, pobjCommand, False) Then
                                    SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                    plngCount = plngCount + 1
                                Else
                                    plngCount = plngCount + 1
                                End If
                            Else
                                plngCount = plngCount + 1
                            End If
                        Else
                            ' Records without identifier 51 are built from the trade's order. A
                            ' new Order per record, sharing this instance's data-source object,
                            ' performs the lookup.
                            lobjOrder = New Order
                            lobjOrder.GetDataForStocks = mobjGetDataForStocks
                            llngLastIndex = 0

                            ' Field 1 is the transaction code. CDbl compares it numerically, so a
                            ' non-numeric code throws and ends the message.
                            If CDbl(lobjRecordHelper.getField(i, 1)) = TRADE_CONFIRMATION OrElse CDbl(lobjRecordHelper.getField(i, 1)) = ORDER_MIRAGE Then
                                'If Trade Confirmation or Order Mirage then Old Order Found should be true.
                                llngStartOfMsg = Integer.Parse(lobjRecordHelper.getField(i, 3))
                                llngMarket = Integer.Parse(lobjRecordHelper.getField(i, 4))
                                llngToken = Long.Parse(lobjRecordHelper.getField(i, 5))
                                llngTROrderNumber = Long.Parse(lobjRecordHelper.getField(i, 11))

                                lstrOEID = lobjRecordHelper.getField(i, 24)
                                llngTransactionCode = CInt(Long.Parse(lobjRecordHelper.getField(i, 1)))
                                ' The trailing True differs from the on-stop branch, which passes
                                ' False. The order counts as found when its message-identifier
                                ' field comes back non-Nothing.
                                lobjOrder.SetCurrentOrderUsingOrderNumber(pobjConnection, plngUserIdForConnection, llngLastIndex, llngTROrderNumber, llngStartOfMsg, llngMarket, llngToken, llngTransactionCode, lstrOEID, "", True)
                                If Not lobjOrder.GetFieldValue(ORDERS.ORMessageIdentifier) Is Nothing Then
                                    ReDim CurrentTrade(TRADES.SIZE)
                                    CurrentTrade(0) = lobjRecordHelper.getField(i, 0) ' This is Message Identifier 51 for INSERT in ORDERS

                                    ' Record-to-slot mapping: field 2 TRID, 3 exchange, 4 market,
                                    ' 5 token, 6 log time, 1 transaction code, 7 error code, 8
                                    ' trade number, 9 volume, 10 price, 11 order number. Fields 12
                                    ' to 15 are remaining, disclosed remaining, filled today and
                                    ' trade time; 18 to 29 are the audit, spare and error fields;
                                    ' 31 is USID, 32 the back-office id and 34 the participant
                                    ' code.
                                    CurrentTrade(1) = lobjRecordHelper.getField(i, 2)
                                    CurrentTrade(2) = lobjRecordHelper.getField(i, 3)
                                    CurrentTrade(3) = lobjRecordHelper.getField(i, 4)
                                    CurrentTrade(7) = lobjRecordHelper.getField(i, 5)
                                    CurrentTrade(17) = lobjRecordHelper.getField(i, 6)
                                    CurrentTrade(19) = lobjRecordHelper.getField(i, 1)
                                    CurrentTrade(20) = lobjRecordHelper.getField(i, 7)
                                    CurrentTrade(23) = lobjRecordHelper.getField(i, 8)
                                    CurrentTrade(25) = lobjRecordHelper.getField(i, 9)
                                    CurrentTrade(26) = lobjRecordHelper.getField(i, 10)
                                    CurrentTrade(27) = lobjRecordHelper.getField(i, 11)
                                    CurrentTrade(32) = lobjRecordHelper.getField(i, 12)
                                    CurrentTrade(33) = lobjRecordHelper.getField(i, 13)
                                    CurrentTrade(34) = lobjRecordHelper.getField(i, 14)
                                    CurrentTrade(35) = lobjRecordHelper.getField(i, 15)
                                    CurrentTrade(40) = lobjRecordHelper.getField(i, 18)
                                    CurrentTrade(41) = lobjRecordHelper.getField(i, 19)
                                    CurrentTrade(42) = lobjRecordHelper.getField(i, 20)
                                    CurrentTrade(43) = lobjRecordHelper.getField(i, 21)
                                    CurrentTrade(44) = lobjRecordHelper.getField(i, 22)
                                    CurrentTrade(45) = lobjRecordHelper.getField(i, 23)
                                    CurrentTrade(46) = lobjRecordHelper.getField(i, 24)
                                    CurrentTrade(47) = lobjRecordHelper.getField(i, 25)
                                    CurrentTrade(48) = lobjRecordHelper.getField(i, 26)
                                    CurrentTrade(49) = lobjRecordHelper.getField(i, 27)
                                    CurrentTrade(50) = lobjRecordHelper.getField(i, 28)
                                    CurrentTrade(51) = lobjRecordHelper.getField(i, 29)
                                    CurrentTrade(54) = lobjRecordHelper.getField(i, 34)

                                    CurrentTrade(22) = lobjRecordHelper.getField(i, 32)

                                    CurrentTrade(21) = lobjRecordHelper.getField(i, 31)

                                    ' Instrument details, segment, side, broker, trader, original
                                    ' volumes and admin user are taken from the found order rather
                                    ' than from the record.
                                    CurrentTrade(5) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMNSEToken)
                                    CurrentTrade(6) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMBSEToken)
                                    CurrentTrade(8) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMISIN)
                                    CurrentTrade(9) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMIdentifier)
                                    CurrentTrade(10) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMInstrumentType)
                                    CurrentTrade(11) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSymbol)
                                    CurrentTrade(12) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSeries)
                                    CurrentTrade(13) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMExpiryDate)
                                    CurrentTrade(14) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMStrikePrice)
                                    CurrentTrade(15) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMOptionType)
                                    CurrentTrade(16) = ""
                                    CurrentTrade(4) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSegment)
                                    CurrentTrade(24) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMBuySellIndicator)
                                    ' Substring(0, 2) throws when the order's symbol is shorter
                                    ' than two characters or is Nothing, which aborts the whole
                                    ' message through the outer Catch.
                                    CurrentTrade(18) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSymbol).Substring(0, 2)
                                    CurrentTrade(28) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMBrokerId)
                                    CurrentTrade(29) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMTraderId)
                                    CurrentTrade(30) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMOriginalVolume)
                                    CurrentTrade(31) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMOriginalDisclosedVolume)
                                    CurrentTrade(36) = CStr(0)
                                    CurrentTrade(37) = ""
                                    CurrentTrade(38) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMAdminUsId)
                                    CurrentTrade(39) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMAdminUSBackOfficeId)
                                    ' The insert passes True as its last argument here, unlike the
                                    ' other branches, and its result is not checked. The count
                                    ' grows only for trades not already stored. Order-mirage
                                    ' records are stored but produce no outgoing trade message.
                                    If Not DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(1))) Then
                                        lstrInsertQuery = GetInsertQuery()
                                        ExecuteInsertQuery(pobjConnection, lstrInsertQuery, pobjCommand, True)
                                        If CDbl(lobjRecordHelper.getField(i, 1)) = TRADE_CONFIRMATION Then
                                            SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                        End If
                                        plngCount = plngCount + 1

                                    End If
                                Else
                                    ' No order was found, so nothing is stored or counted; a
                                    ' console line records the lookup keys.
                                    ReDim lstrResult(11)
                                    lstrResult(0) = "No Old Order Found for Ord No = "
                                    lstrResult(1) = CStr(llngTROrderNumber)
                                    lstrResult(2) = " Exchange = "
                                    lstrResult(3) = CStr(llngStartOfMsg)
                                    lstrResult(4) = " Market = "
                                    lstrResult(5) = CStr(llngMarket)
                                    lstrResult(6) = " Token "
                                    lstrResult(7) = CStr(llngToken)
                                    lstrResult(8) = " Txn Code "
                                    lstrResult(9) = CStr(llngTransactionCode)
                                    lstrResult(10) = " OEId "
                                    lstrResult(11) = lstrOEID
                                    Console.WriteLine(String.Concat(lstrResult))
                                End If
                            ElseIf Integer.Parse(lobjRecordHelper.getField(i, 1)) = ON_STOP_NOTIFICATION Then

                                ' On-stop records use the same key fields, but the order lookup's
                                ' last argument is False, and a missing order is passed over
                                ' without any output.
                                llngStartOfMsg = Integer.Parse(lobjRecordHelper.getField(i, 3))
                                llngMarket = Integer.Parse(lobjRecordHelper.getField(i, 4))
                                llngToken = Long.Parse(lobjRecordHelper.getField(i, 5))
                                llngTROrderNumber = Long.Parse(lobjRecordHelper.getField(i, 11))
                                llngTransactionCode = CInt(Long.Parse(lobjRecordHelper.getField(i, 1)))
                                lstrOEID = lobjRecordHelper.getField(i, 24)
                                lobjOrder.SetCurrentOrderUsingOrderNumber(pobjConnection, plngUserIdForConnection, llngLastIndex, llngTROrderNumber, llngStartOfMsg, llngMarket, llngToken, llngTransactionCode, lstrOEID, "", False)
                                If Not lobjOrder.GetFieldValue(ORDERS.ORMessageIdentifier) Is Nothing Then
                                    ReDim CurrentTrade(TRADES.SIZE)
                                    CurrentTrade(0) = lobjRecordHelper.getField(i, 0)

                                    CurrentTrade(1) = lobjRecordHelper.getField(i, 2)
                                    CurrentTrade(2) = lobjRecordHelper.getField(i, 3)
                                    CurrentTrade(3) = lobjRecordHelper.getField(i, 4)
                                    CurrentTrade(7) = lobjRecordHelper.getField(i, 5)
                                    CurrentTrade(17) = lobjRecordHelper.getField(i, 6)
                                    CurrentTrade(19) = lobjRecordHelper.getField(i, 1)
                                    ' Error code, trade number, volume, price and the three
                                    ' remaining and filled volumes are forced to 0. The error
                                    ' message is empty and the participant code slot stays
                                    ' Nothing.
                                    CurrentTrade(20) = CStr(0)
                                    CurrentTrade(23) = CStr(0)
                                    CurrentTrade(25) = CStr(0)
                                    CurrentTrade(26) = CStr(0)
                                    CurrentTrade(27) = lobjRecordHelper.getField(i, 11)
                                    CurrentTrade(32) = CStr(0)
                                    CurrentTrade(33) = CStr(0)
                                    CurrentTrade(34) = CStr(0)
                                    CurrentTrade(35) = lobjRecordHelper.getField(i, 15)
                                    CurrentTrade(40) = lobjRecordHelper.getField(i, 18)
                                    CurrentTrade(41) = lobjRecordHelper.getField(i, 19)
                                    CurrentTrade(42) = lobjRecordHelper.getField(i, 20)
                                    CurrentTrade(43) = lobjRecordHelper.getField(i, 21)
                                    CurrentTrade(44) = lobjRecordHelper.getField(i, 22)
                                    CurrentTrade(45) = lobjRecordHelper.getField(i, 23)
                                    CurrentTrade(46) = lobjRecordHelper.getField(i, 24)
                                    CurrentTrade(47) = lobjRecordHelper.getField(i, 25)
                                    CurrentTrade(48) = lobjRecordHelper.getField(i, 26)
                                    CurrentTrade(49) = lobjRecordHelper.getField(i, 27)
                                    CurrentTrade(50) = lobjRecordHelper.getField(i, 28)
                                    CurrentTrade(51) = ""

                                    CurrentTrade(22) = lobjRecordHelper.getField(i, 32)

                                    CurrentTrade(21) = lobjRecordHelper.getField(i, 31)

                                    CurrentTrade(5) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMNSEToken)
                                    CurrentTrade(6) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMBSEToken)
                                    CurrentTrade(8) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMISIN)
                                    CurrentTrade(9) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMIdentifier)
                                    CurrentTrade(10) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMInstrumentType)
                                    CurrentTrade(11) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSymbol)
                                    CurrentTrade(12) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSeries)
                                    CurrentTrade(13) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMExpiryDate)
                                    CurrentTrade(14) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMStrikePrice)
                                    CurrentTrade(15) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMOptionType)
                                    CurrentTrade(16) = ""
                                    CurrentTrade(4) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSegment)
                                    CurrentTrade(24) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMBuySellIndicator)
                                    CurrentTrade(18) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMSymbol).Substring(0, 2)
                                    CurrentTrade(28) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMBrokerId)
                                    CurrentTrade(29) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMTraderId)
                                    CurrentTrade(30) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMOriginalVolume)
                                    CurrentTrade(31) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMOriginalDisclosedVolume)
                                    CurrentTrade(36) = CType(0, String)
                                    CurrentTrade(37) = ""
                                    CurrentTrade(38) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMAdminUsId)
                                    CurrentTrade(39) = lobjOrder.GetFieldValue(Order.OMSE3GORDERS.OMAdminUSBackOfficeId)
                                    ' Unlike the confirmation branch, the trade message is saved
                                    ' even when the insert fails, as long as the TRID was not
                                    ' already present.
                                    If Not DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(1))) Then
                                        lstrInsertQuery = GetInsertQuery()
                                        ExecuteInsertQuery(pobjConnection, lstrInsertQuery, pobjCommand, False)
                                        'For OnStopNotification Save Trade to send to Upstream.
                                        SaveTradeMessage(pobjConnection, plngUserIdForConnection, CurrentTrade, pobjCommand)
                                        plngCount = plngCount + 1

                                    End If
                                End If
                            ElseIf CDbl(lobjRecordHelper.getField(i, 1)) = TRADE_MODIFICATION_REQUEST Then
                                ' This loads into CurrentTrade the newest live row with
                                ' transaction code 2222 for the same order number, exchange,
                                ' market and token. The fields set below are laid over that row
                                ' only when it was found, and the rest of that row is
                                ' inserted unchanged.
                                lstrTradeMessage = GetTrade(pobjConnection, plngUserIdForConnection, CLng(lobjRecordHelper.getField(i, 8)), CLng(lobjRecordHelper.getField(i, 11)), lobjRecordHelper.getField(i, 3), lobjRecordHelper.getField(i, 4), lobjRecordHelper.getField(i, 5), "2222")
                                ' Fields 3, 4 and 5 arrive as text and are converted implicitly to
                                ' GetTrade's Integer parameters. A non-numeric value throws and
                                ' ends the message.
                                If lstrTradeMessage IsNot Nothing AndAlso lstrTradeMessage.Length = 0 Then
                                    ' The loaded row's participant code and back-office id are
                                    ' copied to the Old slots before the record's new values
                                    ' overwrite them, so the inserted row carries both. Reversing
                                    ' these lines would store the new values twice.
                                    CurrentTrade(53) = CurrentTrade(54) 'OldParticipantsCode
                                    CurrentTrade(52) = CurrentTrade(22) 'OldUSBackOfficeId
                                    CurrentTrade(1) = lobjRecordHelper.getField(i, 2)
                                    CurrentTrade(19) = lobjRecordHelper.getField(i, 1)
                                    CurrentTrade(21) = lobjRecordHelper.getField(i, 31) 'USID 
                                    CurrentTrade(54) = lobjRecordHelper.getField(i, 34) 'NewParticipantsCode
                                    CurrentTrade(22) = lobjRecordHelper.getField(i, 32) 'NewUSBackOfficeId
                                    CurrentTrade(38) = lobjRecordHelper.getField(i, 16) 'AdminUSID
                                    CurrentTrade(39) = lobjRecordHelper.getField(i, 17) 'AdminUSBackOfficeId
                                    CurrentTrade(42) = lobjRecordHelper.getField(i, 20) 'CreatedAt
                                    CurrentTrade(40) = lobjRecordHelper.getField(i, 18) 'CreatedBy
                                    CurrentTrade(41) = lobjRecordHelper.getField(i, 19) 'CreatedByLoginId
                                    CurrentTrade(46) = lobjRecordHelper.getField(i, 24)

                                    ' Failures are only written to the debug output, and this
                                    ' branch does not change the count.
                                    lstrInsertQuery = GetInsertQuery()
                                    If lstrInsertQuery <> "" Then
                                        If Not ExecuteInsertQuery(pobjConnection, lstrInsertQuery, pobjCommand, False) Then
                                            Debug.WriteLine("For TransactionCode 5445, TRId = " & _
                                                lobjRecordHelper.getField(i, 2) & _
                                                 "  INSERT Failed ")
                                        End If
                                    End If
                                End If
                            ElseIf CDbl(lobjRecordHelper.getField(i, 1)) = TRADE_MODIFICATION_CONFIRMATION Then
                                'If found then just replace the old record using this Modification record

                                lstrTradeMessage = GetTrade(pobjConnection, plngUserIdForConnection, CLng(lobjRecordHelper.getField(i, 8)), CLng(lobjRecordHelper.getField(i, 11)), lobjRecordHelper.getField(i, 3), lobjRecordHelper.getField(i, 4), lobjRecordHelper.getField(i, 5), "2222")
                                ' GetTrade returns an empty string when it found and loaded a row.
                                ' It returns the not-found text when nothing matched, and Nothing
                                ' when its query threw. So this branch runs only on a match,
                                ' not on a miss or a failed query.
                                If lstrTradeMessage IsNot Nothing AndAlso lstrTradeMessage.Trim.Length = 0 Then
                                    ' The loaded row is marked with transaction code 1996. Once
                                    ' the update succeeds, the row no longer matches the 2222
                                    ' filters in GetTrade, MyAvgTrades and the trade-file
                                    ' procedures. The update runs without the shared command, and
                                    ' a failure is only logged before the insert goes ahead.
                                    If DoesTradeExist(pobjConnection, Long.Parse(CurrentTrade(1))) Then
                                        Dim lstrFieldName(1), lstrFieldValue(1) As String
                                        lstrFieldName(0) = TradeBean.f_Id
                                        lstrFieldValue(0) = CurrentTrade(1)
                                        lstrFieldName(1) = TradeBean.f_TransactionCode
                                        lstrFieldValue(1) = "1996"
                                        lstrQuery = GetUpdateQuery(TABLE_TRADES, lstrFieldName, lstrFieldValue, 0, lstrFieldName.Length, False)
                                        If Not ExecuteUpdateQuery(pobjConnection, lstrQuery, Nothing) Then
                                            Debug.WriteLine("For MsgId 76, TransactionCode 2287, TRId = " & _
                                                lobjRecordHelper.getField(i, 2) & _
                                                 "  Update from Tranaction Code 2222 to 1996 FAILED.")
                                        End If
                                        'Just like a 51 change 76 to 51 and the Insert the new record 51
                                        CurrentTrade(19) = CStr(TRADE_CONFIRMATION)
                                        ' The rest of the loaded row is kept: instrument, side,
                                        ' broker, price and volume. Identity, times, trade number,
                                        ' order number, users, audit fields and the new
                                        ' back-office id come from the record, and the previous
                                        ' back-office id moves to slot 52.
                                        CurrentTrade(1) = lobjRecordHelper.getField(i, 2)
                                        CurrentTrade(21) = lobjRecordHelper.getField(i, 31)
                                        CurrentTrade(17) = lobjRecordHelper.getField(i, 6)
                                        CurrentTrade(20) = lobjRecordHelper.getField(i, 7)
                                        CurrentTrade(23) = lobjRecordHelper.getField(i, 8)
                                        CurrentTrade(27) = lobjRecordHelper.getField(i, 11)
                                        CurrentTrade(52) = CurrentTrade(22)
                                        CurrentTrade(22) = lobjRecordHelper.getField(i, 32)
                                        CurrentTrade(35) = lobjRecordHelper.getField(i, 15)
                                        CurrentTrade(38) = lobjRecordHelper.getField(i, 16)
                                        CurrentTrade(39) = lobjRecordHelper.getField(i, 17)
                                        CurrentTrade(40) = lobjRecordHelper.getField(i, 18)
                                        CurrentTrade(41) = lobjRecordHelper.getField(i, 19)
                                        CurrentTrade(42) = lobjRecordHelper.getField(i, 20)
                                        CurrentTrade(43) = lobjRecordHelper.getField(i, 21)
                                        CurrentTrade(44) = lobjRecordHelper.getField(i, 22)
                                        CurrentTrade(45) = lobjRecordHelper.getField(i, 23)
                                        CurrentTrade(46) = lobjRecordHelper.getField(i, 24)
                                        CurrentTrade(47) = lobjRecordHelper.getField(i, 25)
                                        CurrentTrade(48) = lobjRecordHelper.getField(i, 26)
                                        CurrentTrade(49) = lobjRecordHelper.getField(i, 27)
                                        CurrentTrade(50) = lobjRecordHelper.getField(i, 28)
                                        CurrentTrade(51) = lobjRecordHelper.getField(i, 29)
                                        lstrInsertQuery = GetInsertQuery()
                                        If lstrInsertQuery <> "" Then
                                            If Not ExecuteInsertQuery(pobjConnection, lstrInsertQuery, pobjCommand, False) Then
                                                Debug.WriteLine("For TransactionCode 2287, TRId = " & _
                                                    lobjRecordHelper.getField(i, 2) & _
                                                     "  INSERT Failed ")
                                            End If
                                        End If

                                    End If
                                Else
                                    ' Reached when no live 2222 row matches or when the lookup
                                    ' query failed; nothing is written.
                                    Debug.WriteLine("For TransactionCode 2287, TRId = " & _
                                                lobjRecordHelper.getField(i, 2) & _
                                                 "  Not found ")

                                End If
                            ElseIf CDbl(lobjRecordHelper.getField(i, 1)) = TRADE_INTRADAY_TO_DELIVERY Then

                                ' Field 2 is the TRID of the trade to change. The row is first
                                ' loaded into CurrentTrade, and then only its TRFIELD4 column is
                                ' updated, to the value in field 27.
                                If DoesTradeExist(pobjConnection, Long.Parse(lobjRecordHelper.getField(i, 2))) Then
                                    lstrTradeMessage = GetTrade(pobjConnection, plngUserIdForConnection, CLng(lobjRecordHelper.getField(i, 2)))

                                    If lstrTradeMessage.Trim.Length = 0 Then

                                        Dim lstrFieldname(1), lstrFieldvalue(1) As String
                                        Dim lstrTradeFieldNames() As String

                                        lstrTradeFieldNames = GetNames()

                                        lstrFieldname(0) = lstrTradeFieldNames(TRADES.TRID)
                                        ' The TRID and TRFIELD4 value pass through the numeric and
                                        ' string SQL converters before GetUpdateQuery builds the
                                        ' statement. A failed update is only logged.
                                        lstrFieldvalue(0) = GetSQLNumericValue(lobjRecordHelper.getField(i, 2))
                                        lstrFieldname(1) = lstrTradeFieldNames(TRADES.TRFIELD4)
                                        lstrFieldvalue(1) = GetSQLStringValue(lobjRecordHelper.getField(i, 27))
                                        lstrQuery = GetUpdateQuery(TABLE_TRADES, lstrFieldname, lstrFieldvalue, 0, lstrFieldname.Length, False)
                                        If Not ExecuteUpdateQuery(pobjConnection, lstrQuery, Nothing) Then
                                            Debug.WriteLine("For MsgId 76, TransactionCode 104, TRId = " & _
                                            lobjRecordHelper.getField(i, 2) & _
                                             "  Update from IntraDay to Delivery FAILED.")
                                        End If
                                    End If
                                Else
                                    Debug.WriteLine("For TransactionCode 104, TRId = " & _
                                         lobjRecordHelper.getField(i, 2) & _
                                          "  Not found ")
                                End If

                            Else
                                ' Any other transaction code is neither stored nor counted; only a
                                ' console line is written.
                                ReDim lstrResult(11)
                                lstrResult(0) = "No Old Order Found for Ord No = "
                                lstrResult(1) = CStr(llngTROrderNumber)
                                lstrResult(2) = " Exchange = "
                                lstrResult(3) = CStr(llngStartOfMsg)
                                lstrResult(4) = " Market = "
                                lstrResult(5) = CStr(llngMarket)
                                lstrResult(6) = " Token "
                                lstrResult(7) = CStr(llngToken)
                                lstrResult(8) = " Txn Code "
                                lstrResult(9) = CStr(llngTransactionCode)
                                lstrResult(10) = " OEId "
                                lstrResult(11) = lstrOEID
                                Console.WriteLine(String.Concat(lstrResult))
                            End If
                        End If
                    End If

                Next


                ' Reached only when every record was processed without an exception. Individual
                ' insert or update failures inside the loop do not change this result.
                lblnReturnValue = True

            Catch ex As Exception
                Debug.WriteLine("Error in Set Trade : " & ex.Message)
                ' The error text is kept for getErrorMessage. Records handled before the failure
                ' stay in the table.
                mstrErrorMessage = ex.Message
            Finally

            End Try
            Return lblnReturnValue
        End SyncLock
    End Function

    ''' <summary>
    ''' Builds the outgoing message for one stored trade with TradeMessageProcessor, appends it to
    ''' the instance collection and writes it to the order/trade message table. If the processor
    ''' throws, TradeMessage stays Nothing, and Nothing compares equal to an empty string in Visual
    ''' Basic, so nothing is queued. Failures go only to the debug output, and the function returns
    ''' True in every case.
    ''' </summary>
    Private Function SaveTradeMessage(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal pstrCurrentTrade() As String, ByRef pobjCommand As SqlCommand) As Boolean
        Dim TradeProcessor As TradeMessageProcessor
        Dim TradeMessage As String
        Dim lobjTradeMessage As OrderTradeMessage
        Try
            TradeProcessor = New TradeMessageProcessor
            TradeProcessor.SetTradeMessage(pstrCurrentTrade)
            TradeMessage = TradeProcessor.GetMessage
        Catch ex As Exception
            Debug.WriteLine("Error in SaveTradeMessage : Error in TradeProcessor : " & ex.Message)
        End Try

        If Not TradeMessage = "" Then
            ' mobjMessages must exist here. SetTrade, the only caller in this class, creates it
            ' before processing any record.
            mobjMessages.Add(TradeMessage)
            Try
                lobjTradeMessage = New OrderTradeMessage
                ' Table setup on OrderTradeMessage runs before each insert, using the same
                ' connection and user as the trade.
                OrderTradeMessage.OpenTable(pobjConnection, plngUserIdForConnection, "", False)
                lobjTradeMessage.InsertOrderTradeMessage(pobjConnection, plngUserIdForConnection, pstrCurrentTrade, TradeMessage, pobjCommand)
            Catch ex As Exception
                Debug.WriteLine("Error in SaveTradeMessage : Error in TradeTradeMessage Dumping to LDB : " & ex.Message)
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns every stored TRID joined by commas in reader order, for example 7,8,12, with the
    ''' trailing comma removed; an empty table gives an empty string. On error it shows a message
    ''' box and returns an empty string, because the list is assigned only after the loop completes.
    ''' </summary>
    Public Shared Function getIdList(ByRef pobjConnection As SqlConnection) As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjSqlDataReader As SqlDataReader
        Dim lstrQuery As New StringBuilder
        Dim lstrList As String
        lstrList = ""
        Try
            lobjSqlCommand = pobjConnection.CreateCommand
            lobjSqlCommand.CommandText = "SELECT " & TradeBean.f_Id & " FROM " & TABLE_TRADES
            lobjSqlDataReader = lobjSqlCommand.ExecuteReader
            While lobjSqlDataReader.Read
                lstrQuery.Append(CStr(lobjSqlDataReader.GetValue(0))).Append(",")
            End While
            If lstrQuery.Length > 0 Then
                lstrList = lstrQuery.ToString.Substring(0, lstrQuery.Length - 1)
            End If
        Catch ex As Exception
            MessageBox.Show("Error in getIdList : " & ex.Message, "Error", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
            Return lstrList
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand = Nothing
            End If
            If Not lobjSqlDataReader Is Nothing Then
                If lobjSqlDataReader.IsClosed = False Then
                    lobjSqlDataReader.Close()
                End If
                lobjSqlDataReader = Nothing
            End If
        End Try
        Return lstrList
    End Function
    ''' <summary>
    ''' Highest stored TRID on the given connection, read with nolock and a 90-second timeout. An
    ''' empty table returns DBNull, which maps to 0, and any error also gives 0, so 0 cannot tell an
    ''' empty table from a failure. The scalar is turned into text and parsed back; for example,
    ''' 1234 becomes "1234" and then 1234.
    ''' </summary>
    Public Shared Function GetMAXId(ByRef pobjConnection As SqlConnection) As Long
        Dim lobjSqlCommand As SqlCommand
        Dim lobjResult As Object
        Dim lstrResult As String
        Dim lstrQuery As New StringBuilder

        Try
            lstrQuery.Append("SELECT MAX(").Append(TradeBean.f_Id).Append(") FROM ").Append(TABLE_TRADES).Append(" with (nolock)")
            lobjSqlCommand = pobjConnection.CreateCommand
            lobjSqlCommand.CommandTimeout = 90
            lobjSqlCommand.CommandText = lstrQuery.ToString
            lobjResult = lobjSqlCommand.ExecuteScalar

            If lobjResult Is DBNull.Value Then
                lstrResult = CType(0, String)
            Else
                lstrResult = CType(lobjResult, String)
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in Trades.GetMaxId() : " & ex.Message)
            lstrResult = CType(0, String)
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand.Dispose()
            End If
            lobjSqlCommand = Nothing
        End Try
        Return Long.Parse(lstrResult)
    End Function

    ''' <summary>
    ''' Same maximum, but on a connection this method opens itself for the named database and user.
    ''' It opens the connection explicitly if the helper left it closed and closes it in Finally. A
    ''' Nothing scalar is also mapped to 0.
    ''' </summary>
    Public Shared Function GetMAXIdForDelta(ByVal pstrdbname As String, ByVal plngusid As Long, ByVal pstrApppath As String) As Long
        Dim lobjSqlCommand As SqlCommand
        Dim lobjSqlConnection As SqlConnection
        Dim lobjResult As Object
        Dim lstrResult As String
        Dim lstrQuery As New StringBuilder

        Try

            OpenUserSpecificDatabase(lobjSqlConnection, plngusid, pstrdbname, pstrApppath, "")
            lstrQuery.Append("SELECT MAX(").Append(TradeBean.f_Id).Append(") FROM ").Append(TABLE_TRADES).Append(" with (nolock)")
            lobjSqlCommand = lobjSqlConnection.CreateCommand
            lobjSqlCommand.CommandTimeout = 90
            lobjSqlCommand.CommandText = lstrQuery.ToString
            If lobjSqlConnection.State <> ConnectionState.Open Then
                lobjSqlConnection.Open()
            End If
            lobjResult = lobjSqlCommand.ExecuteScalar

            If lobjResult Is DBNull.Value OrElse lobjResult Is Nothing Then
                lstrResult = CType(0, String)
            Else
                lstrResult = CType(lobjResult, String)
            End If
        Catch ex As Exception
            Debug.WriteLine("Error in MarginPosition.GetMaxId() : " & ex.Message)
            lstrResult = CType(0, String)
        Finally
            If Not lobjSqlConnection Is Nothing Then
                lobjSqlConnection.Close()
            End If
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand.Dispose()
            End If
            lobjSqlCommand = Nothing
        End Try
        Return Long.Parse(lstrResult)
    End Function
    ''' <summary>
    ''' Counts the rows with the given TRID. Any error is printed to the console and reported as
    ''' False. In SetTrade a failed check is therefore treated as a missing trade and an insert is
    ''' tried, and the primary key then rejects a real duplicate.
    ''' </summary>
    Private Shared Function DoesTradeExist(ByRef pobjConnection As SqlConnection, ByVal plngTRId As Long) As Boolean
        Dim lobjSqlCommand As SqlCommand
        Dim lstrSelectQuery As New StringBuilder
        Dim lintResult As Integer
        Dim lblnReturnValue As Boolean

        lblnReturnValue = False

        Try

            lstrSelectQuery.Append("SELECT COUNT(1)").Append(" FROM ").Append(TABLE_TRADES).Append(" WHERE ").Append(TradeBean.f_Id).Append(" = ").Append(plngTRId)

            lobjSqlCommand = pobjConnection.CreateCommand
            lobjSqlCommand.CommandText = lstrSelectQuery.ToString
            lintResult = CInt(lobjSqlCommand.ExecuteScalar)
            If lintResult >= 1 Then
                lblnReturnValue = True
            End If

        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
        Finally
            If Not lobjSqlCommand Is Nothing Then
                lobjSqlCommand.Dispose()
            End If
            lobjSqlCommand = Nothing
        End Try
        Return lblnReturnValue
    End Function

    ''' <summary>
    ''' Parses slot 1 of the buffer. Returns 0 when no trade is loaded, the buffer is shorter than
    ''' 54, or the id is empty or blank. A non-numeric id throws from Long.Parse.
    ''' </summary>
    Public ReadOnly Property TRId() As Long
        Get
            If Not CurrentTrade Is Nothing Then
                If CurrentTrade.Length >= TRADES.SIZE Then
                    If Not CurrentTrade(TRADES.TRID) Is Nothing Then
                        If CurrentTrade(TRADES.TRID).Trim.Length > 0 Then
                            Return Long.Parse(CurrentTrade(TRADES.TRID))
                        End If
                    End If
                End If
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Starts a new empty collection. A caller still holding the old Messages reference keeps the
    ''' old contents.
    ''' </summary>
    Public Sub ClearMessages()
        mobjMessages = New Microsoft.VisualBasic.Collection
    End Sub

    Public ReadOnly Property Messages() As Microsoft.VisualBasic.Collection
        Get
            Return mobjMessages
        End Get
    End Property

    ''' <summary>
    ''' Delta download with an empty exclusion list.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartTradeIndex As String, ByVal pstrLastTradeIndex As String, ByRef plngCount As Long) As Boolean
        Return PerformDeltaDownload(pobjConnection, pobjGetDataForStocks, plngUserId, pstrStartTradeIndex, pstrLastTradeIndex, "", plngCount)
    End Function

    ''' <summary>
    ''' Downloads trades from the server in batches and stores each batch with SetTrade. The request
    ''' carries the start and end ids, the batch size and an exclusion list, under names derived
    ''' from the TRID column name. After a full batch, the start id moves to the TRID left in
    ''' CurrentTrade by the last processed record, and the loop asks again. Returns the last
    ''' SetTrade result, or False when the server reply is not status 0.
    ''' </summary>
    Public Function PerformDeltaDownload(ByRef pobjConnection As SqlConnection, ByRef pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal plngUserId As Long, ByVal pstrStartTradeIndex As String, ByVal pstrLastTradeIndex As String, ByVal pstrExcludeList As String, ByRef plngCount As Long) As Boolean

        Dim lstrParameterNames(5) As String
        Dim lstrResult As String
        Dim lstrDeltaParameterVal(5) As String
        Dim llngHighestTransactionId As Long
        Dim llngLastTransactionId As Long
        Dim lblnReturnValue As Boolean
        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Dim lblnDeltaComplete As Boolean
        Dim lintNoOfTries As Integer

        lblnReturnValue = False
        lblnDeltaComplete = False

        ' Retry budget for exceptions. It is reset to the maximum after every successful server
        ' call, so it limits consecutive failures, not total ones.
        lintNoOfTries = gintDeltaMaxTries

        mstrErrorMessage = Nothing
        Try

            'Construct the Structure to get Delta from Server
            lstrParameterNames(0) = TradeBean.f_Id
            lstrParameterNames(1) = "To" & TradeBean.f_Id
            lstrParameterNames(2) = PARAMDELTABATCHSIZE
            lstrParameterNames(3) = "Ex" & TradeBean.f_Id
            lstrDeltaParameterVal(0) = pstrStartTradeIndex
            lstrDeltaParameterVal(1) = pstrLastTradeIndex
            lstrDeltaParameterVal(2) = CStr(gintDeltaBatchSize)
            lstrDeltaParameterVal(3) = pstrExcludeList

            'Delta download takes place here. If Batch size not 0 this may take more than once
            Do While Not lblnDeltaComplete
                Try

                    lstrResult = pobjGetDataForStocks.GetDataFromServer(URL_DELTA_DOWNLOAD_TRADES, lstrParameterNames, lstrDeltaParameterVal, False, Nothing)
                    lintNoOfTries = gintDeltaMaxTries ' On success make no of tries to gintDeltaMaxTries

                    lobjRecordHelper = New RecordSplitter.RecordHelper(lstrResult)
                    ' Field 0 of the first record is the reply status. SetTrade later drops this
                    ' header record because the text begins with 0 followed by the column
                    ' separator.
                    If lobjRecordHelper.getField(0, 0).Equals("0") Then
                        lblnReturnValue = SetTrade(pobjConnection, plngUserId, lstrResult, plngCount)
                        ' Stops when SetTrade failed, when batching is off (size 0), when the
                        ' header's third field reports fewer rows than the batch size, or when the
                        ' tries are used up. Example: with batch size 500, a reported 500 asks
                        ' again from the last TRID, while a reported 123 ends the download.
                        If Not lblnReturnValue Or gintDeltaBatchSize = 0 Or Integer.Parse(lobjRecordHelper.getField(0, 2)) < gintDeltaBatchSize Or lintNoOfTries = 0 Then
                            lblnDeltaComplete = True
                        Else
                            ' The next request starts from the TRID in slot 1. If that trade comes
                            ' back again as a 51 record, SetTrade's existence check skips
                            ' re-inserting it.
                            lstrDeltaParameterVal(0) = CurrentTrade(1)
                        End If
                    Else
                        lblnReturnValue = False
                        lblnDeltaComplete = True
                    End If
                Catch ex As Exception
                    ' Exceptions from the server call, from splitting the reply or from parsing
                    ' the header count each use up one try. The same request is repeated with the
                    ' unchanged start id until the tries run out.
                    lintNoOfTries = lintNoOfTries - 1
                    If lintNoOfTries <= 0 Then
                        lblnDeltaComplete = True
                    End If
                End Try
            Loop

        Catch ex As Exception
            Debug.WriteLine("Error in PerformDeltaDownload : " & ex.Message)
            mstrErrorMessage = ex.Message
        End Try
        Return lblnReturnValue
    End Function


    ''' <summary>
    ''' Processes each cached message in order. And, unlike AndAlso, evaluates both sides, so every
    ''' message is applied even after one fails, and the result is True only if all succeeded. The
    ''' caller's collection is then replaced with an empty one, so failed messages are not kept for
    ''' a retry.
    ''' </summary>
    Public Function SetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByRef pobjTradeCache As Microsoft.VisualBasic.Collection) As Boolean
        Dim lblnReturnValue As Boolean
        Dim lintCount As Integer
        lblnReturnValue = True
        For lintCount = 1 To pobjTradeCache.Count
            lblnReturnValue = lblnReturnValue And SetTrade(pobjConnection, plngUserIdForConnection, pobjTradeCache(lintCount))
        Next
        pobjTradeCache = New Microsoft.VisualBasic.Collection
        Return lblnReturnValue
    End Function

    ''' <summary>
    ''' Error text from the most recent SetTrade or PerformDeltaDownload failure, or Nothing after a
    ''' run with no exception.
    ''' </summary>
    Public Function getErrorMessage() As String
        Return mstrErrorMessage
    End Function

    Public WriteOnly Property GetDataForStocks() As DataForStocks.GetDataForStocks
        Set(ByVal Value As DataForStocks.GetDataForStocks)
            mobjGetDataForStocks = Value
        End Set
    End Property

    ''' <summary>
    ''' Loads into CurrentTrade the newest live trade, meaning the highest TRID with TRROWSTATE
    ''' above 0, for the given order number, exchange, market and token. When the transaction code
    ''' is above 0, the search is limited to that code. Returns an empty string on a match, the
    ''' not-found text on a miss, and Nothing when the query throws, because the Catch returns no
    ''' value. On a miss or an error the previous buffer contents stay.
    ''' </summary>
    Private Function GetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngTRNumber As Long, ByVal plngTROrderNumber As Long, ByVal pintExchangeId As Integer, ByVal pintMarketId As Integer, ByVal plngToken As Integer, Optional ByVal plngTransactionCode As Long = 0) As String
        Dim lstrSelectQuery As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjSqlDataReader As SqlDataReader

        Dim lstrTradeFields() As String
        Dim lintCount As Integer

        Dim lstrTradeCurrentRecord As New StringBuilder
        Dim lstrwhere As String = ""
        Try
            ' Example: code 2222 adds a transaction-code = 2222 condition inside the subquery, so
            ' the maximum is taken only over rows with that code.
            If plngTransactionCode > 0 Then
                lstrwhere = " AND " & TradeBean.f_TransactionCode & " = " & plngTransactionCode
            End If


            ' When the subquery finds no row it yields NULL, the outer comparison matches nothing,
            ' and the reader comes back empty.
            lstrSelectQuery = "SELECT * FROM " & TABLE_TRADES & " WHERE TRID = " & _
                " ( SELECT MAX(TRId) FROM " & TABLE_TRADES & " WHERE " & _
                TradeBean.f_RowState & " > 0 " & _
                " AND " & TradeBean.f_OrderNumber & " = " & plngTROrderNumber & " AND " & TradeBean.f_Source & " = " & pintExchangeId & " AND " & _
                TradeBean.f_Market & " = " & pintMarketId & " AND " & TradeBean.f_Token & " = " & plngToken & lstrwhere & " ) "

            lobjSqlCommand = pobjConnection.CreateCommand
            lobjSqlCommand.CommandText = lstrSelectQuery

            lobjSqlDataReader = lobjSqlCommand.ExecuteReader

            If lobjSqlDataReader.Read Then
                ReDim CurrentTrade(TRADES.SIZE)
                ' Same column-to-slot shift as the other readers: reader column k goes into slot
                ' k+1.
                For lintCount = 1 To TRADES.SIZE
                    CurrentTrade(lintCount) = GetStringValue(lobjSqlDataReader.Item(lintCount - 1))
                Next
            Else
                Return "1|Trade Does Not Exists in LDB|"
            End If

            Return ""

        Catch ex As Exception
        Finally
            If Not lobjSqlDataReader Is Nothing Then
                If lobjSqlDataReader.IsClosed = False Then
                    lobjSqlDataReader.Close()
                End If
            End If
            lobjSqlDataReader = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the trade with the given TRID into CurrentTrade whatever its row state. It uses the
    ''' same return convention as the other overload: empty on a match, the not-found text on a
    ''' miss, and Nothing if the query throws.
    ''' </summary>
    Private Function GetTrade(ByRef pobjConnection As SqlClient.SqlConnection, ByVal plngUserIdForConnection As Long, ByVal plngTRID As Long) As String
        Dim lstrSelectQuery As String
        Dim lobjSqlCommand As SqlCommand
        Dim lobjSqlDataReader As SqlDataReader

        Dim lstrTradeFields() As String
        Dim lintCount As Integer

        Dim lstrTradeCurrentRecord As New StringBuilder
        Dim lstrwhere As String = ""
        Try

            lstrSelectQuery = "SELECT * FROM " & TABLE_TRADES & " WHERE TRID = " & plngTRID

            lobjSqlCommand = pobjConnection.CreateCommand
            lobjSqlCommand.CommandText = lstrSelectQuery

            lobjSqlDataReader = lobjSqlCommand.ExecuteReader

            If lobjSqlDataReader.Read Then
                ReDim CurrentTrade(TRADES.SIZE)
                For lintCount = 1 To TRADES.SIZE
                    CurrentTrade(lintCount) = GetStringValue(lobjSqlDataReader.Item(lintCount - 1))
                Next
            Else
                Return "1|Trade Does Not Exists in LDB|"
            End If

            Return ""

        Catch ex As Exception
        Finally
            If Not lobjSqlDataReader Is Nothing Then
                If lobjSqlDataReader.IsClosed = False Then
                    lobjSqlDataReader.Close()
                End If
            End If
            lobjSqlDataReader = Nothing
        End Try
    End Function
End Class
End Namespace
