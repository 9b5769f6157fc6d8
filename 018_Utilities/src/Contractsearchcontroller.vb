' Builds three SQLite views that merge the per-exchange contract master tables into common shapes:
' one with full contract rows, one with distinct expiry dates and one with distinct symbols. Each
' Create method starts with a CREATE VIEW header. For every source table that
' LocalDbUtility.DoesTableExist reports on the shared connection, it appends a SELECT tagged with
' constant Exchange and Market values, and it joins these SELECTs with UNION ALL. The finished
' text is trimmed, upper-cased and executed only when the connection is open; execution errors go
' only to debug output. All three methods rely on the connection that the constructor takes from
' UtilitiesHelper.
Imports System.Text.StringBuilder
Imports Finisar.SQLite
<Serializable()> _
Public Class ContractSearchController
    ''' <summary>
    ''' Shared by all three Create methods, both for the table-existence checks and for running the
    ''' CREATE VIEW statement. It stays Nothing when the constructor finds no Masters.db file.
    ''' </summary>
    Private mobjConnection As SQLiteConnection

    ''' <summary>
    ''' COnstructure
    ''' </summary>
    Public Sub New()
        ' Only the presence of Masters.db in the startup folder is checked here; the connection is
        ' taken in whatever state it is in. The Create methods test its State before executing
        ' anything.
        If System.IO.File.Exists(Application.StartupPath & "\Masters.db") Then
            mobjConnection = Utilities.UtilitiesHelper.UtilityScript.MastersConnection
        End If
    End Sub

    ''' <summary>
    ''' Creates MYCONTRACTS with seventeen columns, from ID through Market, in the same order in
    ''' every branch. UNION ALL pairs columns by position, not by alias, so any new branch must keep
    ''' this exact order and count. When a table has no field for a column, a literal such as '' or
    ''' 0 fills that slot.
    ''' </summary>
    Private Sub CreateViewMyContracts()
        Dim objCmd As SQLiteCommand

        Dim objStrBuilder As New System.Text.StringBuilder()
        ' Stays False until the first existing table has been appended; each later branch checks
        ' it and writes UNION ALL before its own SELECT, so the statement never starts with UNION
        ' ALL. For example, with only the BSE and MCX tables present, the text becomes CREATE VIEW
        ' MYCONTRACTS AS SELECT ... FROM the BSE table UNION ALL SELECT ... FROM the MCX table.
        Dim blnAppendFlag As Boolean
        blnAppendFlag = False
        ' There is no IF NOT EXISTS clause. If a view with this name is already present, SQLite
        ' rejects the statement and the Catch at the end reports it.
        objStrBuilder.Append(" CREATE VIEW MYCONTRACTS AS  ")

        ' Each table is included only if it exists at call time. If none exists, the text ends
        ' right after AS; SQLite rejects that, and only the debug line is written. These existence
        ' checks run outside the Try, so any exception they raise reaches the caller.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_CONTRACTS, mobjConnection) Then
            ' No branch runs before this one, so the flag is always False here and this test never
            ' appends anything.
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  NCNID AS ID ,NCNTOKEN AS Token , ")
            objStrBuilder.Append(" NCNINSTRUMENTNAME AS InstrumentName,")
            objStrBuilder.Append(" NCNSYMBOL AS Symbol,")
            objStrBuilder.Append(" NCNEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" NCNSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append(" NCNOPTIONTYPE AS OptionType,")
            ' The empty SERIES and the 0 PQFactor and TradingUnit fill columns that this table
            ' lacks, which keeps the branch at seventeen columns.
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" DisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" NCNBoardLotQuantity AS BoardLotQuantity,")
            objStrBuilder.Append(" NCNTickSize AS TickSize,")
            objStrBuilder.Append(" NCNName AS Name,")
            objStrBuilder.Append(" 0 AS PQFactor,")
            objStrBuilder.Append(" 0 AS TradingUnit,")
            objStrBuilder.Append(" NCNSequenceId AS SequenceId, ")
            ' The constant is concatenated into the SQL text, not bound as a parameter. Its value
            ' therefore becomes a literal in the view definition, and every row from this table
            ' carries the same Exchange and Market.
            objStrBuilder.Append(Constants.General.EX_NORVEVO_VALUE & " AS Exchange ,")
            objStrBuilder.Append(Constants.General.MKT_DERIVATIVE_VALUE & " AS Market  ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_CONTRACTS)
        End If


        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  BCNID AS ID,BCNTOKEN AS Token ,")
            objStrBuilder.Append(" BCNINSTRUMENTTYPE AS InstrumentName,")
            objStrBuilder.Append(" BCNASSETCODE AS Symbol ,")
            objStrBuilder.Append(" BCNEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" BCNSTRIKEPRICE AS StrikePrice ,")
            objStrBuilder.Append(" BCNOPTIONSTYLE AS OptionType ,")
            ' SERIES and Name both read the BSE series name column; SQLite matches column names
            ' without regard to case.
            objStrBuilder.Append(" BCNSERIESNAME  AS SERIES,")
            objStrBuilder.Append(" BCNDisplayExpiryDate AS DisplayExpiryDate,")
            ' BSE derivative rows report BoardLotQuantity as 0, whereas the BSE currency branch
            ' below reads BCCMarketLot.
            objStrBuilder.Append(" 0 AS BoardLotQuantity,")
            objStrBuilder.Append(" BCNTickSize AS TickSize,")
            objStrBuilder.Append(" BCNSeriesName AS Name,")
            objStrBuilder.Append(" BCNPQFactor AS PQFactor,")
            objStrBuilder.Append(" 0 AS TradingUnit,")
            objStrBuilder.Append(" BCNSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_BSE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_DERIVATIVE_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_BSECONTRACTS)
        End If

        ' BSE currency rows share the BSE exchange value with the branch above and differ only in
        ' Market.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  BCCID AS ID,BCCTOKEN AS Token ,")
            objStrBuilder.Append(" BCCINSTRUMENTTYPE AS InstrumentName,")
            objStrBuilder.Append(" BCCASSETCODE AS Symbol ,")
            objStrBuilder.Append(" BCCEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" BCCSTRIKEPRICE AS StrikePrice ,")
            objStrBuilder.Append(" BCCOPTIONSTYLE AS OptionType ,")
            objStrBuilder.Append(" BCCSERIESNAME  AS SERIES,")
            objStrBuilder.Append(" BCCDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" BCCMarketLot AS BoardLotQuantity,")
            objStrBuilder.Append(" BCCTickSize AS TickSize,")
            objStrBuilder.Append(" BCCSeriesName AS Name,")
            objStrBuilder.Append(" BCCPQFactor AS PQFactor,")
            objStrBuilder.Append(" 0 AS TradingUnit,")
            objStrBuilder.Append(" BCCSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_BSE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_BSECURRENCY_CONTRACTS)
        End If

        ' For this table, Symbol and Name both come from the contract code, and TradingUnit is
        ' read from the table rather than set to 0.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_GBOTCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  GBID AS ID ,GBTOKEN AS Token ,")
            objStrBuilder.Append(" GBINSTRUMENTNAME AS InstrumentName , ")
            objStrBuilder.Append(" GBCONTRACTCODE AS Symbol, ")
            objStrBuilder.Append(" GBEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" GBSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append(" GBOPTIONTYPE AS OptionType,")
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" GBDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" GBBoardLot AS BoardLotQuantity,")
            objStrBuilder.Append(" GBPriceTick AS TickSize,")
            objStrBuilder.Append(" GBContractCode AS Name,")
            objStrBuilder.Append(" GBPQFactor AS PQFactor,")
            objStrBuilder.Append(" GBTradingUnit AS TradingUnit,")
            objStrBuilder.Append(" GBSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_GBOT_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_GBOTCONTRACTS)
        End If

        ' MCX commodity rows mirror the GBOT layout, using the contract code for both Symbol and
        ' Name.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  MCID AS ID ,MCTOKEN AS Token ,")
            objStrBuilder.Append(" MCINSTRUMENTNAME AS InstrumentName , ")
            objStrBuilder.Append(" MCCONTRACTCODE AS Symbol, ")
            objStrBuilder.Append(" MCEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" MCSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append(" MCOPTIONTYPE AS OptionType,")
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" MCDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" MCBoardLot AS BoardLotQuantity,")
            objStrBuilder.Append(" MCPriceTick AS TickSize,")
            objStrBuilder.Append(" MCContractCode AS Name,")
            objStrBuilder.Append(" MCPQFactor AS PQFactor,")
            objStrBuilder.Append(" MCTradingUnit AS TradingUnit,")
            objStrBuilder.Append(" MCSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_MCX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_MCXCONTRACTS)
        End If
        ' MCX currency rows share the MCX exchange value with the commodity branch and are told
        ' apart only by Market. Here TradingUnit is a literal 0.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  MCCID AS ID ,MCCTOKEN AS Token ,")
            objStrBuilder.Append(" MCCINSTRUMENTNAME AS InstrumentName , ")
            objStrBuilder.Append(" MCCCONTRACTCODE AS Symbol, ")
            objStrBuilder.Append(" MCCEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" MCCSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append(" MCCOPTIONTYPE AS OptionType,")
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" MCCDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" MCCBoardLot AS BoardLotQuantity,")
            objStrBuilder.Append(" MCCPriceTick AS TickSize,")
            objStrBuilder.Append(" MCCContractCode AS Name,")
            objStrBuilder.Append(" MCCPQFactor AS PQFactor,")
            objStrBuilder.Append(" 0 AS TradingUnit,")
            objStrBuilder.Append(" MCCSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_MCX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_MCXCURRENCY_CONTRACTS)
        End If

        ' NCDEX rows use their own symbol and name columns and fill PQFactor and TradingUnit with
        ' 0.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NCDEXCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT NCDID AS ID ,NCDTOKEN AS Token ,")
            objStrBuilder.Append(" NCDINSTRUMENTNAME AS InstrumentName ,")
            objStrBuilder.Append(" NCDSYMBOL AS Symbol,")
            objStrBuilder.Append(" NCDEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" NCDSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append(" NCDOPTIONTYPE AS OptionType,")
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" NCDDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" NCDBoardLotQuantity AS BoardLotQuantity,")
            objStrBuilder.Append(" NCDTickSize AS TickSize,")
            objStrBuilder.Append(" NCDName AS Name,")
            objStrBuilder.Append(" 0 AS PQFactor,")
            objStrBuilder.Append(" 0 AS TradingUnit,")
            objStrBuilder.Append(" NCDSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_NCDEX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NCDEXCONTRACTS)
        End If

        ' NMCE rows take Symbol from the asset code and Name from the series code, and they read
        ' real PQFactor and TradingUnit values.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NMCECONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT NMID AS ID ,NMTOKEN AS Token ,")
            objStrBuilder.Append(" NMINSTRUMENTTYPE AS InstrumentName ,")
            objStrBuilder.Append(" NMASSETCODE AS Symbol , ")
            objStrBuilder.Append(" NMEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" NMSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append("  NMOPTIONSTYLE AS OptionType,")
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" NMDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" NMMarketLot AS BoardLotQuantity,")
            objStrBuilder.Append(" NMTickSize AS TickSize,")
            objStrBuilder.Append(" NMSeriesCode AS Name,")
            objStrBuilder.Append(" NMPQFactor AS PQFactor,")
            objStrBuilder.Append(" NMTradingUnit AS TradingUnit,")
            objStrBuilder.Append(" NMSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_NMCE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NMCECONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NSECURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL  ")
            End If
            ' NORVEVO currency rows share the NORVEVO exchange value with TABLE_CONTRACTS rows and differ
            ' only in Market. Name is always empty for these rows.
            objStrBuilder.Append(" SELECT NCCID AS ID,NCCCONTRACTTOKEN AS Token ,")
            objStrBuilder.Append(" NCCINSTRUMENT AS InstrumentName,")
            objStrBuilder.Append(" NCCSYMBOL AS Symbol ,")
            objStrBuilder.Append(" NCCEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" NCCSTRIKEPRICE AS StrikePrice,")
            objStrBuilder.Append(" NCCOPTIONTYPE AS OptionType,")
            objStrBuilder.Append(" '' AS SERIES ,")
            objStrBuilder.Append(" NCCDisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(" NCCBoardLotQty AS BoardLotQuantity,")
            objStrBuilder.Append(" NCCTICKSIZE AS TickSize,")
            objStrBuilder.Append(" '' AS Name,")
            objStrBuilder.Append(" 0 AS PQFactor,")
            objStrBuilder.Append(" 0 AS TradingUnit,")
            objStrBuilder.Append(" NCCSequenceId AS SequenceId,")
            objStrBuilder.Append(Constants.General.EX_NORVEVO_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NSECURRENCY_CONTRACTS)
        End If

        ' Only the execution is guarded. By the time the Try is reached, the statement text is
        ' complete.
        Try
            ' If the connection is not open, nothing runs and nothing is logged, so the view is
            ' silently left uncreated.
            If mobjConnection.State = ConnectionState.Open Then
                objCmd = mobjConnection.CreateCommand
                ' Trim removes the header's leading space. ToUpper upper-cases the whole
                ' statement, including the view name, table names, column aliases and any letters
                ' inside the inserted constants, so the view exposes names such as
                ' DISPLAYEXPIRYDATE. SQLite resolves identifiers without regard to case.
                objCmd.CommandText = objStrBuilder.ToString.Trim.ToUpper
                ' A SQLite view stores only its query, and its rows are read from the source
                ' tables each time it is queried. Later loads into those tables show up without
                ' recreating the view, but a table created after this call is not part of it.
                objCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' The exception is not rethrown, so callers cannot tell whether the view was created.
            Debug.WriteLine("Error while Creating the MyContracts View" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates MyExpiryDates with four columns: ExpiryDate, DisplayExpiryDate, Exchange and Market.
    ''' The branches are ordered differently from MYCONTRACTS. SQLite takes a compound SELECT's
    ''' column names from the first SELECT, and every branch uses the same aliases, so the names
    ''' come out the same whichever table is first.
    ''' </summary>
    Private Sub CreateViewMyExpiryDates()
        Dim objCmd As SQLiteCommand

        Dim objStrBuilder As New System.Text.StringBuilder()
        Dim blnAppendFlag As Boolean
        blnAppendFlag = False
        objStrBuilder.Append(" CREATE VIEW MyExpiryDates AS  ")

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            ' DISTINCT applies only within this one SELECT. Ten rows in this table sharing an
            ' expiry date and display string collapse into one row. The same expiry in two tables
            ' still yields two rows, one per table, because UNION ALL keeps duplicates across
            ' branches.
            objStrBuilder.Append(" SELECT  DISTINCT ")
            ' Distinctness covers the date and its display string together, so one ExpiryDate
            ' stored with two different display strings produces two rows.
            objStrBuilder.Append(" NCNEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" DisplayExpiryDate AS DisplayExpiryDate,")
            objStrBuilder.Append(Constants.General.EX_NORVEVO_VALUE & " AS Exchange ,")
            objStrBuilder.Append(Constants.General.MKT_DERIVATIVE_VALUE & " AS Market  ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_CONTRACTS)
        End If

        ' Each remaining branch follows the same pattern: a single DISTINCT SELECT of expiry and
        ' display expiry, tagged with that table's constant Exchange and Market.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" BCNEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" BCNDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_BSE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_DERIVATIVE_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_BSECONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_GBOTCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" GBEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" GBDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_GBOT_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_GBOTCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" MCEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" MCDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_MCX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_MCXCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NCDEXCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NCDEXPIRYDATE AS ExpiryDate, ")
            objStrBuilder.Append(" NCDDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_NCDEX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NCDEXCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NMCECONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NMEXPIRYDATE AS ExpiryDate ,")
            objStrBuilder.Append(" NMDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_NMCE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NMCECONTRACTS)
        End If

        ' NSE currency rows are tagged with the NORVEVO exchange and the currency market, just as
        ' in MYCONTRACTS, so they can be told apart from TABLE_CONTRACTS rows only by Market.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NSECURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NCCEXPIRYDATE AS ExpiryDate, ")
            objStrBuilder.Append(" NCCDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_NORVEVO_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NSECURRENCY_CONTRACTS)
        End If

        ' The BSE and MCX currency tables come last here, while in MYCONTRACTS each follows its
        ' exchange's main table. This changes only the order in which the SELECTs are written.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" BCCEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" BCCDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_BSE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_BSECURRENCY_CONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" MCCEXPIRYDATE AS ExpiryDate,")
            objStrBuilder.Append(" MCCDisplayExpiryDate AS DisplayExpiryDate, ")
            objStrBuilder.Append(Constants.General.EX_MCX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_MCXCURRENCY_CONTRACTS)
        End If


        ' Same guard as in CreateViewMyContracts: the statement runs only on an open connection,
        ' and any failure, including a view of this name that already exists, is written only to
        ' debug output.
        Try
            If mobjConnection.State = ConnectionState.Open Then
                objCmd = mobjConnection.CreateCommand
                ' Upper-casing turns the view name into MYEXPIRYDATES; because SQLite ignores case
                ' in identifiers, queries written as MyExpiryDates still resolve.
                objCmd.CommandText = objStrBuilder.ToString.Trim.ToUpper
                objCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while Creating the MyExpiryDates View" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates MySymbols with three columns: Symbol, Exchange and Market. Depending on the table,
    ''' Symbol is read from a symbol column, an asset code or a contract code. For example, the MCX
    ''' and GBOT branches use the contract code, while the BSE and NMCE branches use the asset code.
    ''' </summary>
    Private Sub CreateViewMySymbols()
        Dim objCmd As SQLiteCommand

        Dim objStrBuilder As New System.Text.StringBuilder()
        Dim blnAppendFlag As Boolean
        blnAppendFlag = False
        objStrBuilder.Append(" CREATE VIEW MySymbols AS  ")

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append(" UNION ALL ")
            End If
            blnAppendFlag = True
            ' DISTINCT removes repeats within this table only. A symbol listed on two exchanges,
            ' or in both a derivative and a currency table, appears once per table, with that
            ' table's Exchange and Market.
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NCNSymbol AS Symbol, ")
            objStrBuilder.Append(Constants.General.EX_NORVEVO_VALUE & " AS Exchange ,")
            objStrBuilder.Append(Constants.General.MKT_DERIVATIVE_VALUE & " AS Market  ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_CONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" BCNASSETCODE AS Symbol,")
            objStrBuilder.Append(Constants.General.EX_BSE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_DERIVATIVE_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_BSECONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_GBOTCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" GBCONTRACTCODE AS Symbol ,")
            objStrBuilder.Append(Constants.General.EX_GBOT_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_GBOTCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" MCCONTRACTCODE AS Symbol ,")
            objStrBuilder.Append(Constants.General.EX_MCX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_MCXCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NCDEXCONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NCDSYMBOL AS Symbol, ")
            objStrBuilder.Append(Constants.General.EX_NCDEX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NCDEXCONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NMCECONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NMASSETCODE AS Symbol , ")
            objStrBuilder.Append(Constants.General.EX_NMCE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_COMMODITIES_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NMCECONTRACTS)
        End If

        ' NSE currency symbols carry the NORVEVO exchange value with the currency market, so the
        ' same symbol text can appear both here and in the TABLE_CONTRACTS branch, differing only
        ' in Market.
        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_NSECURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL  ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" NCCSYMBOL AS Symbol ,")
            objStrBuilder.Append(Constants.General.EX_NORVEVO_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_NSECURRENCY_CONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_BSECURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" BCCASSETCODE AS Symbol ,")
            objStrBuilder.Append(Constants.General.EX_BSE_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_BSECURRENCY_CONTRACTS)
        End If

        If LocalDbUtility.DoesTableExist(Constants.General.TABLE_MCXCURRENCY_CONTRACTS, mobjConnection) Then
            If (blnAppendFlag) Then
                objStrBuilder.Append("  UNION ALL ")
            End If
            blnAppendFlag = True
            objStrBuilder.Append(" SELECT  DISTINCT ")
            objStrBuilder.Append(" MCCCONTRACTCODE AS Symbol ,")
            objStrBuilder.Append(Constants.General.EX_MCX_VALUE & " AS Exchange , ")
            objStrBuilder.Append(Constants.General.MKT_CURRENCY_VALUE & " AS Market ")
            objStrBuilder.Append(" FROM ")
            objStrBuilder.Append(Constants.General.TABLE_MCXCURRENCY_CONTRACTS)
        End If

        ' The view is executed only on an open connection, and any failure is written to debug
        ' output and not rethrown, so a missing MySymbols view gives callers no other sign.
        Try
            If mobjConnection.State = ConnectionState.Open Then
                objCmd = mobjConnection.CreateCommand
                ' The whole statement is upper-cased before it runs, as in the other two methods,
                ' so the Symbol alias becomes SYMBOL in the stored view.
                objCmd.CommandText = objStrBuilder.ToString.Trim.ToUpper
                objCmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Debug.WriteLine("Error while Creating the MyContracts View" & ex.Message)
        End Try
    End Sub

End Class
