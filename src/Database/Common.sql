-- The starting rows that every template book has (read by LifeData*.sql after the schema and the
-- category set): settings, lists, currencies and rates, the cash account, the transfer categories,
-- and the "(その他)" sub-item of every income and expense category.

-- 汎用マスタ: バージョン・ツールバー
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM, DATAN1) VALUES
    ('VERSION', 0, 'バージョン', 7),
    ('TOOLBAR', 0, 'ツールバー', 1);

-- 汎用マスタ: オプション (301-322 are indices into garrColorList, 0-139)
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM, DATAN1) VALUES
    ('OPTION', 101, '標準口座', 1),
    ('OPTION', 102, '内訳デフォルト選択', 1),
    ('OPTION', 103, '内訳選択アクション', 1),
    ('OPTION', 201, '年度開始月', 1),
    ('OPTION', 202, '月度開始日', 1),
    ('OPTION', 203, '週初め', 1),
    ('OPTION', 204, '移動資産金額の表示', 1),
    ('OPTION', 205, '移動資産金額の集計', 1),
    ('OPTION', 301, '色：前残・残高', 101),
    ('OPTION', 302, '色：収入計', 63),
    ('OPTION', 303, '色：収入費目', 95),
    ('OPTION', 304, '色：収入内訳', 139),
    ('OPTION', 305, '色：移動入金', 65),
    ('OPTION', 306, '色：移動入金元', 97),
    ('OPTION', 307, '色：支出計', 121),
    ('OPTION', 308, '色：支出費目', 130),
    ('OPTION', 309, '色：支出内訳', 139),
    ('OPTION', 310, '色：移動出金', 126),
    ('OPTION', 311, '色：移動出金先', 132),
    ('OPTION', 312, '色：損益', 133),
    ('OPTION', 321, '色：選択列', 107),
    ('OPTION', 322, '色：クレジット行', 88);

-- 汎用マスタ: 選択リスト (KBNID = value, KBNNM = label)
WITH RECURSIVE N(I) AS (SELECT 1 UNION ALL SELECT I + 1 FROM N WHERE I < 31)
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM)
    SELECT 'MONTH', I, I || '月' FROM N WHERE I <= 12
    UNION ALL SELECT 'DAY', I, I || '日' FROM N
    UNION ALL SELECT 'DAY', 99, '末日';

INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM) VALUES
    ('WEEK', 1, '日曜日'), ('WEEK', 2, '月曜日'), ('WEEK', 3, '火曜日'), ('WEEK', 4, '水曜日'),
    ('WEEK', 5, '木曜日'), ('WEEK', 6, '金曜日'), ('WEEK', 7, '土曜日'),
    ('MOVESHOWFLAG', 0, '表示しない'), ('MOVESHOWFLAG', 1, '表示する'),
    ('MOVESUMSHOWFLAG', 0, '集計しない'), ('MOVESUMSHOWFLAG', 1, '集計する'),
    ('ACCOUNTKBN', 10, '現金'), ('ACCOUNTKBN', 20, '銀行口座'), ('ACCOUNTKBN', 30, 'カード口座'), ('ACCOUNTKBN', 40, '立替口座'),
    ('DEBITMONTH', 0, '当月'), ('DEBITMONTH', 1, '翌月'), ('DEBITMONTH', 2, '翌々月'),
    ('HOLIDAYKBN', 1, '移動しない'), ('HOLIDAYKBN', 2, '前日にずらす'), ('HOLIDAYKBN', 3, '翌日にずらす'),
    ('CURRENCYID', 0, '日本円'), ('CURRENCYID', 1, '米ドル'), ('CURRENCYID', 2, 'ユーロ'),
    ('CURRENCYID', 3, '英ポンド'), ('CURRENCYID', 4, 'カナダドル'), ('CURRENCYID', 5, '豪ドル'),
    ('CURRENCYID', 6, 'ＮＺドル'), ('CURRENCYID', 7, 'スイスフラン'), ('CURRENCYID', 8, '香港ドル');

-- 汎用マスタ: 画面の表示位置 (only ever updated, so the rows must exist; 0 = not yet saved)
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM)
    SELECT F.NM, K.ID, K.NM
    FROM (SELECT 'FormMain' AS NM UNION ALL SELECT 'FormBudget' UNION ALL SELECT 'FormReport' UNION ALL SELECT 'FormSchedule') AS F,
         (SELECT 100 AS ID, '表示状態' AS NM UNION ALL SELECT 110, '左位置' UNION ALL SELECT 120, '上位置'
          UNION ALL SELECT 130, '幅' UNION ALL SELECT 140, '高さ') AS K;
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM) VALUES ('FormMain', 210, '分割バーの位置');

-- 為替レート: the first rate of each currency (yen per unit), in force from 0100-01-01
INSERT INTO TRNCURRENCY (CURRENCYID, APPLICATIONDATE, RATE) VALUES
    (0, '0100-01-01 00:00:00', 1), (1, '0100-01-01 00:00:00', 108.45), (2, '0100-01-01 00:00:00', 159.89),
    (3, '0100-01-01 00:00:00', 213.75), (4, '0100-01-01 00:00:00', 108.06), (5, '0100-01-01 00:00:00', 94.45),
    (6, '0100-01-01 00:00:00', 83.19), (7, '0100-01-01 00:00:00', 97.87), (8, '0100-01-01 00:00:00', 14.04);

-- 口座: 現金 (OPTION 101 points at it)
INSERT INTO MSTACCOUNT (ID, ACCOUNTNM, ACCOUNTKBN, SHOWKBN, SHOWORDER, COMMENT, CHARTFLAG) VALUES (1, '現金', 10, 0, 1, '', 1);
INSERT INTO MSTASSETS (ID, ACCOUNTID, ASSETSNM, ASSETSKBN, CURRENCYID, QUANTITY, AMOUNT, STOCKCODE, SHOWKBN, SHOWORDER,
    CLOSEDAY, DEBITACCOUNTID, DEBITMONTH, DEBITDAY, HOLIDAYKBN, AUTOINPUTKBN, COMMENT)
    VALUES (1, 1, '現金', 10, 0, 0, 0, '', 0, 1, 1, 0, 0, 1, 1, 0, '');

-- 振替の費目 (one of kind 20 and one of kind 60) with the cash account's sub-item under each
INSERT INTO MSTITEM1 (ITEM1NM, BALANCEKBN, SHOWORDER) VALUES ('移動入金', 20, 1), ('移動出金', 60, 1);
INSERT INTO MSTITEM2 (ITEM1ID, ITEM2ID, ITEM2NM, ACCOUNT, SHOWORDER)
    SELECT ID, 1, '現金', 1, 1 FROM MSTITEM1 WHERE BALANCEKBN IN (20, 60);

-- 内訳 "(その他)" (ITEM2ID 0) of every income and expense category
INSERT INTO MSTITEM2 (ITEM1ID, ITEM2ID, ITEM2NM, ACCOUNT, SHOWORDER)
    SELECT ID, 0, '(その他)', 0, 0 FROM MSTITEM1 WHERE BALANCEKBN IN (10, 50);
