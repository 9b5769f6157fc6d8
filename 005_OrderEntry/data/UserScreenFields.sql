-- UserScreenFields.db: the global settings database (General.DATABASE_USER_SCREEN_FIELDS), built
-- into bin/ by Data.targets. It is also the template the code copies to bin/<user id>/ on first
-- login (018 LocalDbUtility.OpenUserSpecificDatabase), so each user starts from these tables.
-- Rows only for the temporary market watches' template (below); every other reader falls back to
-- its own default for a missing row.

-- Key/value settings: 005 UserSettings.vb (GetGlobalSettings at start, GetUserSettings after login).
-- The insert upper-cases the key (018 GetSQLStringValue) while the reads name it in mixed case.
CREATE TABLE UserSettings (UStKey VARCHAR(100) COLLATE NOCASE, UStValue VARCHAR(500));

-- Per-user column choices: 021 LocalDb/Screen.vb and 005/021 UploadUserScreenFields.vb; the
-- statement is the one in 005 LocalDb/UploadUserScreenFields.vb.
CREATE TABLE UserScreenFields  ( USFID int NOT NULL , USFUSID int NOT NULL , USFModeId int NOT NULL , USFSCRID int NOT NULL , USFSFID int NOT NULL , USFPosition int NOT NULL , USFCreatedBy int NOT NULL , USFCreatedAt datetime NOT NULL , USFLastUpdatedBy int NULL , USFLastUpdatedAt datetime NULL , USFFIELD1 bigint NULL , USFFIELD2 datetime NULL , USFFIELD3 varchar (30) NULL , USFFIELD4 varchar (254) NULL , USFROWSTATE int NOT NULL );

-- List row colours: 019 ColorInfo.vb and FormMaster.vb (ColorController, built after login).
CREATE TABLE ColorInfo (
    Id INTEGER, FormId INTEGER, Description VARCHAR(100), ColumnIdentifier VARCHAR(50),
    CompareValue VARCHAR(50), CompareCondition VARCHAR(10), BackColor INTEGER, ForeColor INTEGER,
    Font VARCHAR(100), ControlName VARCHAR(50), Priority INTEGER, ColumnId VARCHAR(5),
    ShowInfo VARCHAR(5), IsListView VARCHAR(5));

CREATE TABLE FormMaster (Id INTEGER, Name VARCHAR(50), Description VARCHAR(100));
-- frmUserSettings closes itself when FormMaster is empty; the books colour buy and sell rows.
INSERT INTO FormMaster VALUES (2, 'frmListOrders', 'Order Book');
INSERT INTO FormMaster VALUES (3, 'frmListTrades', 'Trade Book');
INSERT INTO ColorInfo VALUES (1, 2, 'Buy Orders', 'Buy/Sell', 'Buy', '=', -1, -16776961, 'Arial,12,0', '', 1, 'False', 'True', 'True');
INSERT INTO ColorInfo VALUES (2, 2, 'Sell Orders', 'Buy/Sell', 'Sell', '=', -1, -65536, 'Arial,12,0', '', 2, 'False', 'True', 'True');
INSERT INTO ColorInfo VALUES (3, 3, 'Buy Trades', 'Buy/Sell', 'Buy', '=', -1, -16776961, 'Arial,12,0', '', 1, 'False', 'True', 'True');
INSERT INTO ColorInfo VALUES (4, 3, 'Sell Trades', 'Buy/Sell', 'Sell', '=', -1, -65536, 'Arial,12,0', '', 2, 'False', 'True', 'True');

-- Local market watches (024 LDB.LocalMarketWatch; columns MarketWatchBean, MarketWatchTokenBean,
-- MarketWatchFieldBean): the temporary watches (005 TemporaryMW) and LoadMWFromLocalDb. TemporaryMW
-- copies the watch named Default and its fields (Screens.db screen 141) into each new watch; its one
-- leg (FIELD4 name^exchange^market) has no name and no fixed exchange or market.
CREATE TABLE MarketWatch (MWID int, MWUSID bigint, MWName varchar(50), MWSegmentId int, MWFormat int, MWNoOfLegs int,
    MWType varchar(10), MWAdmin varchar(10), MWSortType int, MWSortOrder int, MWSortFrequency int, MWCreatedBy bigint,
    MWCreatedAt datetime, MWLastUpdatedBy bigint, MWLastUpdatedAt datetime, MWFIELD1 bigint, MWFIELD2 datetime,
    MWFIELD3 varchar(30), MWFIELD4 varchar(254), MWROWSTATE int);
CREATE TABLE MarketWatchTokens (MWTID int, MWTMWID int, MWTRowNo int, MWTLegId int, MWTEXID int, MWTSegmentId int,
    MWTToken bigint, MWNSEToken bigint, MWBSEToken bigint, MWTCreatedBy bigint, MWTCreatedAt datetime,
    MWTLastUpdatedBy bigint, MWTLastUpdatedAt datetime, MWTFIELD1 bigint, MWTFIELD2 datetime, MWTFIELD3 varchar(30),
    MWTFIELD4 varchar(254), MWTROWSTATE int);
CREATE TABLE MarketWatchFields (MWFID int, MWFMWID int, MWFFieldId int, MWFLegId int, MWFFMId int, MWFSortSequence int,
    MWFSortOrder int, MWFPosition int, MWFCreatedBy bigint, MWFCreatedAt datetime, MWFLastUpdatedBy bigint,
    MWFLastUpdatedAt datetime, MWFFIELD1 bigint, MWFFIELD2 datetime, MWFFIELD3 varchar(30), MWFFIELD4 varchar(254),
    MWFROWSTATE int);
INSERT INTO MarketWatch VALUES (1, 0, 'Default', 1, 3, 1, '1', 'N', 1, 0, -1, 0, NULL, 0, NULL, 0, NULL, '', '^0^0', 1);
INSERT INTO MarketWatchFields VALUES (1, 1, 1, 0, 0, 0, 0, 0, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (2, 1, 2, 0, 0, 0, 0, 1, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (3, 1, 3, 0, 0, 0, 0, 2, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (4, 1, 5, 0, 0, 0, 0, 3, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (5, 1, 6, 0, 0, 0, 0, 4, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (6, 1, 7, 0, 0, 0, 0, 5, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (7, 1, 8, 0, 0, 0, 0, 6, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (8, 1, 9, 0, 0, 0, 0, 7, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (9, 1, 10, 0, 0, 0, 0, 8, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
INSERT INTO MarketWatchFields VALUES (10, 1, 12, 0, 0, 0, 0, 9, 0, NULL, 0, NULL, 0, NULL, '80', '', 1);
