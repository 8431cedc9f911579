-- IndexTbl_T.mdb: the user's question index that Xam17T_S searches and WebUpdateT updates
-- (SQLite; made by: sqlite3 IndexTbl_T.mdb < IndexTbl_T.sql). The index .mdb files the server sends
-- hold some of these same tables (BunruiIndex, oBunruiIndex, nBunruiIndex, FileIndex, UnivIndex, MainIndex);
-- the new and old editions' index files (IndexTbl_T_v2NN.mdb, the old install's) are the same schema.
-- Jet Date columns are DATETIME holding 'yyyy-MM-dd HH:mm:ss' text; Long columns INT; Yes/No BIT;
-- Text/Memo TEXT. The column order is the one INSERTs without a column list rely on.

-- One row per question (大問); also in IndexTbl_T_Master.mdb.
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

-- One row per exam file.
CREATE TABLE FileIndex (
    FileID INT,
    NendoCode INT,
    UnivCode INT,
    FileNo TEXT,
    NitteiInfo TEXT,    -- schedule; starts with "<n>/" (MakeJokenNittei)
    GakubuInfo TEXT,
    GakubuCode TEXT,    -- "@<keitou code>..." (MakeJokenGakubu)
    NyushiInfo TEXT
);

CREATE TABLE UnivIndex (
    UnivCode INT,
    UnivName TEXT,
    Furigana TEXT,
    PrefCode INT,
    AiueoCode INT,
    KousyuCode INT
);

CREATE TABLE PrefIndex (
    PrefCode INT,       -- 99 = none
    PrefName TEXT,
    AreaName TEXT
);

CREATE TABLE KousyuIndex (
    KousyuCode INT,
    KousyuName TEXT
);

-- Names shown for MainIndex.DocExistCode (ExistIndex) and MainIndex.AnsExistCode (ExistIndex_1).
CREATE TABLE ExistIndex (
    ExistCode BIT,
    ExistName TEXT
);

CREATE TABLE ExistIndex_1 (
    ExistCode BIT,
    ExistName TEXT
);

CREATE TABLE NanidoIndex (
    NanidoCode INT,
    NanidoName TEXT
);

CREATE TABLE KaihouIndex (
    KaihouCode INT,
    KaihouName TEXT
);

-- Classes of MainIndex.Bunrui1-8 ("Lebel" 1-3 as the program spells it); Hint is the tooltip
-- Xam17T_S shows. oBunruiIndex and nBunruiIndex have no Hint.
CREATE TABLE BunruiIndex (
    BunruiCode INT,
    Lebel INT,
    DaiBunruiCode INT,
    ChuBunruiCode INT,
    BunruiName TEXT,
    BunruiName2 TEXT,
    Hint TEXT
);

CREATE TABLE oBunruiIndex (
    BunruiCode INT,
    Lebel INT,
    DaiBunruiCode INT,
    ChuBunruiCode INT,
    BunruiName TEXT,
    BunruiName2 TEXT
);

CREATE TABLE nBunruiIndex (
    BunruiCode INT,
    Lebel INT,
    DaiBunruiCode INT,
    ChuBunruiCode INT,
    BunruiName TEXT,
    BunruiName2 TEXT
);

CREATE TABLE KeitouIndex (
    KeitouCode INT,
    KeitouName TEXT,
    BunyaName TEXT
);

CREATE TABLE AiueoIndex (
    AiueoCode INT,
    GyouName TEXT,
    AiueoName TEXT
);

-- Index of terms. SearchDate holds the text Xam17T_S writes ('yyyy/MM/dd HH:mm:ss') and is only sorted on.
CREATE TABLE SakuinIndex (
    SakuinID INT,
    FirstLetter TEXT,
    DisplayName TEXT,
    SearchName1 TEXT,
    SearchName2 TEXT,
    SearchName3 TEXT,
    SearchDate TEXT
);

-- Free-word history. KeyDate holds the text of Format(Now, "") and is only sorted on.
CREATE TABLE KeyIndex (
    KeyID INT,
    KeyWord TEXT,
    KeyDate TEXT
);

-- Tests made. Date holds the text the program writes ('yyyy/MM/dd HH:mm:ss'), which it matches
-- by its first ten characters (LEFT(Date,10) = 'yyyy/MM/dd').
CREATE TABLE TestLogIndex (
    TestKey INT,
    TestID INT,
    Date TEXT,
    FileNo TEXT,
    NendoCode TEXT,
    Daigakumei TEXT,
    NitteiHoushiki TEXT,
    GakubuGakka TEXT,
    MondaiNo INT,
    FindItems TEXT,
    TestMemo TEXT,
    DaimonNo TEXT,
    KousyuName TEXT,
    PrefName TEXT,
    CommonNo TEXT,
    SetName TEXT
);

-- Years whose questions this MainIndex holds.
CREATE TABLE YearSelect (
    Year INT,
    [Select] BIT
);

-- The saved query the search grid reads. As in Jet, a column that two joined tables share is
-- named Table.Column; the OleDb stand-in maps Table.Column references onto these columns.
-- 新着 marks the questions a web update brought (UpdateDate set).
CREATE VIEW 検索結果表示用クエリ AS SELECT
    CASE WHEN MainIndex.UpdateDate IS NULL THEN '' ELSE '●' END AS 新着,
    ExistIndex.ExistName AS "ExistIndex.ExistName",
    ExistIndex_1.ExistName AS "ExistIndex_1.ExistName",
    MainIndex.FileID, MainIndex.DaimonID, MainIndex.NendoCode, MainIndex.UnivCode, MainIndex.DaimonNo,
    MainIndex.DocExistCode, MainIndex.AnsExistCode,
    MainIndex.Bunrui1, MainIndex.Bunrui2, MainIndex.Bunrui3, MainIndex.Bunrui4,
    MainIndex.Bunrui5, MainIndex.Bunrui6, MainIndex.Bunrui7, MainIndex.Bunrui8,
    MainIndex.KaihouCode, MainIndex.NanidoCode, MainIndex.ExamText, MainIndex.MainMemo,
    MainIndex.ExtraMemo, MainIndex.UpdateDate, MainIndex.CommonNo, MainIndex.SourceText,
    FileIndex.FileNo, FileIndex.NitteiInfo, FileIndex.GakubuInfo, FileIndex.GakubuCode, FileIndex.NyushiInfo,
    UnivIndex.UnivName, UnivIndex.Furigana, UnivIndex.AiueoCode, UnivIndex.KousyuCode,
    KousyuIndex.KousyuName, PrefIndex.PrefCode, PrefIndex.PrefName,
    NanidoIndex.NanidoName, KaihouIndex.KaihouName,
    BunruiIndex.BunruiName AS "BunruiIndex.BunruiName",
    BunruiIndex_1.BunruiName AS "BunruiIndex_1.BunruiName",
    BunruiIndex_2.BunruiName AS "BunruiIndex_2.BunruiName",
    BunruiIndex_3.BunruiName AS "BunruiIndex_3.BunruiName",
    BunruiIndex_4.BunruiName AS "BunruiIndex_4.BunruiName",
    BunruiIndex_5.BunruiName AS "BunruiIndex_5.BunruiName",
    BunruiIndex_6.BunruiName AS "BunruiIndex_6.BunruiName",
    BunruiIndex_7.BunruiName AS "BunruiIndex_7.BunruiName"
FROM MainIndex
    LEFT JOIN FileIndex ON FileIndex.FileID = MainIndex.FileID
    LEFT JOIN UnivIndex ON UnivIndex.UnivCode = MainIndex.UnivCode
    LEFT JOIN KousyuIndex ON KousyuIndex.KousyuCode = UnivIndex.KousyuCode
    LEFT JOIN PrefIndex ON PrefIndex.PrefCode = UnivIndex.PrefCode
    LEFT JOIN ExistIndex ON ExistIndex.ExistCode = MainIndex.DocExistCode
    LEFT JOIN ExistIndex_1 ON ExistIndex_1.ExistCode = MainIndex.AnsExistCode
    LEFT JOIN NanidoIndex ON NanidoIndex.NanidoCode = MainIndex.NanidoCode
    LEFT JOIN KaihouIndex ON KaihouIndex.KaihouCode = MainIndex.KaihouCode
    LEFT JOIN BunruiIndex ON BunruiIndex.BunruiCode = MainIndex.Bunrui1
    LEFT JOIN BunruiIndex AS BunruiIndex_1 ON BunruiIndex_1.BunruiCode = MainIndex.Bunrui2
    LEFT JOIN BunruiIndex AS BunruiIndex_2 ON BunruiIndex_2.BunruiCode = MainIndex.Bunrui3
    LEFT JOIN BunruiIndex AS BunruiIndex_3 ON BunruiIndex_3.BunruiCode = MainIndex.Bunrui4
    LEFT JOIN BunruiIndex AS BunruiIndex_4 ON BunruiIndex_4.BunruiCode = MainIndex.Bunrui5
    LEFT JOIN BunruiIndex AS BunruiIndex_5 ON BunruiIndex_5.BunruiCode = MainIndex.Bunrui6
    LEFT JOIN BunruiIndex AS BunruiIndex_6 ON BunruiIndex_6.BunruiCode = MainIndex.Bunrui7
    LEFT JOIN BunruiIndex AS BunruiIndex_7 ON BunruiIndex_7.BunruiCode = MainIndex.Bunrui8;

-- The saved query of the preview pane: the same columns.
CREATE VIEW preView AS SELECT * FROM 検索結果表示用クエリ;
