-- Masters.db: the scrip masters (General.DATABASE_MASTERS), built into bin/ by Data.targets.
-- Tables and columns are those that 004 DownloadScript.vb writes, 018 MyContractFieldController
-- (MyContractFieldNameMap) maps, 018 Contractsearchcontroller.vb (views MYCONTRACTS, MyExpiryDates),
-- 018 UtilityScritSql.vb, 030 frmSearchContracts.vb and 001 frmDownLoadData.vb read; 005
-- modMDI.LocalDatabases.vb IsSQLiteWorking needs all ten scrip tables to exist.
-- The code uses the Id column (SCID, NCNID, MCID, NCCID ...) as the scrip's token in market-watch
-- keys (token^exchange^market), so every row here has Id = exchange token.
-- Expiry dates are seconds since 1980-01-01 00:00:00 (StockConstants.EXPIRY_DATE_OFFSET); the
-- Display* column holds the dd-MMM-yyyy text. Strike -1 and option type XX mean "future".
-- Tick sizes are in paise (x100), currency in x10000. MyContractFieldNameMap is left to the code,
-- which creates and fills it on first use.

CREATE TABLE Securities (
    SCID INTEGER, SCSymbol VARCHAR(50), SCSeries VARCHAR(10), SCCompanyName VARCHAR(100),
    BSCScripCode INTEGER, NSCToken INTEGER, BSCBoardLot INTEGER, NSCBoardLotQuantity INTEGER,
    BSCTickSize INTEGER, NSCTickSize INTEGER, BSCScriptId VARCHAR(20), BSCScriptName VARCHAR(100),
    BSCGroupName VARCHAR(10), SCSequenceId INTEGER, ISIN VARCHAR(12));

-- NORVEVO equity (exchange 2, market 1, segment 1); BSCScripCode -1 = not listed on BSE.
INSERT INTO Securities VALUES (1001, 'ACME',     'EQ', 'ACME INDUSTRIES LTD',   -1, 1001, 0, 1, 0, 5, '', '', '', 1, 'INE000A01011');
INSERT INTO Securities VALUES (1002, 'BLUEBANK', 'EQ', 'BLUE BANK LTD',         -1, 1002, 0, 1, 0, 5, '', '', '', 2, 'INE000B01012');
INSERT INTO Securities VALUES (1003, 'CORETECH', 'EQ', 'CORE TECHNOLOGIES LTD', -1, 1003, 0, 1, 0, 5, '', '', '', 3, 'INE000C01013');

-- NORVEVO derivatives (exchange 2, market 2, segment 2 FUTURES).
CREATE TABLE Contracts (
    NCNID INTEGER, NCNToken INTEGER, NCNInstrumentName VARCHAR(10), NCNSymbol VARCHAR(20),
    NCNExpiryDate INTEGER, DisplayExpiryDate VARCHAR(20), NCNStrikePrice INTEGER, NCNOptionType VARCHAR(2),
    NCNBoardLotQuantity INTEGER, NCNTickSize INTEGER, NCNName VARCHAR(50),
    NCNExerciseStartDate VARCHAR(20), NCNExerciseEndDate VARCHAR(20), NCNSCID INTEGER, NCNSequenceId INTEGER);

INSERT INTO Contracts VALUES (35001, 35001, 'FUTSTK', 'ACME',  1608940800, '26-Dec-2030', -1, 'XX', 500, 5, 'ACME 26DEC2030 FUT',  '', '', 1001, 1);
INSERT INTO Contracts VALUES (35002, 35002, 'FUTIDX', 'NVX50', 1608940800, '26-Dec-2030', -1, 'XX', 50,  5, 'NVX50 26DEC2030 FUT', '', '', 0,    2);
-- NORVEVO stock options (segment 3 OPTIONS): a BLUEBANK call and put, strike 500.00 (x100), American.
INSERT INTO Contracts VALUES (35004, 35004, 'OPTSTK', 'BLUEBANK', 1608940800, '26-Dec-2030', 50000, 'CA', 1000, 5, 'BLUEBANK 26DEC2030 500 CA', '', '', 1002, 3);
INSERT INTO Contracts VALUES (35005, 35005, 'OPTSTK', 'BLUEBANK', 1608940800, '26-Dec-2030', 50000, 'PA', 1000, 5, 'BLUEBANK 26DEC2030 500 PA', '', '', 1002, 4);

CREATE TABLE NCDEXContracts (
    NCDID INTEGER, NCDToken INTEGER, NCDInstrumentName VARCHAR(10), NCDSymbol VARCHAR(20),
    NCDExpiryDate INTEGER, NCDDisplayExpiryDate VARCHAR(20), NCDStrikePrice INTEGER, NCDOptionType VARCHAR(2),
    NCDBoardLotQuantity INTEGER, NCDTickSize INTEGER, NCDName VARCHAR(50),
    NCDExerciseStartDate VARCHAR(20), NCDExerciseEndDate VARCHAR(20), NCDPriceNumerator INTEGER,
    NCDPriceDenominator INTEGER, NCDPriceUnit VARCHAR(20), NCDQuantityUnit VARCHAR(20),
    NCDDeliveryUnit VARCHAR(20), NCDDeliveryLotQuantity INTEGER, NCDSequenceId INTEGER);

-- NCDEX commodity futures (exchange 3, market 3, segment 5 COMMFUTURES).
INSERT INTO NCDEXContracts VALUES (300001, 300001, 'FUTCOM', 'SOYBEAN', 1608422400, '20-Dec-2030', -1, 'XX', 10, 100, 'SOYBEAN 20DEC2030', '', '', 1, 1, 'Qtl', 'MT', 'MT', 10, 1);

CREATE TABLE NMCEContracts (
    NMID INTEGER, NMToken INTEGER, NMInstrumentType VARCHAR(10), NMProductType VARCHAR(10),
    NMAssetCode VARCHAR(20), NMExpiryDate INTEGER, NMDisplayExpiryDate VARCHAR(20), NMContractMonth VARCHAR(10),
    NMStrikePrice INTEGER, NMCallPut VARCHAR(2), NMOptionStyle VARCHAR(2), NMStartDate VARCHAR(20),
    NMMarketLot INTEGER, NMCeilingDepth INTEGER, NMSeriesName VARCHAR(50), NMSeriesCode VARCHAR(50),
    NMPQFactor VARCHAR(10), NMTradingUnit VARCHAR(10), NMTickSize INTEGER, NMSequenceId INTEGER);

-- MCX commodity futures (exchange 5, market 3, segment 5 COMMFUTURES).
CREATE TABLE MCXContracts (
    MCID INTEGER, MCToken INTEGER, MCInstrumentName VARCHAR(10), MCUnderlyingAsset INTEGER,
    MCContractCode VARCHAR(20), MCStrikePrice INTEGER, MCOptionType VARCHAR(2), MCExpiryDate INTEGER,
    MCDisplayExpiryDate VARCHAR(20), MCContractDescription VARCHAR(50), MCQuotationUnit VARCHAR(20),
    MCQuotationMetric VARCHAR(20), MCBoardLot INTEGER, MCPriceTick INTEGER, MCSequenceId INTEGER,
    MCPQFactor INTEGER, MCTradingUnit INTEGER, MCGeneralNumerator INTEGER, MCGeneralDenominator INTEGER);

INSERT INTO MCXContracts VALUES (240001, 240001, 'FUTCOM', 0, 'GOLD',   -1, 'XX', 1607126400, '05-Dec-2030', 'GOLD 05DEC2030',   '10', 'GMS', 1,  100, 1, 1, 1, 1, 1);
INSERT INTO MCXContracts VALUES (240002, 240002, 'FUTCOM', 0, 'SILVER', -1, 'XX', 1607126400, '05-Dec-2030', 'SILVER 05DEC2030', '1',  'KGS', 30, 100, 2, 1, 1, 1, 1);

CREATE TABLE BSEContracts (
    BCNID INTEGER, BCNToken INTEGER, BCNInstrumentType VARCHAR(10), BCNProductType VARCHAR(10),
    BCNAssetCode VARCHAR(20), BCNExpiryDate INTEGER, BCNDisplayExpiryDate VARCHAR(20), BCNContractMonth VARCHAR(10),
    BCNStrikePrice INTEGER, BCNCallPut VARCHAR(2), BCNOptionStyle VARCHAR(2), BCNStartDate INTEGER,
    BCNMarketLot INTEGER, BCNCeilingDepth INTEGER, BCNSeriesName VARCHAR(50), BCNSeriesCode VARCHAR(50),
    BCNPQFactor VARCHAR(10), BCNTradingUnit VARCHAR(10), BCNTickSize INTEGER, BCNSequenceId INTEGER);

CREATE TABLE BSECurrencyContracts (
    BCCID INTEGER, BCCToken INTEGER, BCCInstrumentType VARCHAR(10), BCCProductType VARCHAR(10),
    BCCAssetCode VARCHAR(20), BCCExpiryDate INTEGER, BCCDisplayExpiryDate VARCHAR(20), BCCContractMonth VARCHAR(10),
    BCCStrikePrice INTEGER, BCCCallPut VARCHAR(2), BCCOptionStyle VARCHAR(2), BCCStartDate INTEGER,
    BCCMarketLot INTEGER, BCCCeilingDepth INTEGER, BCCSeriesName VARCHAR(50), BCCSeriesCode VARCHAR(50),
    BCCPQFactor VARCHAR(10), BCCExpirationTime VARCHAR(20), BCCTickSize INTEGER, BCCSequenceId INTEGER);

-- BSE currency futures, as the code reads them under USE (exchange 7, market 4); prices x10000.
INSERT INTO BSECurrencyContracts VALUES (700001, 700001, 'FUTCUR', 'FUT', 'EURINR', 1609027200, '27-Dec-2030', 'DEC2030', -1, '', 'XX', 0, 1000, 0, 'EURINR 27DEC2030', 'EURINR', '1', '', 25, 1);

-- NORVEVO currency futures (exchange 2, market 4, segment 2 FUTURES); prices x10000.
CREATE TABLE NORVEVOCurrencyContracts (
    NCCID INTEGER, NCCSequenceId INTEGER, NCCContractToken INTEGER, NCCInstrument VARCHAR(10),
    NCCSymbol VARCHAR(20), NCCExpiryDate INTEGER, NCCDisplayExpiryDate VARCHAR(20), NCCStrikePrice INTEGER,
    NCCOptionType VARCHAR(2), NCCBoardLotQty INTEGER, NCCTickSize INTEGER,
    NCCExerciseStartDate VARCHAR(20), NCCExerciseEndDate VARCHAR(20));

INSERT INTO NORVEVOCurrencyContracts VALUES (5001, 1, 5001, 'FUTCUR', 'USDINR', 1609027200, '27-Dec-2030', -1, 'XX', 1000, 25, '', '');

CREATE TABLE GBOTContracts (
    GBID INTEGER, GBToken INTEGER, GBInstrumentName VARCHAR(10), GBUnderlyingAsset INTEGER,
    GBContractCode VARCHAR(20), GBStrikePrice INTEGER, GBOptionType VARCHAR(2), GBExpiryDate INTEGER,
    GBDisplayExpiryDate VARCHAR(20), GBContractDescription VARCHAR(50), GBQuotationUnit VARCHAR(20),
    GBQuotationMetric VARCHAR(20), GBBoardLot INTEGER, GBPriceTick INTEGER, GBSequenceId INTEGER,
    GBPQFactor INTEGER, GBTradingUnit INTEGER);

CREATE TABLE MCXCurrencyContracts (
    MCCID INTEGER, MCCToken INTEGER, MCCInstrumentName VARCHAR(10), MCCUnderlyingAsset INTEGER,
    MCCContractCode VARCHAR(20), MCCStrikePrice INTEGER, MCCOptionType VARCHAR(2), MCCExpiryDate INTEGER,
    MCCDisplayExpiryDate VARCHAR(20), MCCContractDescription VARCHAR(50), MCCQuotationUnit VARCHAR(20),
    MCCQuotationMetric VARCHAR(20), MCCBoardLot INTEGER, MCCPriceTick INTEGER, MCCPQFactor VARCHAR(10),
    MCCSequenceId INTEGER);

-- MCX currency futures (exchange 5, market 4, segment 2 FUTURES); prices x10000.
INSERT INTO MCXCurrencyContracts VALUES (260001, 260001, 'FUTCUR', 0, 'USDINR', -1, 'XX', 1609027200, '27-Dec-2030', 'USDINR 27DEC2030', '1', 'USD', 1000, 25, '1', 1);

-- Servlets to be called over https (UtilityScritSql.GetSecureServletList); none, the stand-in is http.
CREATE TABLE SecureServlets (ServletNames VARCHAR(100));
