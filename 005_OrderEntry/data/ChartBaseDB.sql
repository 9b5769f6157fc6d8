-- ChartBaseDB.db: template that 001 Chart LDB.checkNCreateDBnTbl copies to
-- bin/ChartsData/<token>.db for each instrument; the statement is the one in LDB.vb.
CREATE TABLE tblhistoricalData(id bigint,Histtoken varchar(50),HistDate datetime,HistOpen double,HistHigh double,HistLow double,HistClose double,HistVolume double,HistLtp double);
