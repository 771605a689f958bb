-- Sample staff of two companies (1 and 2) for the example: one inactive, one deleted, one whose 担当者区分
-- has no item. Load after src/schema.sql.
INSERT INTO M_02_ITEM (ITEM区分, ITEMCD, 名称, 見出区分, 削除済FLG) VALUES
    ('CRM_TANTO', 1, '営業', 0, 0),
    ('CRM_TANTO', 2, '技術', 0, NULL),
    ('CRM_TANTO', 0, '担当者区分', 1, 0);

INSERT INTO M_09_担当者 (会社CD, 担当者CD, 担当者名, 略称, 担当者区分, 有効FLG, 削除済FLG) VALUES
    (1, 101, '山田 太郎', '山田', 1, 0, 0),
    (1, 102, '鈴木 花子', '鈴木', 2, 0, NULL),
    (1, 103, '佐藤 次郎', '佐藤', 1, 1, 0),
    (1, 104, '田中 三郎', '田中', 2, 0, 1),
    (1, 105, '高橋 四郎', '高橋', 9, NULL, 0),
    (2, 201, '伊藤 五郎', '伊藤', 1, 0, 0);
