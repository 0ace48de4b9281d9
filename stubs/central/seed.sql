-- Stand-in for the central update server's data: the source tables of database `suga` for three
-- releases, and database `cpm` (cs: per-site options, proupdate: applied releases).
-- Loaded by stubs/central/start-db.sh after it has created empty databases suga and cpm.
--
-- Releases and their source tables (what each step should leave is listed in db/local.sql's
-- last section and in the comments below):
--   V10081410  01 sugaDAdd sugad20250801          02 sugaNAdd sugan20250801
--   V10070060  01 hsugaDAdd hsugad20240101        02 hSugaNAdd hsugan20240101
--              03 hSugaUAdd hsugau20240101        04 sugaDAdd sugad20240101
--              05 sugaNAdd sugan20240101          06-09 sugaUAdd sugau20240101_I .. _IV
--   V00010120  01 sugaNAdd sugan20180804          02 npSugaChange sugau20180801 (su_code LIKE 'AR%')
-- Source layouts follow the release's time: 2025 tables carry every column the loaders read,
-- 2024 tables have no su_ydanga / su_child, 2018 tables also lack su_np, su_hemo, su_neuro,
-- su_sub and su_sbunryu (the loaders test for those, or skip them for old versions).

SET NAMES utf8mb4;

USE suga;

-- 2025 layout: everything sugaReadFromRd / sugaNAdd / sugaUAdd / hSuga*Add read.
CREATE TABLE sugan20250801 (
  su_code      VARCHAR(20)  NOT NULL,
  su_ymd       VARCHAR(8)   NOT NULL,
  su_bunryu    VARCHAR(255) NOT NULL DEFAULT '',
  su_kormyung  VARCHAR(255) NOT NULL DEFAULT '',
  su_engmyung  VARCHAR(255) NOT NULL DEFAULT '',
  su_gasan     VARCHAR(10)  NOT NULL DEFAULT '1',
  su_susul     VARCHAR(10)  NOT NULL DEFAULT '0',
  su_ldanga    DOUBLE       NOT NULL DEFAULT 0,
  su_danga     DOUBLE       NOT NULL DEFAULT 0,
  su_ydanga    DOUBLE       NOT NULL DEFAULT 0,
  su_jumsu     DOUBLE       NOT NULL DEFAULT 0,
  su_sanmyung  VARCHAR(255) NOT NULL DEFAULT '',
  su_jang      VARCHAR(255) NOT NULL DEFAULT '',
  su_sub       VARCHAR(255) NOT NULL DEFAULT '',
  su_sbunryu   VARCHAR(255) NOT NULL DEFAULT '',
  su_hcode     VARCHAR(10)  NOT NULL DEFAULT '',
  su_mcode     VARCHAR(10)  NOT NULL DEFAULT '',
  su_gu        VARCHAR(10)  NOT NULL DEFAULT '1',
  su_multiple  VARCHAR(10)  NOT NULL DEFAULT '0',
  su_index     VARCHAR(10)  NOT NULL DEFAULT '0',
  su_gindex    VARCHAR(10)  NOT NULL DEFAULT '0',
  su_gonghyu   VARCHAR(10)  NOT NULL DEFAULT '0',
  su_simya     VARCHAR(10)  NOT NULL DEFAULT '0',
  su_nai       VARCHAR(10)  NOT NULL DEFAULT '0',
  su_noin      VARCHAR(10)  NOT NULL DEFAULT '0',
  su_ilban     VARCHAR(10)  NOT NULL DEFAULT '0',
  su_hyungbu   VARCHAR(10)  NOT NULL DEFAULT '0',
  su_sunghyung VARCHAR(10)  NOT NULL DEFAULT '0',
  su_neuro     VARCHAR(10)  NOT NULL DEFAULT '0',
  su_check     VARCHAR(10)  NOT NULL DEFAULT '0',
  su_ldrg      VARCHAR(10)  NOT NULL DEFAULT '0',
  su_wdrg      VARCHAR(10)  NOT NULL DEFAULT '0',
  su_change    VARCHAR(10)  NOT NULL DEFAULT '0',
  su_er        VARCHAR(10)  NOT NULL DEFAULT '0',
  su_drg       VARCHAR(10)  NOT NULL DEFAULT '0',
  su_notjabo   VARCHAR(10)  NOT NULL DEFAULT '0',
  su_quality   VARCHAR(10)  NOT NULL DEFAULT '0',
  su_hmchange  VARCHAR(10)  NOT NULL DEFAULT '0',
  su_xray      VARCHAR(10)  NOT NULL DEFAULT '0',
  su_spcode    VARCHAR(10)  NOT NULL DEFAULT '',
  su_np        VARCHAR(10)  NOT NULL DEFAULT '0',
  su_hemo      VARCHAR(10)  NOT NULL DEFAULT '0',
  su_child     VARCHAR(10)  NOT NULL DEFAULT '0',
  PRIMARY KEY (su_code, su_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- 2024 layout.
CREATE TABLE sugan20240101 LIKE sugan20250801;
ALTER TABLE sugan20240101 DROP COLUMN su_ydanga, DROP COLUMN su_child;
CREATE TABLE sugau20240101_I   LIKE sugan20240101;
CREATE TABLE sugau20240101_II  LIKE sugan20240101;
CREATE TABLE sugau20240101_III LIKE sugan20240101;
CREATE TABLE sugau20240101_IV  LIKE sugan20240101;
CREATE TABLE hsugan20240101    LIKE sugan20240101;
CREATE TABLE hsugau20240101    LIKE sugan20240101;

-- 2018 layout.
CREATE TABLE sugan20180804 LIKE sugan20240101;
ALTER TABLE sugan20180804 DROP COLUMN su_np, DROP COLUMN su_hemo, DROP COLUMN su_neuro,
                          DROP COLUMN su_sub, DROP COLUMN su_sbunryu;
CREATE TABLE sugau20180801 LIKE sugan20180804;

-- Deletion / end-date tables (sugaDAdd, hsugaDAdd): su_delete '1' deletes the code, anything else
-- gives it the end date su_ymd; su_add '1' writes the notice "<date>부터 <su_bigo> 되었습니다.!"
-- into ys_etc7 of the linked items.
CREATE TABLE sugad20250801 (
  su_code     VARCHAR(20)  NOT NULL,
  su_ymd      VARCHAR(8)   NOT NULL,
  su_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  su_bigo     VARCHAR(60)  NOT NULL DEFAULT '',
  su_add      VARCHAR(1)   NOT NULL DEFAULT '0',
  su_delete   VARCHAR(1)   NOT NULL DEFAULT '0',
  PRIMARY KEY (su_code, su_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE sugad20240101  LIKE sugad20250801;
CREATE TABLE hsugad20240101 LIKE sugad20250801;

-- ------------------------------------------------------------ V10081410 (2025-08-01)
-- Clinic prices (WSREC.Local <> "M" takes su_ldanga; "M" takes su_danga). Factors: jb x1.1, il x1.3.
-- AH201: jumsu 0 -> ys_etc4 '1', jk 23450 / 25795 / 30485, ys_etc3 '000000000000000001'
-- B5101: jk 150.2 / 165.22 / 195.26, ys_etc3 '000000000000000001'
-- B5103: gindex '1' -> item code IB5103 (jk_ycode B5103), jk 40.5 / 44.55 / 52.65
-- C5102: su_index '1' -> suga row only, no item
INSERT INTO sugan20250801 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode, su_index, su_gindex) VALUES
  ('AH201', '20250801', '가-28',  '심층진찰료(시범사업)',         'In-depth consultation (pilot)',     23450, 25120,   0,    '제1장', '제1절', '기본진찰료', '01', '01', '0', '0'),
  ('B5101', '20250801', '누-510', '연속혈당측정(신설)',           'Continuous glucose monitoring',     14000, 13000, 150.2,  '제2장', '제2절', '검체검사',   '04', '01', '0', '0'),
  ('B5103', '20250801', '누-510', '연속혈당측정-기기부착(신설)',  'CGM sensor attachment',              3800,  3500,  40.5,  '제2장', '제2절', '검체검사',   '04', '01', '0', '1'),
  ('C5102', '20250801', '누-510', '연속혈당측정-판독(신설)',      'CGM reading',                        5000,  4800,  60.1,  '제2장', '제2절', '검체검사',   '04', '01', '1', '0');

-- C3811: suga/ys/yj end date 20250801, ys_etc7 '2025년 08월 01일부터 삭제 되었습니다.!'
-- E6541: suga, ys, jk, yj rows deleted.  F6210: not at the site, nothing happens.
INSERT INTO sugad20250801 (su_code, su_ymd, su_kormyung, su_bigo, su_add, su_delete) VALUES
  ('C3811', '20250801', '알부민(구법)',        '삭제', '1', '0'),
  ('E6541', '20250801', '복부초음파(구)',      '삭제', '0', '1'),
  ('F6210', '20250801', '(이 기관에 없는 코드)', '삭제', '1', '0');

-- ------------------------------------------------------------ V10070060 (2024-01-01)
-- D2211 end date 20240101 with notice '2024년 01월 01일부터 삭제 되었습니다.!'; D2212 deleted; D2299 absent.
INSERT INTO sugad20240101 (su_code, su_ymd, su_kormyung, su_bigo, su_add, su_delete) VALUES
  ('D2211', '20240101', '혈액가스분석(구)',      '삭제', '1', '0'),
  ('D2212', '20240101', '혈액가스분석-정맥(구)', '삭제', '0', '1'),
  ('D2299', '20240101', '(이 기관에 없는 코드)', '삭제', '0', '0');

-- AL101: jumsu 0 -> ys_etc4 '1', jk 35000 / 38500 / 45500; AL102: jk 210.4 / 231.44 / 273.52;
-- AL103: su_index '1', suga row only.
INSERT INTO sugan20240101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode, su_index) VALUES
  ('AL101', '20240101', '가-29', '재택의료 환자관리료',        'Home care management',        35000, 33000,   0,   '제1장', '제1절', '기본진찰료', '01', '01', '0'),
  ('AL102', '20240101', '가-29', '재택의료 방문진료료',        'Home visit consultation',     15000, 14000, 210.4, '제1장', '제1절', '기본진찰료', '01', '01', '0'),
  ('AL103', '20240101', '가-29', '재택의료 교육상담료(참고)',  'Home care counselling',        9000,  8500, 120.0, '제1장', '제1절', '기본진찰료', '01', '01', '1');

-- sugaUAdd rebuilds ys/jk/yj of every row through newSugaAdd (REPLACE), dated su_ymd.
-- AA157 (existing): new jk AA157/20240101 25.6 / 28.16 / 33.28, jk AA157/20230101 stays, yj -> 25.6, 20240101
-- AA158 (new): jk 31.2 / 34.32 / 40.56.  AA159: su_index '1', suga row only.
INSERT INTO sugau20240101_I (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode, su_index) VALUES
  ('AA157', '20240101', '가-1', '외래관리료',        'Outpatient care fee',         1880, 1760, 25.6, '제1장', '제1절', '외래관리료', '01', '01', '0'),
  ('AA158', '20240101', '가-1', '외래관리료(야간)',  'Outpatient care fee (night)', 2290, 2140, 31.2, '제1장', '제1절', '외래관리료', '01', '01', '0'),
  ('AA159', '20240101', '가-1', '외래관리료(참고)',  'Outpatient care fee (ref.)',  1880, 1760, 25.6, '제1장', '제1절', '외래관리료', '01', '01', '1');
-- B0011 55.5 / 61.05 / 72.15   B0012 60 / 66 / 78
INSERT INTO sugau20240101_II (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('B0011', '20240101', '누-1', '일반혈액검사(CBC)', 'Complete blood count', 4200, 3900, 55.5, '제2장', '04', '01'),
  ('B0012', '20240101', '누-1', '혈색소',            'Hemoglobin',           4500, 4200, 60.0, '제2장', '04', '01');
-- C0011 12.5 / 13.75 / 16.25   C0012 20 / 22 / 26
INSERT INTO sugau20240101_III (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('C0011', '20240101', '누-2', '요검사(일반)',  'Urinalysis',      950,  880, 12.5, '제2장', '04', '01'),
  ('C0012', '20240101', '누-2', '요침사현미경',  'Urine sediment', 1520, 1410, 20.0, '제2장', '04', '01');
-- D0011 80 / 88 / 104   D0012 90 / 99 / 117
INSERT INTO sugau20240101_IV (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('D0011', '20240101', '누-3', '간기능검사(AST)', 'AST', 6100, 5700, 80.0, '제2장', '04', '01'),
  ('D0012', '20240101', '누-3', '간기능검사(ALT)', 'ALT', 6800, 6400, 90.0, '제2장', '04', '01');

-- Korean medicine (rows visible only on a site with Korean medicine). Item codes: the fee code
-- zero-padded to eight digits, or "I" + code when su_gindex is '1'.
-- 40030: hsuga/hys/hyj end date 20240101, hys.ys_etc7 '2024년 01월 01일부터 삭제 되었습니다.!'
-- 40031: hsuga, hys, hjk, hyj rows (00040031) deleted.
INSERT INTO hsugad20240101 (su_code, su_ymd, su_kormyung, su_bigo, su_add, su_delete) VALUES
  ('40030', '20240101', '안와내침술(구)', '삭제', '1', '0'),
  ('40031', '20240101', '비강내침술(구)', '삭제', '0', '1');

-- 40701: hys 00040701 (ys_etc3 '00000000'), hjk 88.4 / 97.24 / 114.92, jk_xraycheck 'N'
-- 40702: su_gindex '1' -> hys I40702 (ys_etc3 '00000100'), hjk 45 / 49.5 / 58.5
-- 40703: su_index '1' -> hsuga row only
INSERT INTO hsugan20240101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode, su_index, su_gindex) VALUES
  ('40701', '20240101', '한-7', '약침술(신설)',         'Pharmacopuncture',          88.4, '제2장', '제8절', '침술', '10', '10', '0', '0'),
  ('40702', '20240101', '한-7', '약침술-경혈(신설)',    'Pharmacopuncture, point',   45.0, '제2장', '제8절', '침술', '10', '10', '0', '1'),
  ('40703', '20240101', '한-7', '약침술-참고(신설)',    'Pharmacopuncture (ref.)',   30.0, '제2장', '제8절', '침술', '10', '10', '1', '0');

-- 40011 (existing item 00040011): new hjk 00040011/20240101 125.3 / 137.83 / 162.89, hyj -> 125.3, 20240101
-- 40012 (no item yet): hys 00040012, hjk 70 / 77 / 91.   40013: su_index '1', hsuga row only.
INSERT INTO hsugau20240101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode, su_index) VALUES
  ('40011', '20240101', '한-1', '침술-1부위',   'Acupuncture, 1 site',  125.3, '제2장', '제8절', '침술', '10', '10', '0'),
  ('40012', '20240101', '한-1', '침술-2부위',   'Acupuncture, 2 sites',  70.0, '제2장', '제8절', '침술', '10', '10', '0'),
  ('40013', '20240101', '한-1', '침술-참고',    'Acupuncture (ref.)',    10.0, '제2장', '제8절', '침술', '10', '10', '1');

-- ------------------------------------------------------------ V00010120 (2018-08-01)
-- AH101 950.2 / 1045.22 / 1235.26   AH102 1200 / 1320 / 1560   AH103: su_index '1', suga row only
INSERT INTO sugan20180804 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode, su_index) VALUES
  ('AH101', '20180801', '가-27', '호스피스 관리료',        'Hospice care',              72000, 69000,  950.2, '제1장', '01', '01', '0'),
  ('AH102', '20180801', '가-27', '호스피스 임종관리료',    'Hospice end-of-life care',  91000, 88000, 1200.0, '제1장', '01', '01', '0'),
  ('AH103', '20180801', '가-27', '호스피스 상담료(참고)',  'Hospice counselling',       15000, 14000,  200.0, '제1장', '01', '01', '1');

-- npSugaChange reads only su_code LIKE 'AR%': AR101 (ys_etc4 '1') -> ys_etc4 '0', jk AR101/20180101
-- 14700 / 16170 / 19110 divided by ZZZ92114's 73.5 = 200 / 220 / 260 (yj keeps 14700, see report);
-- AR102 (ys_etc4 '0') untouched; AA157 skipped by the filter.
INSERT INTO sugau20180801 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('AR101', '20180801', '아-1', '개인정신치료(지지요법)', 'Supportive psychotherapy', 15100, 15100,  0,   '제2장', '01', '01'),
  ('AR102', '20180801', '아-1', '개인정신치료(집중요법)', 'Intensive psychotherapy',  22100, 22100,  0,   '제2장', '01', '01'),
  ('AA157', '20180801', '가-1', '외래관리료',             'Outpatient care fee',       1650,  1550, 22.1, '제1장', '01', '01');

-- ------------------------------------------------------------ cpm

USE cpm;

-- Per-site options (hospitalOptionSeek: cs_gubun '001', cs_code = care institution number;
-- cs_etc20 '1' = bigupDangaChange, cs_etc21 '1' = notNameChange).
CREATE TABLE cs (
  cs_gubun VARCHAR(3)   NOT NULL,
  cs_code  VARCHAR(20)  NOT NULL,
  cs_myung VARCHAR(255) NOT NULL DEFAULT '',
  cs_etc20 VARCHAR(10)  NOT NULL DEFAULT '0',
  cs_etc21 VARCHAR(10)  NOT NULL DEFAULT '0',
  PRIMARY KEY (cs_gubun, cs_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO cs (cs_gubun, cs_code, cs_myung, cs_etc20, cs_etc21) VALUES
  ('001', '12345678', '새봄내과의원', '0', '0');

-- Applied releases (updateVersionSave: REPLACE INTO proupdate VALUES with 9 values: care
-- institution number, business number, yyyyMMddHHmmss, release, release, four blanks).
-- The key makes a second save of the same site and release overwrite the first.
CREATE TABLE proupdate (
  pu_yoyangno   VARCHAR(20)  NOT NULL,
  pu_saupno     VARCHAR(20)  NOT NULL DEFAULT '',
  pu_datetime   VARCHAR(14)  NOT NULL DEFAULT '',
  pu_version    VARCHAR(20)  NOT NULL,
  pu_newversion VARCHAR(20)  NOT NULL DEFAULT '',
  pu_etc1       VARCHAR(255) NOT NULL DEFAULT '',
  pu_etc2       VARCHAR(255) NOT NULL DEFAULT '',
  pu_etc3       VARCHAR(255) NOT NULL DEFAULT '',
  pu_etc4       VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (pu_yoyangno, pu_version)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
