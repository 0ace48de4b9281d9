-- Stand-in for the central update server: source tables of the fee options, classes and English
-- names. Loaded by stubs/central/start-db.sh after seed.sql.
--   V10080670  04-12 sugaOptionUpdate  hsugan20250101_3, hsugau20250101, hsugau20250101_3 (hsuga)
--                                      sugan20250101, sugan20250101_3, sugau20250101_I .. _III,
--                                      sugau20250101_3 (suga); rows with su_danga > 0 AND su_ydanga = 0
--   V10070350  03 sugaClassAdd hsugaclass20240101    04 sugaClassAdd sugaclass20240101
--   V00021660  01 sugaEngNameAdd suga (the whole fee master; rows with su_engmyung <> '')
-- (Steps of these releases run by other loaders - V10080670 01-03, V10070350 01-02 - have no
-- source table here and say so.)

SET NAMES utf8mb4;

USE suga;

-- ------------------------------------------------------------ V10080670 (2025-01-01 again)
-- 2025 layout: everything sugaOptionUpdate reads.
-- The same layout as seed.sql's sugan20250801 (seed.sql is loaded first).
CREATE TABLE sugau20250101_I LIKE sugan20250801;
CREATE TABLE sugau20250101_II  LIKE sugau20250101_I;
CREATE TABLE sugau20250101_III LIKE sugau20250101_I;
CREATE TABLE sugau20250101_3   LIKE sugau20250101_I;
CREATE TABLE sugan20250101     LIKE sugau20250101_I;
CREATE TABLE sugan20250101_3   LIKE sugau20250101_I;
CREATE TABLE hsugan20250101_3  LIKE sugau20250101_I;
CREATE TABLE hsugau20250101    LIKE sugau20250101_I;
CREATE TABLE hsugau20250101_3  LIKE sugau20250101_I;

-- 09: AA157 (item at the site) -> suga AA157/20250101 (su_danga 1830), ys AA157.ys_etc3 flag 18
--     set: '000000000000000001'. AR101 has a care-hospital price (su_ydanga): not read, untouched.
INSERT INTO sugau20250101_I (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode) VALUES
  ('AA157', '20250101', '가-1', '외래관리료',             'Outpatient care fee',      1960,  1830,     0, 26.5, '제1장', '제1절', '외래관리료', '01', '01'),
  ('AR101', '20250101', '아-1', '개인정신치료(지지요법)', 'Supportive psychotherapy', 15300, 15300, 14900,  0,   '제2장', '제8절', '정신요법료', '01', '01');
-- 10-12: codes not at the site: suga rows only.
INSERT INTO sugau20250101_II (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('B0011', '20250101', '누-1', '일반혈액검사(CBC)', 'Complete blood count', 4300, 4000, 0, 56.8, '제2장', '04', '01');
INSERT INTO sugau20250101_III (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('C0011', '20250101', '누-2', '요검사(일반)', 'Urinalysis', 970, 900, 0, 12.8, '제2장', '04', '01');
INSERT INTO sugau20250101_3 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('D0011', '20250101', '누-3', '간기능검사(AST)', 'AST', 6200, 5800, 0, 81.5, '제2장', '04', '01');
-- 07: AL201 -> suga row; AL202 has a care-hospital price: not read.
INSERT INTO sugan20250101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode) VALUES
  ('AL201', '20250101', '가-30', '소아 야간진료 관리료',   'Paediatric night care fee',  4500, 4300,    0, 62.1, '제1장', '제1절', '기본진찰료', '01', '01'),
  ('AL202', '20250101', '가-30', '소아 휴일진료 관리료',   'Paediatric holiday care fee', 5200, 5200, 5000, 71.8, '제1장', '제1절', '기본진찰료', '01', '01');
INSERT INTO sugan20250101_3 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('AL203', '20250101', '가-30', '소아 공휴일 가산', 'Paediatric holiday surcharge', 2100, 2000, 0, 28.9, '제1장', '01', '01');
-- 05: 40011 (item 00040011 at the site) -> hsuga 40011/20250101, hys 00040011.ys_etc3 flag 8 set: '00000001'.
INSERT INTO hsugau20250101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode) VALUES
  ('40011', '20250101', '한-1', '침술-1부위', 'Acupuncture, 1 site', 1780, 1700, 0, 127.9, '제2장', '제8절', '침술', '10', '10'),
  ('40012', '20250101', '한-1', '침술-2부위', 'Acupuncture, 2 sites', 1200, 1150, 1100, 71.4, '제2장', '제8절', '침술', '10', '10');
INSERT INTO hsugau20250101_3 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('40013', '20250101', '한-1', '침술-참고', 'Acupuncture (ref.)', 150, 140, 0, 10.2, '제2장', '10', '10');
INSERT INTO hsugan20250101_3 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_ydanga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('40704', '20250101', '한-7', '약침술-복합(신설)', 'Pharmacopuncture, combined', 6500, 6200, 0, 91.0, '제2장', '10', '10');

-- ------------------------------------------------------------ V10070350 (2024-01-01)
-- Fee classes by fee code, dated. An item (ys_yakgu '1', not ZZZ90) takes the classes of every
-- row dated on or after its price date, the latest last:
--   AA157 (price 20230101): the 20240101 row wins over the 20200101 row
--   D2211 (price 20230101): classed;  C3811 (price 20240101): its 20230101 row is too early
CREATE TABLE sugaclass20240101 (
  sc_code     VARCHAR(20)  NOT NULL,
  sc_ymd      VARCHAR(8)   NOT NULL,
  sc_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  sc_bunryu   VARCHAR(100) NOT NULL DEFAULT '',
  sc_lclass   VARCHAR(60)  NOT NULL DEFAULT '',
  sc_mclass   VARCHAR(60)  NOT NULL DEFAULT '',
  sc_sclass   VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (sc_code, sc_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE hsugaclass20240101 LIKE sugaclass20240101;

INSERT INTO sugaclass20240101 (sc_code, sc_ymd, sc_kormyung, sc_bunryu, sc_lclass, sc_mclass, sc_sclass) VALUES
  ('AA157', '20200101', '외래관리료',       '기본진료료', '진찰료',   '외래관리료',   '외래관리료(구분류)'),
  ('AA157', '20240101', '외래관리료',       '기본진료료', '진찰료',   '외래관리료',   '외래관리료'),
  ('C3811', '20230101', '알부민(구법)',     '검사료',     '검체검사', '임상화학검사', '단백질'),
  ('D2211', '20240101', '혈액가스분석(구)', '검사료',     '검체검사', '임상화학검사', '혈액가스');
-- 40011 (hys 00040011, price 20230101): classed.
INSERT INTO hsugaclass20240101 (sc_code, sc_ymd, sc_kormyung, sc_bunryu, sc_lclass, sc_mclass, sc_sclass) VALUES
  ('40011', '20240101', '침술-1부위', '한방시술', '침술', '일반침술', '경혈침술'),
  ('40030', '20240101', '안와내침술', '한방시술', '침술', '특수침술', '안와내침술');

-- ------------------------------------------------------------ V00021660 (English names)
-- The whole fee master (2020 layout). Rows with an English name update jk (jk_engmyung: the
-- Korean name, with the product name in brackets; jk_engname: the English name) and yj.jk_engname
-- of every item priced under the code:
--   AA157 -> '외래관리료' / 'Outpatient care fee'
--   E6541 -> '복부초음파(구)(일반)' / 'Abdominal ultrasound (old)'
--   AR102 has no English name: untouched.
CREATE TABLE suga LIKE sugau20250101_I;
ALTER TABLE suga DROP COLUMN su_ydanga, DROP COLUMN su_np, DROP COLUMN su_hemo, DROP COLUMN su_child;
INSERT INTO suga (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_sanmyung, su_jang, su_sub, su_sbunryu, su_hcode, su_mcode) VALUES
  ('AA157', '20200101', '가-1',   '외래관리료',             'Outpatient care fee',        1690,  1580,  23.1, '',     '제1장', '제1절', '외래관리료', '01', '01'),
  ('AR102', '20180101', '아-1',   '개인정신치료(집중요법)', '',                           21500, 21500,   0,  '',     '제2장', '제8절', '정신요법료', '01', '01'),
  ('E6541', '20200101', '나-654', '복부초음파(구)',         'Abdominal ultrasound (old)', 58000, 55600, 800.1, '일반', '제2장', '제3절', '초음파검사', '06', '01');
