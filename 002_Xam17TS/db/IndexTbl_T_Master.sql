-- IndexTbl_T_Master.mdb: the master copy of the question index (SQLite; made by: sqlite3 IndexTbl_T_Master.mdb < IndexTbl_T_Master.sql).
-- IndexTbl_T_Master_add.mdb, which fnUpdateMasterMDB merges in, holds the same table.
-- Same MainIndex as in IndexTbl_T.sql; the key makes an insert of a row already there fail, which the merge relies on.
CREATE TABLE MainIndex (
    FileID INT,
    DaimonID INT,
    NendoCode INT,
    UnivCode INT,
    DaimonNo TEXT,
    DocExistCode BIT,
    AnsExistCode BIT,
    Bunrui1 INT,
    Bunrui2 INT,
    Bunrui3 INT,
    Bunrui4 INT,
    Bunrui5 INT,
    Bunrui6 INT,
    Bunrui7 INT,
    Bunrui8 INT,
    KaihouCode INT,
    NanidoCode INT,
    ExamText TEXT,
    MainMemo TEXT,
    ExtraMemo TEXT,
    UserFlag BIT,
    UpdateDate DATETIME,
    UpdateVer INT,
    CommonNo TEXT,
    SourceText TEXT,
    PRIMARY KEY (FileID, DaimonID)
);
