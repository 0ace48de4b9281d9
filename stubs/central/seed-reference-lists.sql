-- Stand-in for the central update server, reference lists: the source tables of database
-- `suga` that these releases' steps read. Loaded by stubs/central/start-db.sh after seed.sql.
-- Each loader copies the source row's columns as they are (skNAdd: the 20 listed sk columns in
-- that order, plus sk_dup and sk_yh), so each layout matches its local table in db/local.sql.
--
--   V00021830  01 labSiteAdd   labsite (only ls_ymd >= '20201001')
--   V00030250  05 ICDAdd       icd
--   V10070260  01 mediListAdd  medilist20240101
--   V10070330  01 jhAdd        jh20240101
--   V10070350  01 skNAdd       sku20240105
--   V10080030  04 brAdd        br20240726       05 vCodeInSkAdd vcodeinsk20240726 (vis_gubun '0' replaced)
--   V10080010  02 vCodeInSkAdd vcodeinsk20240726 (per symbol: only V800's and V810's rows replaced)
--   V10080580  01 ghAdd        gh2025

SET NAMES utf8mb4;

USE suga;

-- Quality surcharge rates (%) of the contracted laboratories, by quarter. The 2020-07-01 row is
-- left out by the step's filter.
CREATE TABLE labsite (
  ls_site     VARCHAR(8)   NOT NULL,
  ls_ymd      VARCHAR(8)   NOT NULL,
  ls_sitename VARCHAR(200) NOT NULL,
  ls_grade1   DOUBLE       NOT NULL,
  ls_grade2   DOUBLE       NOT NULL,
  ls_grade3   DOUBLE       NOT NULL,
  ls_etc1     VARCHAR(255) DEFAULT '',
  ls_etc2     VARCHAR(255) DEFAULT '',
  ls_etc3     VARCHAR(255) DEFAULT '',
  PRIMARY KEY (ls_site, ls_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO labsite (ls_site, ls_ymd, ls_sitename, ls_grade1, ls_grade2, ls_grade3) VALUES
  ('11370291', '20200701', '씨젠의료재단',   10, 8, 5),
  ('11370291', '20201001', '씨젠의료재단',   10, 8, 5),
  ('31200443', '20201001', '녹십자의료재단', 10, 8, 5.5);

CREATE TABLE icd (
  icd_code  VARCHAR(20)  NOT NULL,
  icd_myung VARCHAR(255) DEFAULT '',
  icd_smal  VARCHAR(20)  DEFAULT '',
  icd_etc1  VARCHAR(255) DEFAULT '',
  icd_etc2  VARCHAR(255) DEFAULT '',
  icd_etc3  VARCHAR(255) DEFAULT '',
  icd_etc4  VARCHAR(255) DEFAULT '',
  icd_etc5  VARCHAR(255) DEFAULT '',
  PRIMARY KEY (icd_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO icd (icd_code, icd_myung, icd_smal) VALUES
  ('A00',   'Cholera',                                  'A00-A09'),
  ('A00.0', 'Cholera due to Vibrio cholerae 01, biovar cholerae', 'A00-A09'),
  ('J06.9', 'Acute upper respiratory infection, unspecified',     'J00-J06');

-- DRG separately paid items: list number, ingredient, from / to.
CREATE TABLE medilist20240101 (
  ml_index   VARCHAR(2)  NOT NULL,
  ml_sungbun VARCHAR(20) NOT NULL,
  ml_ymd     VARCHAR(8)  NOT NULL,
  ml_eymd    VARCHAR(8)  NOT NULL DEFAULT '',
  PRIMARY KEY (ml_index, ml_sungbun, ml_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO medilist20240101 (ml_index, ml_sungbun, ml_ymd, ml_eymd) VALUES
  ('7', '101301ATB', '20240101', '99991231'),
  ('7', '452000BIJ', '20240101', '99991231'),
  ('3', '620101ATB', '20240101', '99991231');

-- Medical-aid institutions: 전라북도 became 전북특별자치도 (2024-01-18).
CREATE TABLE jh20240101 (
  jh_saupkiho  VARCHAR(20)  NOT NULL,
  jh_saupmyung VARCHAR(255) NOT NULL DEFAULT '',
  jh_yuhyung   VARCHAR(10)  NOT NULL DEFAULT '',
  jh_hal       VARCHAR(10)  NOT NULL DEFAULT '',
  jh_username  VARCHAR(60)  NOT NULL DEFAULT '',
  jh_fax       VARCHAR(30)  NOT NULL DEFAULT '',
  jh_etc1      VARCHAR(255) NOT NULL DEFAULT '',
  jh_etc2      VARCHAR(255) NOT NULL DEFAULT '',
  jh_etc3      VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (jh_saupkiho)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO jh20240101 (jh_saupkiho, jh_saupmyung, jh_yuhyung, jh_hal, jh_fax) VALUES
  ('35111000', '전북특별자치도 전주시 완산구', '1', '1', '063-281-2114'),
  ('35112000', '전북특별자치도 전주시 덕진구', '1', '1', '063-270-6114');

-- Diseases changed on 2024-01-05: sk_dup is the name's number (1 = the disease itself, in sk;
-- more = another name, in sknames only); sk_yh 'Y' = sk only, 'H' = hsk only, '' = both.
CREATE TABLE sku20240105 (
  sk_code      VARCHAR(20)  NOT NULL,
  sk_ymd       VARCHAR(8)   NOT NULL,
  sk_kormyung  VARCHAR(255) NOT NULL DEFAULT '',
  sk_engmyung  VARCHAR(255) NOT NULL DEFAULT '',
  sk_chcode    VARCHAR(20)  NOT NULL DEFAULT '',
  sk_kwamok    VARCHAR(20)  NOT NULL DEFAULT '',
  sk_mansung   VARCHAR(10)  NOT NULL DEFAULT '',
  sk_jungji    VARCHAR(8)   NOT NULL DEFAULT '',
  sk_username  VARCHAR(60)  NOT NULL DEFAULT '',
  sk_imperfect VARCHAR(10)  NOT NULL DEFAULT '',
  sk_sex       VARCHAR(10)  NOT NULL DEFAULT '',
  sk_etc1      VARCHAR(255) NOT NULL DEFAULT '',
  sk_etc2      VARCHAR(255) NOT NULL DEFAULT '',
  sk_etc3      VARCHAR(255) NOT NULL DEFAULT '',
  sk_agemax    VARCHAR(10)  NOT NULL DEFAULT '',
  sk_agemin    VARCHAR(10)  NOT NULL DEFAULT '',
  sk_notmain   VARCHAR(10)  NOT NULL DEFAULT '',
  sk_etc4      VARCHAR(255) NOT NULL DEFAULT '',
  sk_etc5      VARCHAR(255) NOT NULL DEFAULT '',
  sk_etc6      VARCHAR(255) NOT NULL DEFAULT '',
  sk_dup       INT          NOT NULL DEFAULT 1,
  sk_yh        VARCHAR(1)   NOT NULL DEFAULT '',
  PRIMARY KEY (sk_code, sk_ymd, sk_dup)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO sku20240105 (sk_code, sk_ymd, sk_kormyung, sk_engmyung, sk_mansung, sk_dup, sk_yh) VALUES
  ('U07.1', '20200101', '코로나바이러스감염증-19, 바이러스가 확인된 경우', 'COVID-19, virus identified', '', 1, ''),
  ('U07.1', '20200101', '코로나19',                                        'COVID-19',                   '', 2, ''),
  ('E11.9', '20240105', '합병증을 동반하지 않은 2형 당뇨병',               'Type 2 diabetes mellitus without complications', '1', 1, 'Y'),
  ('U23.0', '20240105', '태음인 태음조위탕증',                             'Taeeumin Taeeumjowi-tang pattern', '', 1, 'H');

-- Special symbols (산정특례 codes): V810 renamed, V800 new.
CREATE TABLE br20240726 (
  br_code     VARCHAR(20)  NOT NULL,
  br_myung    VARCHAR(255) NOT NULL DEFAULT '',
  br_username VARCHAR(60)  NOT NULL DEFAULT '',
  br_mcode    VARCHAR(10)  NOT NULL DEFAULT '',
  br_toyak    VARCHAR(10)  NOT NULL DEFAULT '',
  br_etc1     VARCHAR(255) NOT NULL DEFAULT '',
  br_etc2     VARCHAR(255) NOT NULL DEFAULT '',
  br_etc3     VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (br_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO br20240726 (br_code, br_myung, br_mcode) VALUES
  ('V800', '중증치매 산정특례(상세불명)',   'V'),
  ('V810', '중증치매 산정특례(알츠하이머)', 'V');

-- Diseases allowed per special symbol (vis_gubun '0'). V10080030 first deletes every local '0'
-- row; V10080010 deletes only the rows of each symbol it loads. Either way F03 under V810 goes.
CREATE TABLE vcodeinsk20240726 (
  vis_gubun    VARCHAR(2)  NOT NULL,
  vis_vcode    VARCHAR(20) NOT NULL,
  vis_skcode   VARCHAR(20) NOT NULL,
  vis_dup      VARCHAR(10) NOT NULL DEFAULT '',
  vis_skcode2  VARCHAR(9)  DEFAULT '',
  vis_pathogen VARCHAR(9)  DEFAULT '',
  PRIMARY KEY (vis_gubun, vis_vcode, vis_skcode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO vcodeinsk20240726 (vis_gubun, vis_vcode, vis_skcode) VALUES
  ('0', 'V800', 'F03'),
  ('0', 'V810', 'F00.0'),
  ('0', 'V810', 'G30.0');

-- 2025 public holidays.
CREATE TABLE gh2025 (
  gh_ymd   VARCHAR(8)   NOT NULL,
  gh_myung VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (gh_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO gh2025 (gh_ymd, gh_myung) VALUES
  ('20250101', '신정'),
  ('20250128', '설날 연휴'),
  ('20250303', '대체공휴일(삼일절)');
