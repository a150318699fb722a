-- Stand-in for the clinic's ORCA database (PostgreSQL): only the tables and columns that the
-- program queries, and a small sample. Dates are yyyyMMdd text, sryym is yyyyMM.
CREATE TABLE tbl_ptnum (ptid numeric PRIMARY KEY, ptnum character(20) NOT NULL);
CREATE TABLE tbl_ptinf (ptid numeric PRIMARY KEY, name varchar(50), kananame varchar(50), sex character(1),
    birthday character(8), home_post varchar(10), home_adrs varchar(100), home_banti varchar(100),
    home_tel1 varchar(15), setainusi varchar(50));
CREATE TABLE tbl_ptbyomei (ptid numeric, byomei varchar(100), sryymd character(8), tenkiymd character(8),
    tenkikbn character(1), syubyoflg character(1));
CREATE TABLE tbl_sryacct_main (ptid numeric, sryka character(2), sryym character(6), srykbn character(2),
    zainum numeric, hkncombi character(4), zaikaisu numeric,
    day_1 numeric DEFAULT 0, day_2 numeric DEFAULT 0, day_3 numeric DEFAULT 0, day_4 numeric DEFAULT 0, day_5 numeric DEFAULT 0, day_6 numeric DEFAULT 0, day_7 numeric DEFAULT 0, day_8 numeric DEFAULT 0, day_9 numeric DEFAULT 0, day_10 numeric DEFAULT 0, day_11 numeric DEFAULT 0, day_12 numeric DEFAULT 0, day_13 numeric DEFAULT 0, day_14 numeric DEFAULT 0, day_15 numeric DEFAULT 0, day_16 numeric DEFAULT 0, day_17 numeric DEFAULT 0, day_18 numeric DEFAULT 0, day_19 numeric DEFAULT 0, day_20 numeric DEFAULT 0, day_21 numeric DEFAULT 0, day_22 numeric DEFAULT 0, day_23 numeric DEFAULT 0, day_24 numeric DEFAULT 0, day_25 numeric DEFAULT 0, day_26 numeric DEFAULT 0, day_27 numeric DEFAULT 0, day_28 numeric DEFAULT 0, day_29 numeric DEFAULT 0, day_30 numeric DEFAULT 0, day_31 numeric DEFAULT 0);
CREATE TABLE tbl_sryact (ptid numeric, sryka character(2), sryym character(6), srykbn character(2), zainum numeric,
    srycd1 character(9), srysuryo1 numeric, srykaisu1 numeric, srycd2 character(9), srysuryo2 numeric, srykaisu2 numeric, srycd3 character(9), srysuryo3 numeric, srykaisu3 numeric, srycd4 character(9), srysuryo4 numeric, srykaisu4 numeric, srycd5 character(9), srysuryo5 numeric, srykaisu5 numeric);
CREATE TABLE tbl_tensu (srycd character(9) PRIMARY KEY, name varchar(100), taniname varchar(20));
CREATE TABLE tbl_syunou_main (ptid numeric, sryka character(2), sryymd character(8), skymoney numeric,
    nyukin_total numeric, denpjtikbn character(1));

-- One household sharing a home phone (head 山田 太郎, members 花子 and 一郎), and one other patient.
INSERT INTO tbl_ptnum VALUES (1, '00001'), (2, '00002'), (3, '00003'), (4, '00004');
INSERT INTO tbl_ptinf VALUES
 (1, '山田 太郎', 'ヤマダ タロウ', '1', '19650412', '100-0001', '東京都千代田区千代田', '1-1', '03-1111-2222', '山田 太郎'),
 (2, '山田 花子', 'ヤマダ ハナコ', '2', '19680701', '100-0001', '東京都千代田区千代田', '1-1', '03-1111-2222', '山田 太郎'),
 (3, '山田 一郎', 'ヤマダ イチロウ', '1', '19980315', '100-0001', '東京都千代田区千代田', '1-1', '03-1111-2222', '山田 太郎'),
 (4, '佐藤 次郎', 'サトウ ジロウ', '1', '19500101', '150-0001', '東京都渋谷区神宮前', '2-2', '03-3333-4444', '佐藤 次郎');
INSERT INTO tbl_syunou_main VALUES
 (1, '01', '20261102', 1500, 1500, '1'),
 (2, '01', '20261110', 3000, 1000, '1'),
 (2, '01', '20261201', 1200, 1200, '1'),
 (3, '01', '20261020', 800, 800, '1');
INSERT INTO tbl_ptbyomei VALUES
 (2, '高血圧症', '20250410', '', '', '1'),
 (2, '急性上気道炎', '20261110', '20261124', '1', '');
INSERT INTO tbl_tensu VALUES ('620000001', 'アムロジピン錠５ｍｇ', '錠'), ('620000002', 'カルボシステイン錠５００ｍｇ', '錠'), ('120001210', '処方料', '');
INSERT INTO tbl_sryacct_main (ptid, sryka, sryym, srykbn, zainum, hkncombi, zaikaisu, day_10) VALUES
 (2, '01', '202611', '21', 1, '0001', 28, 1),
 (2, '01', '202611', '21', 2, '0001', 7, 1);
INSERT INTO tbl_sryact (ptid, sryka, sryym, srykbn, zainum, srycd1, srysuryo1, srykaisu1, srycd2, srysuryo2, srykaisu2) VALUES
 (2, '01', '202611', '21', 1, '620000001', 1, 28, NULL, NULL, NULL),
 (2, '01', '202611', '21', 2, '620000002', 3, 7, '120001210', 1, 1);
