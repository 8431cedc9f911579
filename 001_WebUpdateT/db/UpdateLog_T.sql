-- UpdateLog_T.mdb: WebUpdateT's log of applied updates (SQLite; made by: sqlite3 UpdateLog_T.mdb < UpdateLog_T.sql).
-- The UpdateLog_T_v###.mdb files that CopyMDB_UpdateLog merges in hold the same WebUpdateLog table.
-- Jet Date columns are DATETIME holding 'yyyy-MM-dd HH:mm:ss' text; Long columns INT; Text/Memo TEXT.

-- One row per applied file; INSERT without a column list gives this column order.
CREATE TABLE WebUpdateLog (
    Nendo INT,          -- Xam year of the update index the row came from
    ID INT,             -- WebUpdate.ID
    Date DATETIME,      -- WebUpdate.Date of the file
    FileName TEXT,
    UpdDate DATETIME,   -- when it was applied
    Text TEXT,
    Priority INT,
    Ver INT,
    Release INT
);

-- Updates the user declined; a second insert of the same row fails (and is ignored by AddNoLoad).
CREATE TABLE NoLoad (
    Nendo INT,
    ID INT,
    PRIMARY KEY (Nendo, ID)
);
