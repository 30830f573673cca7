-- The estimate file the program ships (built into 123.sdfc beside Esekisan.exe by
-- Directory.Build.targets). DbinstChk reads its Ver table at start-up, and it is the file a new user
-- opens first; FileNew copies its masters (経費マスタ, the first 計算基準 row, 自社既定値, 単位, 備考,
-- 分類マスタ) into every new estimate file.
-- The tables are those File.Dbcreate makes through the ADOX stand-in (stubs/Adox.vb), with the same
-- declared types and keys. Booleans are 1/0; a DATETIME value is written as 'yyyy-MM-dd HH:mm:ss'
-- text, which Mono.Data.Sqlite reads back as DateTime. The file holds no estimates.

BEGIN;

CREATE TABLE "経費マスタ" (
    "Code" INTEGER PRIMARY KEY AUTOINCREMENT,
    "順番" INT,
    "分類コード" NVARCHAR(20),
    "経費名" NVARCHAR(50),
    "使用" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "掛率1" REAL,
    "掛率2" REAL,
    "掛率3" REAL,
    "計算基準" NVARCHAR(10),
    "原価使用" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE "計算基準" (
    "code" INTEGER PRIMARY KEY AUTOINCREMENT,
    "原価労務単価" REAL,
    "提出労務単価" REAL,
    "数量掛率" REAL,
    "単価掛率" REAL,
    "雑材消耗基準" REAL,
    "交通運搬費掛率" REAL,
    "諸経費" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "諸経費掛率" REAL,
    "消費税" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "消費税掛率" REAL,
    "掛率名1" NVARCHAR(50),
    "掛率名2" NVARCHAR(50),
    "掛率名3" NVARCHAR(50),
    "掛率1CHK" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "掛率2CHK" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "掛率3CHK" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "見積コード" NVARCHAR(15)
);

CREATE TABLE "見積マスタ" (
    "見積コード" NVARCHAR(15),
    "見積件名" NVARCHAR(100),
    "提出先" NVARCHAR(100),
    "担当者" NVARCHAR(50),
    "月日" DATETIME,
    "完了Chk1" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "備考1" NVARCHAR(100),
    "備考2" NVARCHAR(100),
    "備考3" NVARCHAR(100),
    "Memo1" NVARCHAR(255),
    "印刷月日" DATETIME,
    "ZeiFlg" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    PRIMARY KEY ("見積コード")
);

CREATE TABLE "工事項目マスタ" (
    "ID" INTEGER PRIMARY KEY AUTOINCREMENT,
    "工事項目コード" INT,
    "Node" NVARCHAR(50),
    "見積コード" NVARCHAR(15),
    "工事項目" NVARCHAR(100),
    "工事項目順番" INT,
    "完了Chk" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "数量" INT,
    "単位" NVARCHAR(50),
    "備考" NVARCHAR(50),
    "Adddate" DATETIME,
    "更新原価単価" REAL,
    "更新提出単価" REAL
);

CREATE TABLE "材料集計表" (
    "ID" INTEGER PRIMARY KEY AUTOINCREMENT,
    "見積コード" NVARCHAR(15),
    "工事項目コード" INT,
    "材料番号" INT,
    "分類コード" NVARCHAR(5),
    "材料名" NVARCHAR(60),
    "規格" NVARCHAR(60),
    "原価数量" REAL,
    "単位" NVARCHAR(60),
    "原価単価" REAL,
    "工量" REAL,
    "提出数量" REAL,
    "提出単価" REAL,
    "備考" NVARCHAR(255),
    "Chk" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE "自社既定値" (
    "ID" INTEGER PRIMARY KEY AUTOINCREMENT,
    "会社名" NVARCHAR(60),
    "住所1" NVARCHAR(60),
    "住所2" NVARCHAR(60),
    "住所3" NVARCHAR(60),
    "TEL" NVARCHAR(50),
    "FAX" NVARCHAR(50),
    "URL" NVARCHAR(50),
    "EMail" NVARCHAR(50),
    "代表者" NVARCHAR(50),
    "代表者種類" NVARCHAR(50),
    "備考" NVARCHAR(255),
    "印刷用紙" NVARCHAR(50),
    "区分1" NVARCHAR(50),
    "区分2" NVARCHAR(50),
    "Chk" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0
);

CREATE TABLE "単位" (
    "ID" INTEGER PRIMARY KEY AUTOINCREMENT,
    "単位" NVARCHAR(60)
);

CREATE TABLE "備考" (
    "ID" INTEGER PRIMARY KEY AUTOINCREMENT,
    "備考" NVARCHAR(60),
    "工量掛率" REAL,
    "単価掛率" REAL
);

CREATE TABLE "分類マスタ" (
    "分類コード" NVARCHAR(4),
    "分類名" NVARCHAR(60),
    "AutoCalcChk1" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "AutoCalcSuu1" REAL,
    "AutoCalcChk2" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "AutoCalcSuu2" REAL,
    "AutoCalcChk3" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "AutoCalcSuu3" REAL,
    "区分1" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "区分2" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "数量掛率" REAL,
    "単価掛率" REAL,
    "数量Chk" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    "単価Chk" BOOLEAN NOT NULL ON CONFLICT REPLACE DEFAULT 0,
    PRIMARY KEY ("分類コード")
);

CREATE TABLE "Ver" (
    "ID" INTEGER PRIMARY KEY AUTOINCREMENT,
    "Ver" NVARCHAR(10),
    "Name" NVARCHAR(60),
    "備考" NVARCHAR(60)
);

-- Expenses that AutoCalcKei turns into lines (those with 使用 = 1), in 分類コード, 順番 order. 計算基準:
-- A = 掛率1 × material total, B = 掛率1 × labour (労務単価 × man-hours), C/D = 掛率1 × the running
-- total of materials and the lines above (C rounded to [KeiBunrui] Keta, D to 1 yen), E = the fixed
-- amount 掛率3. The code is the category's code plus "A"; Utiwake_F's 諸経費の再計算 prices Z010A.
INSERT INTO "経費マスタ" ("Code", "順番", "分類コード", "経費名", "使用", "掛率1", "掛率2", "掛率3", "計算基準", "原価使用") VALUES
    (1, 1, 'C010A', '労務費', 1, 1.0, 0, 0, 'B', 1),
    (2, 1, 'D010A', '交通運搬費', 1, 0.02, 0, 0, 'A', 1),
    (3, 1, 'Z010A', '諸経費', 1, 0.1, 0, 0, 'C', 1);

-- The default rates, the row with 見積コード "*********": a new estimate gets a copy of it.
-- 労務単価 are yen per man-day; the 掛率 are factors (1.0 = as cost, 0.05 = 5 %).
INSERT INTO "計算基準" ("code", "原価労務単価", "提出労務単価", "数量掛率", "単価掛率", "雑材消耗基準", "交通運搬費掛率",
                        "諸経費", "諸経費掛率", "消費税", "消費税掛率", "掛率名1", "掛率名2", "掛率名3",
                        "掛率1CHK", "掛率2CHK", "掛率3CHK", "見積コード") VALUES
    (1, 20000, 25000, 1.0, 1.0, 0.05, 0.02, 1, 0.1, 1, 0.1, NULL, NULL, NULL, 0, 0, 0, '*********');

-- Units offered in the breakdown; the first is the default choice.
INSERT INTO "単位" ("ID", "単位") VALUES
    (1, '式'), (2, 'm'), (3, '個'), (4, '本'), (5, '台'), (6, '面'), (7, '組'), (8, '箇所'),
    (9, '枚'), (10, '巻'), (11, '人工');

-- Remarks. The first ten are the presets of 工事内容を変更 (Utiwake_F.Chgzaimode 0-9): 単価掛率
-- multiplies the submitted price (0 blanks the prices), 工量掛率 the man-hours (0 blanks them).
INSERT INTO "備考" ("ID", "備考", "工量掛率", "単価掛率") VALUES
    (1, '新設', 1.0, 1.0),
    (2, '支給', 1.0, 0),
    (3, '撤去', 0.4, 0),
    (4, '別途', 0, 0),
    (5, '移設', 1.4, 0),
    (6, '再使用', 1.0, 0),
    (7, '既設利用', 0, 0),
    (8, '材料のみ', 0, 1.0),
    (9, '夜間', 1.5, 1.0),
    (10, '撤去処分', 0.5, 0),
    (11, '同等品', 1.0, 1.0),
    (12, '指定品', 1.0, 1.0);

-- Categories. A = materials (the material master workbook's sheet 分類マスタ must hold the same codes
-- and names), with AutoCalcZai's accessory (AutoCalcChk1/Suu1, 同上付属品) and support material
-- (AutoCalcChk2/Suu2, 同上支持材) lines as a share of the category's total; B010 = sundry materials,
-- AutoCalcSuu1 its share; C and later = labour and other expenses, Z010 = overheads.
INSERT INTO "分類マスタ" ("分類コード", "分類名", "AutoCalcChk1", "AutoCalcSuu1", "AutoCalcChk2", "AutoCalcSuu2",
                          "AutoCalcChk3", "AutoCalcSuu3", "区分1", "区分2", "数量掛率", "単価掛率", "数量Chk", "単価Chk") VALUES
    ('A001', '電線', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A002', 'ケーブル', 0, 0, 1, 0.05, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A003', '電線管', 1, 0.1, 1, 0.05, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A004', 'ボックス類', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A005', '配線器具', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A006', '照明器具', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A007', '盤類', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A008', '弱電機器', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A009', '接地材料', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('A010', 'その他材料', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('B010', '雑材消耗品', 1, 0.05, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('C010', '労務費', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('D010', '運搬費', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('E010', 'その他経費', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0),
    ('Z010', '諸経費', 0, 0, 0, 0, 0, 0, 0, 0, 1.0, 1.0, 0, 0);

-- The data version VerChk requires.
INSERT INTO "Ver" ("ID", "Ver", "Name", "備考") VALUES (1, '2.2', 'Esekisan', NULL);

COMMIT;
