-- The example's rows (company 1), loaded by stubs/db.sh after the schema.
SET NAMES utf8mb4;
INSERT INTO TENPO (KAISYA, CD, NM) VALUES (1, 1, '本店'), (1, 2, '駅前店'), (1, 3, '港町店'), (1, 5, '山手店');
INSERT INTO TENPO_SCD (KAISYA, CD, NM) VALUES (1, 1, '本店'), (1, 2, '駅前店');
INSERT INTO DBNRI (KAISYA, CD, NM) VALUES (1, 1, '衣料'), (1, 2, '食品');
INSERT INTO BUNRI (KAISYA, CD, NM, DBNRI) VALUES (1, 10, '紳士服', 1), (1, 11, '婦人服', 1), (1, 20, '生鮮', 2), (1, 21, '菓子', 2);
INSERT INTO BUMON (KAISYA, CD, NM, BUNRI) VALUES (1, 101, 'スーツ', 10), (1, 102, 'シャツ', 10), (1, 111, 'ワンピース', 11), (1, 201, '青果', 20), (1, 211, '洋菓子', 21);
INSERT INTO SIIRE (KAISYA, CD, NM, TYOAI) VALUES (1, 100, '東京商事', 1), (1, 200, '大阪物産', 0), (1, 300, '名古屋繊維', 0);
INSERT INTO MAKER (KAISYA, CD, NM, GRP) VALUES (1, 10, '山田縫製', 1), (1, 20, '川崎製菓', 2), (1, 30, '北海食品', 2);
INSERT INTO TANTO (KAISYA, CD, NM, PASSWORD) VALUES (1, 1, '山田 太郎', 0), (1, 2, '佐藤 花子', 1234), (1, 3, '鈴木 一郎', 0);
INSERT INTO SYOHN (KAISYA, CD, NM, SIIRE, MAKER, HINBAN, BUNRI, BUMON, TENPO) VALUES
  (1, 4901234567894, 'ウールスーツ', 100, 10, 'A-100', 10, 101, 1),
  (1, 4901234567900, 'ボタンダウンシャツ', 100, 10, 'A-200', 10, 102, 1),
  (1, 4901234567917, '花柄ワンピース', 300, 10, 'B-100', 11, 111, 2),
  (1, 4901234567924, 'りんご', 200, 30, 'F-001', 20, 201, 1),
  (1, 4901234567931, 'チーズケーキ', 200, 20, 'C-010', 21, 211, 3);
INSERT INTO KMF (KAISYA, CD, NM) VALUES (1, 1001, '青木商店'), (1, 1002, '井上工務店'), (1, 1003, '上田医院');
INSERT INTO CLASS (KAISYA, CD, NM) VALUES (1, 1, '一般'), (1, 2, '会員'), (1, 3, '社員');
INSERT INTO REGMF (KAISYA, TENPO, CD, NM) VALUES (1, 1, 1, '本店１号機'), (1, 1, 2, '本店２号機'), (1, 2, 1, '駅前１号機');
INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1, VALUE2) VALUES
  (1, 3, 1, '春', 0, 0), (1, 3, 2, '夏', 0, 0), (1, 3, 3, '秋', 0, 0), (1, 3, 4, '冬', 0, 0),
  (1, 6, 1, 'Ｓ', 0, 0), (1, 6, 2, 'Ｍ', 0, 0), (1, 6, 3, 'Ｌ', 0, 0),
  (1, 7, 1, '現金', 0, 0), (1, 7, 2, 'クレジット', 0, 0), (1, 7, 3, '商品券', 0, 0),
  (1, 8, 1, '白', 0, 0), (1, 8, 2, '黒', 0, 0), (1, 8, 3, '紺', 0, 0),
  (1, 36, 1, '衣料メーカー', 0, 0), (1, 36, 2, '食品メーカー', 0, 0);
INSERT INTO SYSTM (KAISYA, HAJIME, SIME) VALUES (1, 4, 20);
