-- Stand-in for the central update server, continued: the source tables of the pharmacy fee codes
-- and of the auto-insurance prices. Loaded by stubs/central/start-db.sh after seed.sql.
--
--   V00010430  01 pSugaNAdd psugan20190101      02 pSugaUAdd psugau20190101
--   V10080550  01 pSugaUAdd psugau20250101
--   V10080700  02 hjSugaUAdd hjsugau20250101    03 jSugaUAdd jsugau20250101
-- The site items these act on are in db/local.sql's last section.

SET NAMES utf8mb4;

USE suga;

-- Pharmacy fee codes (in-house dispensing). pSugaNAdd reads all nine columns: it makes the item
-- su_yscode linked to the fee code su_code, priced su_jumsu (su_danga when the points are 0).
-- pSugaUAdd reads su_code, su_ymd, su_danga, su_jumsu and su_kormyung.
CREATE TABLE psugan20190101 (
  su_code     VARCHAR(20)  NOT NULL,
  su_yscode   VARCHAR(20)  NOT NULL DEFAULT '',
  su_ymd      VARCHAR(8)   NOT NULL,
  su_bunryu   VARCHAR(255) NOT NULL DEFAULT '',
  su_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  su_danga    DOUBLE       NOT NULL DEFAULT 0,
  su_jumsu    DOUBLE       NOT NULL DEFAULT 0,
  su_hcode    VARCHAR(10)  NOT NULL DEFAULT '',
  su_mcode    VARCHAR(10)  NOT NULL DEFAULT '',
  PRIMARY KEY (su_code, su_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE psugau20190101 LIKE psugan20190101;
CREATE TABLE psugau20250101 LIKE psugan20190101;

-- ZZZ90011: ys hmcode '1510' (no su_hcode), jk/yj Z1000 7.71.  ZZZ90012: hmcode '1511', jk/yj Z7001 120.
INSERT INTO psugan20190101 (su_code, su_yscode, su_ymd, su_bunryu, su_kormyung, su_danga, su_jumsu, su_hcode, su_mcode) VALUES
  ('Z1000', 'ZZZ90011', '20190101', '약-1', '약국관리료',                0, 7.71, '',   ''),
  ('Z7001', 'ZZZ90012', '20190101', '약-7', '퇴장방지의약품 사용장려비', 120, 0,    '15', '11');

-- ZZZ90021 (Z2000): new jk row 20190101 11.13, the site's name kept (명칭 변환 unticked), yj -> 11.13.
-- ZZZ90022 (Z3000): same price 9.86, nothing written.  Z4103: no site item, nothing happens.
INSERT INTO psugau20190101 (su_code, su_ymd, su_bunryu, su_kormyung, su_danga, su_jumsu) VALUES
  ('Z2000', '20190101', '약-2', '조제기본료',          0, 11.13),
  ('Z3000', '20190101', '약-3', '복약지도료',          0,  9.86),
  ('Z4103', '20190101', '약-4', '내복약조제료(3일분)', 0, 25.46);

-- ZZZ90021 (Z2000): new jk row 20250101 12.05, named '조제기본료' when 명칭 변환 is ticked.
INSERT INTO psugau20250101 (su_code, su_ymd, su_bunryu, su_kormyung, su_danga, su_jumsu) VALUES
  ('Z2000', '20250101', '약-2', '조제기본료', 0, 12.05),
  ('Z3000', '20250101', '약-3', '복약지도료', 0,  9.86);

-- Auto-insurance prices: the 2025 layout of seed.sql. They change jk_jbdanga (hjk_jbdanga) only,
-- in a new row dated su_ymd, and write the fee rows into suga (hsuga).
CREATE TABLE jsugau20250101  LIKE sugan20250801;
CREATE TABLE hjsugau20250101 LIKE sugan20250801;

-- AA157: new jk row 20250101 with jbdanga 26.9 (bodanga 24.8, ildanga 32.24 kept), yj dated 20250101.
-- AR102: all four prices 0 -> the price is locked: ys_etc3 place 9 '1', new jk row keeps jbdanga 23650.
INSERT INTO jsugau20250101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('AA157', '20250101', '가-1', '외래관리료',             'Outpatient care fee',     2010, 1880, 26.9, '제1장', '01', '01'),
  ('AR102', '20250101', '아-1', '개인정신치료(집중요법)', 'Intensive psychotherapy',    0,    0,  0,   '제2장', '01', '01');

-- 40011 (item 00040011): new hjk row 20250101 with jbdanga 131.2 (bodanga 120.5 kept), hyj dated 20250101.
-- 40030: jbdanga already 104.72, nothing written.
INSERT INTO hjsugau20250101 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('40011', '20250101', '한-1', '침술-1부위',     'Acupuncture, 1 site',      131.2,  '제2장', '10', '10'),
  ('40030', '20250101', '한-3', '안와내침술(구)', 'Intraorbital acupuncture', 104.72, '제2장', '10', '10');
