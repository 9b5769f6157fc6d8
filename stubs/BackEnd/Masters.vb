' Plain stand-in for the trading server: the scrip masters, read at start from the Masters.db in its
' own folder and kept in memory, the login's check of the client's masters against them, and
' /DeltaDownload, which sends the rows the client lacks (004 DownloadScript).
Imports System.Globalization
Imports System.IO
Imports Mono.Data.Sqlite
Imports Constants

Public Module Masters

    ''' <summary>
    ''' One master table: its name, the field /DeltaDownload sends the client's highest sequence id
    ''' in, the field the login sends it in (none for MCX currency), the sequence column, the columns
    ''' of a record in the order DownloadScript reads them, and its rows (sequence id, record).
    ''' </summary>
    Private Class MasterTable
        Public Name As String
        Public DeltaField As String
        Public LoginField As String
        Public SequenceColumn As String
        Public Columns As String
        Public Rows As New List(Of KeyValuePair(Of Long, String))

        Public ReadOnly Property MaxSequenceId() As Long
            Get
                Return If(Rows.Count = 0, 0, Rows.Max(Function(r) r.Key))
            End Get
        End Property
    End Class

    ''' <summary>In the order of the delta reply's counts and records.</summary>
    Private mobjTables As New List(Of MasterTable)

    Public Sub Register()
        AddTable("Securities", "sqlitesecuritiesid", "SecuritiesMaxSequenceId", "SCSequenceId", "SCID,SCSymbol,SCSeries,SCCompanyName,BSCScripCode,NSCToken,BSCBoardLot,NSCBoardLotQuantity,BSCTickSize,NSCTickSize,BSCScriptId,BSCScriptName,BSCGroupName,SCSequenceId")
        AddTable("Contracts", "sqlitecontractsid", "NORVEVOContractsMaxSequenceId", "NCNSequenceId", "NCNID,NCNToken,NCNInstrumentName,NCNSymbol,NCNExpiryDate,DisplayExpiryDate,NCNStrikePrice,NCNOptionType,NCNBoardLotQuantity,NCNTickSize,NCNName,NCNExerciseStartDate,NCNExerciseEndDate,NCNSCID,NCNSequenceId")
        AddTable("NCDEXContracts", "sqliteNCDEXcontractsid", "NcdexContractsMaxSequenceId", "NCDSequenceId", "NCDID,NCDToken,NCDInstrumentName,NCDSymbol,NCDExpiryDate,NCDDisplayExpiryDate,NCDStrikePrice,NCDOptionType,NCDBoardLotQuantity,NCDTickSize,NCDName,NCDExerciseStartDate,NCDExerciseEndDate,NCDPriceNumerator,NCDPriceDenominator,NCDPriceUnit,NCDQuantityUnit,NCDDeliveryUnit,NCDDeliveryLotQuantity,NCDSequenceId")
        AddTable("NMCEContracts", "sqliteNMCEcontractsid", "NMCEContractsMaxSequenceId", "NMSequenceId", "NMID,NMToken,NMInstrumentType,NMProductType,NMAssetCode,NMExpiryDate,NMDisplayExpiryDate,NMContractMonth,NMStrikePrice,NMCallPut,NMOptionStyle,NMStartDate,NMMarketLot,NMCeilingDepth,NMSeriesName,NMSeriesCode,NMPQFactor,NMTradingUnit,NMTickSize,NMSequenceId")
        AddTable("MCXContracts", "sqliteMCXcontractsid", "MCXContractsMaxSequenceId", "MCSequenceId", "MCID,MCSequenceId,MCInstrumentName,MCToken,MCUnderlyingAsset,MCContractCode,MCStrikePrice,MCOptionType,MCExpiryDate,MCDisplayExpiryDate,MCContractDescription,MCQuotationUnit,MCQuotationMetric,MCBoardLot,MCPriceTick")
        AddTable("BSEContracts", "sqliteBsecontractsid", "BSEContractsMaxSequenceId", "BCNSequenceId", "BCNID,BCNToken,BCNInstrumentType,BCNProductType,BCNAssetCode,BCNExpiryDate,BCNDisplayExpiryDate,BCNContractMonth,BCNStrikePrice,BCNCallPut,BCNOptionStyle,BCNStartDate,BCNMarketLot,BCNCeilingDepth,BCNSeriesName,BCNSeriesCode,BCNPQFactor,BCNTradingUnit,BCNTickSize,BCNSequenceId")
        AddTable("BSECurrencyContracts", "sqliteBseCurrencyContractsid", "BSECurrencyContractsMaxSequenceId", "BCCSequenceId", "BCCID,BCCSequenceId,BCCToken,BCCInstrumentType,BCCProductType,BCCAssetCode,BCCExpiryDate,BCCDisplayExpiryDate,BCCContractMonth,BCCStrikePrice,BCCCallPut,BCCOptionStyle,BCCStartDate,BCCMarketLot,BCCCeilingDepth,BCCSeriesName,BCCSeriesCode,BCCPQFactor,BCCExpirationTime,BCCTickSize")
        AddTable("NORVEVOCurrencyContracts", "sqliteNorvevoCurrencyContractsid", "NORVEVOCurrencyContractsMaxSequenceId", "NCCSequenceId", "NCCID,NCCSequenceId,NCCContractToken,NCCInstrument,NCCSymbol,NCCExpiryDate,NCCDisplayExpiryDate,NCCStrikePrice,NCCOptionType,NCCBoardLotQty,NCCTickSize,NCCExerciseStartDate,NCCExerciseEndDate")
        AddTable("GBOTContracts", "sqliteGBOTContractsid", "GBOTContractsMaxSequenceId", "GBSequenceId", "GBID,GBSequenceId,GBInstrumentName,GBToken,GBUnderlyingAsset,GBContractCode,GBStrikePrice,GBOptionType,GBExpiryDate,GBDisplayExpiryDate,GBContractDescription,GBQuotationUnit,GBQuotationMetric,GBBoardLot,GBPriceTick")
        AddTable("MCXCurrencyContracts", "sqliteMCXCurrencyContractsid", "", "MCCSequenceId", "MCCID,MCCSequenceId,MCCInstrumentName,MCCToken,MCCUnderlyingAsset,MCCContractCode,MCCStrikePrice,MCCOptionType,MCCExpiryDate,MCCDisplayExpiryDate,MCCContractDescription,MCCQuotationUnit,MCCQuotationMetric,MCCBoardLot,MCCPriceTick,MCCPQFactor")
        Using lobjConnection As New SqliteConnection("Data Source=" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Masters.db"))
            lobjConnection.Open()
            For Each lobjTable As MasterTable In mobjTables
                Using lobjCommand As New SqliteCommand("SELECT " & lobjTable.SequenceColumn & ", " & lobjTable.Columns & " FROM " & lobjTable.Name & " WHERE " & lobjTable.SequenceColumn & " IS NOT NULL", lobjConnection), _
                      lobjReader As SqliteDataReader = lobjCommand.ExecuteReader
                    While lobjReader.Read
                        ' DownloadScript splits a record on "," as well as "~" and "|".
                        lobjTable.Rows.Add(New KeyValuePair(Of Long, String)(lobjReader.GetInt64(0), String.Join(",", Enumerable.Range(1, lobjReader.FieldCount - 1).Select( _
                            Function(i) Servlets.Clean(Convert.ToString(lobjReader.GetValue(i), CultureInfo.InvariantCulture)).Replace(","c, " "c)))))
                    End While
                End Using
            Next
        End Using
        Servlets.Add("/DeltaDownload", AddressOf DeltaDownload)
    End Sub

    Private Sub AddTable(ByVal pstrName As String, ByVal pstrDeltaField As String, ByVal pstrLoginField As String, ByVal pstrSequenceColumn As String, ByVal pstrColumns As String)
        mobjTables.Add(New MasterTable With {.Name = pstrName, .DeltaField = pstrDeltaField, .LoginField = pstrLoginField, .SequenceColumn = pstrSequenceColumn, .Columns = pstrColumns})
    End Sub

    ''' <summary>
    ''' True when a table whose highest sequence id the login sent (frmLogin's *MaxSequenceId
    ''' fields) holds rows above it: the login reply then says DownloadScripts = Y.
    ''' </summary>
    Public Function ClientIsBehind(ByVal pobjRequest As ServletRequest) As Boolean
        Return mobjTables.Any(Function(t) pobjRequest.Fields.ContainsKey(t.LoginField) AndAlso t.MaxSequenceId > Servlets.ToLong(pobjRequest(t.LoginField)))
    End Function

    ''' <summary>
    ''' "0|message|securities|contracts|NCDEX|NMCE|MCX|BSE|BSE currency|NORVEVO currency|GBOT|MCX
    ''' currency", then those tables' records above the sent sequence ids, table after table, each
    ''' a "~" record of ","-separated fields.
    ''' </summary>
    Public Function DeltaDownload(ByVal pobjRequest As ServletRequest) As String
        Dim lobjRows As List(Of List(Of String)) = mobjTables.Select(Function(t) t.Rows.Where(Function(r) r.Key > Servlets.ToLong(pobjRequest(t.DeltaField))).Select(Function(r) r.Value).ToList).ToList
        Return General.SUCCESS_FLAG & "|" & lobjRows.Sum(Function(r) r.Count) & " record(s)|" & String.Join("|", lobjRows.Select(Function(r) r.Count)) & _
            String.Concat(lobjRows.SelectMany(Function(r) r).Select(Function(r) "~" & r))
    End Function

End Module
