-- Sample rows for the example.
INSERT INTO M_10_顧客 VALUES (1, '山田 太郎', 'ﾔﾏﾀﾞ ﾀﾛｳ', 0, 0), (2, '佐藤 花子', 'ｻﾄｳ ﾊﾅｺ', 0, 0), (3, '伊藤 一郎', 'ｲﾄｳ ｲﾁﾛｳ', NULL, NULL);
INSERT INTO M_11_PET VALUES (1, 'ポチ', 'ﾎﾟﾁ', 1, 0, 0), (1, 'タマ', 'ﾀﾏ', 2, 0, 0), (2, 'モモ', 'ﾓﾓ', 1, 0, 0);
INSERT INTO M_02_ITEM VALUES ('CRM_PETTYPE', 1, '犬', '犬', 0, 0, 0), ('CRM_PETTYPE', 2, '猫', '猫', 0, 0, 0),
    ('COLOR', 1, '白', 'W', 0, 0, 0), ('COLOR', 2, '黒', 'B', 0, 0, 0), ('COLOR', 3, '茶', 'BR', 0, 0, 0);
INSERT INTO M_20_商品 VALUES (101, 'シャンプー', 'SP', 3000, 1, 0, 0), (102, 'カット', 'CT', 5000, 2, 0, 0), (103, '宿泊', 'ST', 8000, 3, 0, 0);
INSERT INTO M_09_担当者 VALUES (1, '鈴木 次郎', '鈴木', 0, 0), (2, '高橋 三郎', '高橋', 0, 0);
