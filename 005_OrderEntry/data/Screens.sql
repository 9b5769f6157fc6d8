-- Screens.db: screen layouts for the local-database list screens (General.DATABASE_SCREENS),
-- built into bin/ by Data.targets. 005 modMDI.LocalDatabases.vb IsSQLiteWorking needs both tables to exist;
-- the columns are those 021 LocalDb/Screen.vb reads. Outside LDB mode the list screens take their
-- columns from the server's list reply (names~types~widths~positions), not from here; only the
-- local market watches (screen 141, ScreenConstants.SCREEN_ARBITRAGE_MARKET_WATCH: temporary
-- watches, LoadMWFromLocalDb) read their fields here.

CREATE TABLE Screens (
    SCRID INTEGER, SCRTables VARCHAR(500), SCRWhereClause VARCHAR(500), SCRROWSTATE INTEGER);

CREATE TABLE ScreenFields (
    SFID int, SFSCRID INTEGER, SFName VARCHAR(100), SFDisplayName VARCHAR(100),
    SFDataType INTEGER, SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER,
    SFFIELD1 VARCHAR(30), SFFIELD3 VARCHAR(30), SFFIELD4 VARCHAR(254), SFROWSTATE INTEGER);

-- The market watch fields, as the back-end stand-in's watches show them: SFPosition is the field's
-- place in the 61 quote; SFType digits (021 ScreensConstants.SFTypePosition, from the right):
-- default, removable, hidden, alignment (1 right), exchange; SFDataType 1 text, 2 integer, 3 decimal.
INSERT INTO Screens VALUES (141, 'MarketWatch', '', 1);
INSERT INTO ScreenFields VALUES (1, 141, 'Symbol', 'Symbol', 1, 1, 80, 0, 37, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (2, 141, 'Series', 'Series', 1, 11, 80, 0, 38, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (3, 141, 'Expiry', 'Expiry', 1, 11, 80, 0, 53, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (4, 141, 'Exchange', 'Exchange', 1, 10, 80, 0, 48, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (5, 141, 'Buy Qty', 'Buy Qty', 2, 1011, 80, 0, 15, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (6, 141, 'Buy Price', 'Buy Price', 3, 1011, 80, 2, 16, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (7, 141, 'Sell Price', 'Sell Price', 3, 1011, 80, 2, 19, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (8, 141, 'Sell Qty', 'Sell Qty', 2, 1011, 80, 0, 18, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (9, 141, 'LTP', 'LTP', 3, 1011, 80, 2, 8, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (10, 141, 'Change', 'Change', 3, 1011, 80, 2, 10, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (11, 141, 'Change %', 'Change %', 3, 1010, 80, 2, 11, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (12, 141, 'Volume', 'Volume', 2, 1011, 80, 0, 7, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (13, 141, 'Open', 'Open', 3, 1010, 80, 2, 22, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (14, 141, 'High', 'High', 3, 1010, 80, 2, 23, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (15, 141, 'Low', 'Low', 3, 1010, 80, 2, 24, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (16, 141, 'Close', 'Close', 3, 1010, 80, 2, 21, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (17, 141, 'LTQ', 'LTQ', 2, 1010, 80, 0, 12, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (18, 141, 'LTT', 'LTT', 1, 10, 80, 0, 13, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (19, 141, 'ATP', 'ATP', 3, 1010, 80, 2, 14, '0', '', '', 1);
INSERT INTO ScreenFields VALUES (20, 141, 'Market', 'Market', 1, 10, 80, 0, 49, '0', '', '', 1);
