-- PBMS database (Bankdat.mdb): the tables, the views and the seed rows that the program's SQL reads.
-- Every value is text but the INDEX numbers. Make it with: sqlite3 Bankdat.mdb < Bankdat.sql
CREATE TABLE T_DatPassBook (SHIMEIID TEXT, GINKOID TEXT, KOUZAID TEXT, YOKINID TEXT, KOUZABANGO TEXT, YOKINYMD TEXT,
    RIRITU TEXT, FUKURIID TEXT, YOKINGAKU TEXT, BIKOU TEXT, MANKIYMD TEXT, SAKUJYOFLG TEXT, [INDEX] INTEGER PRIMARY KEY);
CREATE TABLE T_DatPassBook_TEMP (SHIMEIID TEXT, GINKOID TEXT, KOUZAID TEXT, YOKINID TEXT, KOUZABANGO TEXT, YOKINYMD TEXT,
    RIRITU TEXT, FUKURIID TEXT, YOKINGAKU TEXT, BIKOU TEXT, MANKIYMD TEXT, SAKUJYOFLG TEXT, [INDEX] INTEGER PRIMARY KEY);
CREATE TABLE T_DatKinri (GINKOID TEXT, YYYYMMDD TEXT, KOUZAID TEXT, YOKINID TEXT, RIRITU TEXT, SHIMEIID TEXT,
    KOUZABANGO TEXT, SAKUJYOFLG TEXT, [INDEX] INTEGER PRIMARY KEY);
CREATE TABLE T_DatKinri_TEMP (GINKOID TEXT, YYYYMMDD TEXT, KOUZAID TEXT, YOKINID TEXT, RIRITU TEXT, SHIMEIID TEXT,
    KOUZABANGO TEXT, SAKUJYOFLG TEXT, [INDEX] INTEGER PRIMARY KEY);
CREATE TABLE W_DatPassBook ([INDEX] INTEGER PRIMARY KEY, SHIMEI TEXT, GINKO TEXT, KOUZA TEXT, YOKIN TEXT, KOUZABANGO TEXT,
    YOKINYMD TEXT, RIRITU TEXT, FUKURI TEXT, YOKINGAKU TEXT, BIKOU TEXT);

CREATE TABLE T_MstShimei (SHIMEIID TEXT, SHIMEI TEXT, SAKUJYOFLG TEXT);
CREATE TABLE T_MstGinko (GINKOID TEXT, GINKO TEXT, SYUBETUID TEXT, URL TEXT, KEYWORD01 TEXT, KEYWORD02 TEXT,
    KEYWORD03 TEXT, KEYWORD04 TEXT, KEYWORD05 TEXT, SAKUJYOFLG TEXT);
CREATE TABLE T_MstKouza (KOUZAID TEXT, KOUZA TEXT, SAKUJYOFLG TEXT);
-- KIKAN: the term as a unit (D, M or Y) and a count; GROUPTYPE 0 ordinary, 1 fixed term.
CREATE TABLE T_MstYokin (YOKINID TEXT, YOKIN TEXT, KIKAN TEXT, GROUPTYPE TEXT, SAKUJYOFLG TEXT);
CREATE TABLE T_MstFukuri (FUKURIID TEXT, FUKURI TEXT, SAKUJYOFLG TEXT);
CREATE TABLE T_MstSyubetu (SYUBETUID TEXT, SYUBETU TEXT, SAKUJYOFLG TEXT);
CREATE TABLE T_MstUserKey (USERKEY TEXT, USERNAME TEXT, SAKUJYOFLG TEXT);
-- The masters of the maintenance screen: code, name, table to update, table or view to list.
CREATE TABLE T_MstDbName (DBID TEXT, DBNAME TEXT, UPDTABLE TEXT, LISTTABLE TEXT);

CREATE VIEW Q_DatPassBook AS
    SELECT P.*, S.SHIMEI, G.GINKO, K.KOUZA, Y.YOKIN, F.FUKURI
    FROM T_DatPassBook P
    LEFT JOIN T_MstShimei S ON S.SHIMEIID = P.SHIMEIID
    LEFT JOIN T_MstGinko G ON G.GINKOID = P.GINKOID
    LEFT JOIN T_MstKouza K ON K.KOUZAID = P.KOUZAID
    LEFT JOIN T_MstYokin Y ON Y.YOKINID = P.YOKINID
    LEFT JOIN T_MstFukuri F ON F.FUKURIID = P.FUKURIID;
-- The bank master as the maintenance screen lists it: id, name, type id, type name, URL, keywords.
CREATE VIEW Q_MstGinko AS
    SELECT G.GINKOID, G.GINKO, G.SYUBETUID, S.SYUBETU, G.URL, G.KEYWORD03, G.KEYWORD04, G.KEYWORD05, G.SAKUJYOFLG
    FROM T_MstGinko G LEFT JOIN T_MstSyubetu S ON S.SYUBETUID = G.SYUBETUID;

INSERT INTO T_MstDbName VALUES
    ('0001', '金利データ', 'T_DatKinri', 'T_DatKinri'),
    ('0002', '通帳データ', 'T_DatPassBook', 'T_DatPassBook'),
    ('0003', 'ユーザーマスタ', 'T_MstUserKey', 'T_MstUserKey'),
    ('0004', '複利マスタ', 'T_MstFukuri', 'T_MstFukuri'),
    ('0005', '金融機関マスタ', 'T_MstGinko', 'Q_MstGinko'),
    ('0006', '口座種別マスタ', 'T_MstKouza', 'T_MstKouza'),
    ('0007', '氏名マスタ', 'T_MstShimei', 'T_MstShimei'),
    ('0008', '銀行種別マスタ', 'T_MstSyubetu', 'T_MstSyubetu'),
    ('0009', '預金年数マスタ', 'T_MstYokin', 'T_MstYokin');
INSERT INTO T_MstYokin VALUES
    ('0001', '普通預金', 'Y0', '0', '0'),
    ('0002', '1週間定期', 'D7', '1', '0'),
    ('0003', '1ヶ月定期', 'M1', '1', '0'),
    ('0004', '3ヶ月定期', 'M3', '1', '0'),
    ('0005', '6ヶ月定期', 'M6', '1', '0'),
    ('0006', '1年定期', 'Y1', '1', '0'),
    ('0007', '2年定期', 'Y2', '1', '0'),
    ('0008', '3年定期', 'Y3', '1', '0'),
    ('0009', '5年定期', 'Y5', '1', '0');
INSERT INTO T_MstFukuri VALUES ('0001', '単利', '0'), ('0002', '複利', '0');
INSERT INTO T_MstKouza VALUES ('0001', '普通', '0'), ('0002', '定期', '0'), ('0003', '貯蓄', '0');
INSERT INTO T_MstSyubetu VALUES
    ('0001', '都市銀行', '0'), ('0002', '地方銀行', '0'), ('0003', '信用金庫', '0'), ('0004', 'ゆうちょ銀行', '0'), ('0005', 'ネット銀行', '0');
INSERT INTO T_MstGinko (GINKOID, GINKO, SYUBETUID, SAKUJYOFLG) VALUES ('0001', 'ゆうちょ銀行', '0004', '0');
