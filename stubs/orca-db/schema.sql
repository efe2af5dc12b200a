-- Stand-in for the ORCA database: ORCA's tables as the program's SQL names them, with only the
-- columns that the program reads, and the departments, doctors, hospital and comment text that its
-- lookups read, in their plainest form. Dates are yyyymmdd text, sryym yyyymm.
CREATE TABLE tbl_ptnum (hospnum integer, ptid bigint, ptnum text);
CREATE TABLE tbl_ptinf (hospnum integer, ptid bigint, kananame text, name text, sex text, birthday text);
CREATE TABLE tbl_jyurrk (hospnum integer, ptid bigint, sryymd text, nyugaikbn text, sryka text, hkncombinum text,
    drcd text, srykbn1 text, srykbn2 text, srykbn3 text, srykbn4 text);
CREATE TABLE tbl_hkncombi (hospnum integer, ptid bigint, hkncombinum integer, hknid integer, koh1id integer, koh2id integer,
    hknnum text);
CREATE TABLE tbl_pthkninf (hospnum integer, ptid bigint, hknid integer, hknjanum text, honkzkkbn text, kigo text, num text,
    hojokbn text);
CREATE TABLE tbl_ptkohinf (hospnum integer, ptid bigint, kohid integer, ftnjanum text, jkysnum text);
CREATE TABLE tbl_sryact (hospnum integer, ptid bigint, sryka text, nyugaikbn text, sryym text, zainum integer,
    rennum integer, srykbn text, srysyukbn text, termid text,
    srycd1 text, srycd2 text, srycd3 text, srycd4 text, srycd5 text,
    srysuryo1 numeric DEFAULT 0, srysuryo2 numeric DEFAULT 0, srysuryo3 numeric DEFAULT 0,
    srysuryo4 numeric DEFAULT 0, srysuryo5 numeric DEFAULT 0);
DO $$ BEGIN
    FOR i IN 1..31 LOOP
        EXECUTE format('ALTER TABLE tbl_sryact ADD COLUMN day_%s integer DEFAULT 0', i);
    END LOOP;
END $$;
CREATE TABLE tbl_sryacct_main (hospnum integer, ptid bigint, nyugaikbn text, zainum integer, hkncombi integer, drcd text);
CREATE TABLE tbl_tensu (srycd text, yukostymd text, yukoedymd text, name text, taniname text);
CREATE TABLE tbl_sryka (sryka text, name text);
CREATE TABLE tbl_doctor (drcd text, name text);
CREATE TABLE tbl_hospital (prefcd text, hospcd text, name text, zip text, address text, tel text);
CREATE TABLE tbl_srycmt (hospnum integer, ptid bigint, zainum integer, rennum integer, srycd text, comment text);
