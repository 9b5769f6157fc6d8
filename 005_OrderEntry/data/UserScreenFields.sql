-- UserScreenFields.db: the global settings database (General.DATABASE_USER_SCREEN_FIELDS), built
-- into bin/ by Data.targets. It is also the template the code copies to bin/<user id>/ on first
-- login (018 LocalDbUtility.OpenUserSpecificDatabase), so each user starts from these tables.
-- No rows: every reader falls back to its own default for a missing row.

-- Key/value settings: 005 UserSettings.vb (GetGlobalSettings at start, GetUserSettings after login).
CREATE TABLE UserSettings (UStKey VARCHAR(100), UStValue VARCHAR(500));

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
