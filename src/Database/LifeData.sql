-- LifeData.mdb: the first book and every new book. The standard category set; INITIALIZE 0, so the
-- category choice (FormStartup) is shown when the book is first opened.
.read Schema.sql
.read CategoriesStandard.sql
.read Common.sql
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM, DATAN1) VALUES ('INITIALIZE', 0, '初期化', 0);
