-- Sample rows for IndexTbl_T.mdb (8 questions, 2016/2017, three universities), made to give each
-- search condition of Xam17T_S its own non-empty subset. Load:
--   sqlite3 IndexTbl_T.mdb < 002_Xam17TS/db/IndexTbl_T.sql && sqlite3 IndexTbl_T.mdb < 002_Xam17TS/tests/SampleData.sql
-- The master (IndexTbl_T_Master.mdb) holds the same MainIndex rows; copy them with:
--   sqlite3 IndexTbl_T_Master.mdb < 002_Xam17TS/db/IndexTbl_T_Master.sql &&
--   sqlite3 IndexTbl_T_Master.mdb "ATTACH 'IndexTbl_T.mdb' AS u; INSERT INTO MainIndex SELECT * FROM u.MainIndex;"
-- YearSelect marks 2016 and 2017 selected: with both years on in the options (DataDir16/17),
-- CopyMDB_MasterToUser leaves MainIndex as it is.
--
-- How the code reads the codes:
--   FileID    = UnivCode(4) & (2030-year)(2) & file(1): RIGHT(LEFT(FileID,6),2)=13 is 2017, 14 is 2016.
--   DaimonNo  = year letter (T=2017, S=2016) & univ(3) & file(2) & question(1): data files are
--               <DataDirNN>\TXT\T001\T001011.TXT, \Word\T001\T001011.DOC (+ "a" for the answer), ...
--   FileNo    = the first six characters of DaimonNo (GetFileNo appends the question digit).
--   Bunrui1-8 = BunruiIndex codes X0000 (Lebel 3, 大分類 list), XY000 (Lebel 2, 中分類), XYZ00 (Lebel 1,
--               小分類); the new-curriculum list lists every code starting with the chosen digit.
--   KousyuCode 0 センター, 1 私立, 2 国立, 3 公立 (btnJKKousyuExec); PrefCode as the btnTiiki* Tags;
--   AiueoName = the btnDaigaku* texts; GakubuCode "@<KeitouCode>"; NitteiInfo starts "<month>/";
--   NanidoCode 4 やさしい .. 1 難しい and KaihouCode 1 記述, 4 マーク, 2 穴埋め, 5 論述, 3 選択 (the list orders).
--
-- What each condition selects (questions Q1-Q8 below):
--   2016: Q3 Q7 Q8 | 2017: Q1 Q2 Q4 Q5 Q6 | 国立: Q1 Q2 Q3 Q8 | 公立: Q4 | 私立: Q5 Q6 Q7
--   編集あり (DocExistCode): all but Q4 Q7 | 解答あり (AnsExistCode): Q1 Q3 Q4 Q6 Q8 | メモあり: Q2 Q6
--   固体地球: Q1 Q2 Q5 Q8 | 地震: Q1 Q5 Q8 | 地震の発生: Q1 Q8 | 恒星と太陽: Q4 Q5 Q7 | 太陽系: Q5
--   理学系: Q1 Q2 Q3 Q5 Q6 Q8 | 地球科学: Q1 Q2 Q3 Q8 | 教育系: Q4 Q7 | ほ: Q1 Q2 Q3 Q8 | と: Q4
--   東京: Q4 Q5 Q6 Q7 | 北海道: Q1 Q2 Q3 Q8 | やさしい: Q3 Q7 | 難しい: Q4 Q8 | 記述: Q1 Q4 Q8 | 選択: Q2 Q7
--   1月: Q5 Q6 | 2月: Q1 Q2 Q3 Q7 Q8 | 3月: Q4 | A: Q5 Q6 | B: Q7 | C: none | 前期: Q1 Q2 Q3 Q8 | 後期: Q4
--   words (ExamText) 地震: Q1 Q5 Q8 | 地震 震源: Q1 Q8 | 恒星: Q4 Q7 | 索引 海洋 循環: Q6

INSERT INTO UnivIndex (UnivCode, UnivName, Furigana, PrefCode, AiueoCode, KousyuCode) VALUES
    (1001, '北斗大学', 'ほくとだいがく', 11, 30, 2),
    (1002, '東都市立大学', 'とうとしりつだいがく', 36, 20, 3),
    (1003, '桜ヶ丘学院大学', 'さくらがおかがくいんだいがく', 36, 11, 1);

INSERT INTO FileIndex (FileID, NendoCode, UnivCode, FileNo, NitteiInfo, GakubuInfo, GakubuCode, NyushiInfo) VALUES
    (1001131, 2017, 1001, 'T00101', '2/25 前期日程', '理学部 地球惑星科学科', '@11', '一般入試 個別学力検査'),
    (1001141, 2016, 1001, 'S00101', '2/25 前期日程', '理学部 地球惑星科学科', '@11', '一般入試 個別学力検査'),
    (1002131, 2017, 1002, 'T00201', '3/12 後期日程', '教育学部 理科教育専攻', '@21', '一般入試'),
    (1003131, 2017, 1003, 'T00301', '1/30 A方式', '理工学部', '@12', '一般入試 全学部'),
    (1003141, 2016, 1003, 'S00301', '2/08 Ｂ日程', '教育学部', '@21', '一般入試');

INSERT INTO MainIndex (FileID, DaimonID, NendoCode, UnivCode, DaimonNo, DocExistCode, AnsExistCode,
    Bunrui1, Bunrui2, KaihouCode, NanidoCode, ExamText, MainMemo, ExtraMemo, UserFlag, UpdateDate, SourceText) VALUES
    (1001131, 1, 2017, 1001, 'T001011', 1, 1, 11100, NULL, 1, 3, 'プレート境界で発生する地震の震源とマグニチュードについて答えよ。', '', NULL, 0, NULL, '北斗大学 2017 第1問'),
    (1001131, 2, 2017, 1001, 'T001012', 1, 0, 12100, NULL, 3, 2, '火山の噴火様式とマグマの粘性について、適するものを選べ。', '授業で使用', NULL, 0, NULL, '北斗大学 2017 第2問'),
    (1001141, 1, 2016, 1001, 'S001011', 1, 1, 21100, NULL, 4, 4, '高気圧と低気圧のまわりの風、前線の通過と天気の変化。', NULL, NULL, 0, '2017-05-01 00:00:00', '北斗大学 2016 第1問'),
    (1001141, 2, 2016, 1001, 'S001012', 1, 1, 11100, NULL, 1, 1, '地震の初期微動継続時間から震源距離を求めよ。', NULL, NULL, 0, NULL, '北斗大学 2016 第2問'),
    (1002131, 1, 2017, 1002, 'T002011', 0, 1, 31100, NULL, 1, 1, '恒星の明るさと距離、HR図から恒星の進化を考察せよ。', NULL, NULL, 0, NULL, '東都市立大学 2017 第1問'),
    (1003131, 1, 2017, 1003, 'T003011', 1, 0, 11200, 31200, 2, 3, '地震波の伝わり方と地球内部の構造、太陽系の惑星の内部。', '  ', NULL, 0, NULL, '桜ヶ丘学院大学 2017 第1問'),
    (1003131, 2, 2017, 1003, 'T003012', 1, 1, 21200, NULL, 5, 2, '海洋の表層循環と大気の大循環、エルニーニョ現象を論ぜよ。', '要確認', '図版差し替え', 0, NULL, '桜ヶ丘学院大学 2017 第2問'),
    (1003141, 1, 2016, 1003, 'S003011', 0, 0, 31100, NULL, 3, 4, '太陽の黒点と恒星のスペクトル型について選べ。', NULL, NULL, 0, NULL, '桜ヶ丘学院大学 2016 第1問');

INSERT INTO PrefIndex (PrefCode, PrefName, AreaName) VALUES
    (11, '北海道', '北海道'), (36, '東京', '関東'), (53, '京都', '近畿'), (99, 'なし', 'なし');

INSERT INTO KousyuIndex (KousyuCode, KousyuName) VALUES (0, 'センター'), (1, '私立'), (2, '国立'), (3, '公立');

INSERT INTO ExistIndex (ExistCode, ExistName) VALUES (1, '○'), (0, '－');
INSERT INTO ExistIndex_1 (ExistCode, ExistName) VALUES (1, '○'), (0, '－');

INSERT INTO NanidoIndex (NanidoCode, NanidoName) VALUES (1, '難しい'), (2, 'やや難しい'), (3, 'ふつう'), (4, 'やさしい');

INSERT INTO KaihouIndex (KaihouCode, KaihouName) VALUES (1, '記述'), (2, '穴埋め'), (3, '選択'), (4, 'マーク'), (5, '論述');

INSERT INTO BunruiIndex (BunruiCode, Lebel, DaiBunruiCode, ChuBunruiCode, BunruiName, BunruiName2, Hint) VALUES
    (10000, 3, 1, 0, '固体地球', '固体地球', '地震・火山・岩石'),
    (11000, 2, 1, 11, '地震', '地震', NULL),
    (11100, 1, 1, 11, '地震の発生', '地震の発生', '震源・マグニチュード'),
    (11200, 1, 1, 11, '地震波', '地震波と地球内部', NULL),
    (12000, 2, 1, 12, '火山', '火山', NULL),
    (12100, 1, 1, 12, '火山と火成岩', '火山と火成岩', NULL),
    (20000, 3, 2, 0, '大気と海洋', '大気と海洋', NULL),
    (21000, 2, 2, 21, '大気', '大気', NULL),
    (21100, 1, 2, 21, '天気の変化', '天気の変化', NULL),
    (21200, 1, 2, 21, '大循環', '大気と海洋の循環', NULL),
    (30000, 3, 3, 0, '宇宙', '宇宙', NULL),
    (31000, 2, 3, 31, '恒星と太陽', '恒星と太陽', NULL),
    (31100, 1, 3, 31, '恒星', '恒星', NULL),
    (31200, 1, 3, 31, '太陽系', '太陽系', NULL);

INSERT INTO KeitouIndex (KeitouCode, KeitouName, BunyaName) VALUES
    (10, '理学系', '理学系'), (11, '理学系', '地球科学'), (12, '理学系', '物理学'),
    (20, '教育系', '教育系'), (21, '教育系', '理科教育');

INSERT INTO AiueoIndex (AiueoCode, GyouName, AiueoName) VALUES
    (1, 'あ行', 'あ'), (6, 'か行', 'か'), (11, 'さ行', 'さ'), (16, 'た行', 'た'), (20, 'た行', 'と'),
    (26, 'は行', 'は'), (30, 'は行', 'ほ');

INSERT INTO SakuinIndex (SakuinID, FirstLetter, DisplayName, SearchName1, SearchName2, SearchName3, SearchDate) VALUES
    (1, 'か', '火山', '火山', NULL, NULL, NULL),
    (2, 'か', '海洋の循環', '海洋', '循環', NULL, '2017/06/01 10:00:00'),
    (3, 'こ', '恒星', '恒星', NULL, NULL, NULL),
    (4, 'し', '震源', '震源', NULL, NULL, NULL),
    (5, 'ち', '地震波', '地震波', NULL, NULL, NULL);

INSERT INTO KeyIndex (KeyID, KeyWord, KeyDate) VALUES (1, '地震', '2017/06/01 10:00:00');

INSERT INTO YearSelect (Year, [Select]) VALUES (2016, 1), (2017, 1);
