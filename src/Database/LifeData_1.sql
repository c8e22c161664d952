-- LifeData_1.mdb: the standard category set, set up (INITIALIZE 1). Copied over a book by the
-- category choice (standard) and by the upgrade of an old book.
.read Schema.sql
.read CategoriesStandard.sql
.read Common.sql
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM, DATAN1) VALUES ('INITIALIZE', 0, '初期化', 1);
