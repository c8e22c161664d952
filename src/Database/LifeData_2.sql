-- LifeData_2.mdb: the survey-style category set, set up (INITIALIZE 1). Copied over a book by the
-- category choice (survey-style).
.read Schema.sql
.read CategoriesSurvey.sql
.read Common.sql
INSERT INTO MSTGENERAL (GENERALCODE, KBNID, KBNNM, DATAN1) VALUES ('INITIALIZE', 0, '初期化', 1);
