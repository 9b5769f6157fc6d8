-- Screens.db: screen layouts for the local-database list screens (General.DATABASE_SCREENS),
-- built into bin/ by Data.targets. 005 modMDI.3.vb IsSQLiteWorking needs both tables to exist;
-- the columns are those 021 LocalDb/Screen.vb reads. No rows: outside LDB mode the list screens
-- take their columns from the server's list reply (names~types~widths~positions), not from here.

CREATE TABLE Screens (
    SCRID INTEGER, SCRTables VARCHAR(500), SCRWhereClause VARCHAR(500), SCRROWSTATE INTEGER);

CREATE TABLE ScreenFields (
    SFID int, SFSCRID INTEGER, SFName VARCHAR(100), SFDisplayName VARCHAR(100),
    SFDataType INTEGER, SFType INTEGER, SFWidth INTEGER, SFPrecision INTEGER, SFPosition INTEGER,
    SFFIELD1 VARCHAR(30), SFFIELD3 VARCHAR(30), SFFIELD4 VARCHAR(254), SFROWSTATE INTEGER);
