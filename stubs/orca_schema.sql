-- 代替: ORCA のデータベースの、frmMain の検索が使う表と列だけのスキーマ。日付は yyyyMMdd の文字列。
CREATE TABLE IF NOT EXISTS tbl_ptnum (
    hospnum integer NOT NULL,
    ptid bigint NOT NULL,
    ptnum varchar(20) NOT NULL
);
CREATE TABLE IF NOT EXISTS tbl_ptinf (
    hospnum integer NOT NULL,
    ptid bigint NOT NULL,
    kananame varchar(100),
    name varchar(100),
    sex varchar(1),
    birthday varchar(8),
    keitai_tel varchar(15),
    home_tel1 varchar(15)
);
CREATE TABLE IF NOT EXISTS tbl_jyurrk (
    hospnum integer NOT NULL,
    ptid bigint NOT NULL,
    sryymd varchar(8) NOT NULL,
    hkncombinum varchar(4),
    hknkbn varchar(1)
);
CREATE TABLE IF NOT EXISTS tbl_hkncombi (
    ptid bigint NOT NULL,
    hkncombinum integer NOT NULL,
    hknid integer NOT NULL
);
CREATE TABLE IF NOT EXISTS tbl_pthkninf (
    ptid bigint NOT NULL,
    hknid integer NOT NULL,
    hknjanum varchar(8),
    kigo varchar(80),
    num varchar(80),
    kakuninymd varchar(8)
);
