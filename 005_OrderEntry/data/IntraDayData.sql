-- IntraDayData.db: template that 001 Chart LDB.connectToIntraDB copies to
-- bin/ChartsData/IntraDayData.db; columns are modStartUp.IntraTblColName, in the order
-- GetIntraColNames inserts them, typed like tblhistoricalData in LDB.vb.
CREATE TABLE tblIntraday(id bigint,Intratoken varchar(50),IntraDate datetime,IntraOpen double,IntraHigh double,IntraLow double,IntraClose double,IntraVolume double,IntraLtp double);
