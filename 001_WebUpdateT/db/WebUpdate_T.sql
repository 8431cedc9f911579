-- WebUpdate_T.mdb: the update index the server publishes per Xam year (SQLite; made by: sqlite3 WebUpdate_T.mdb < WebUpdate_T.sql).
-- Year 0 = every year; a Path of 7 characters or less (or "-" with FileName "-") is a notice only.
-- Priority exists from 2006, Ver and Release from 2011. Date is DATETIME holding 'yyyy-MM-dd HH:mm:ss'.
CREATE TABLE WebUpdate (
    ID INT,
    Date DATETIME,
    Year INT,
    Path TEXT,
    FileName TEXT,
    Text TEXT,
    Priority INT,
    Ver INT,
    Release INT
);
