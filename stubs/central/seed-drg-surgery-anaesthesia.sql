-- Stand-in for the central update server: the source tables of the DRG, surgery and anaesthesia
-- steps. Loaded by stubs/central/start-db.sh after seed.sql.
--
--   V00010100  01 drgAdd   sdr20180701          10 susulAdd susulcode20180701
--              11 machiAdd sugan20180701_3 (su_hcode '05' AND 7th character of su_code '8')
--   V10080580  02 drgBaseAdd drgbase20250101
-- pointPerPriceAdd (V10070190 02, V10080470 01) and gasanYulAdd (V10070190 01) read no source
-- table: their prices are in the calls; the rows they act on are in db/local.sql.

SET NAMES utf8mb4;

USE suga;

-- ------------------------------------------------------------ V00010100 (2018-07-01)
-- drgAdd copies each row into the local sdr (REPLACE on sdr_ycode, sdr_ymd); the columns it reads.
CREATE TABLE sdr20180701 (
  sdr_ycode     VARCHAR(8)   NOT NULL,
  sdr_ymd       VARCHAR(8)   NOT NULL,
  sdr_myung     VARCHAR(255) NOT NULL DEFAULT '',
  sdr_avg       DOUBLE       NOT NULL DEFAULT 0,
  sdr_down      DOUBLE       NOT NULL DEFAULT 0,
  sdr_up        DOUBLE       NOT NULL DEFAULT 0,
  sdr_pcent     DOUBLE       NOT NULL DEFAULT 0,
  sdr_sjumsu1   DOUBLE       NOT NULL DEFAULT 0,
  sdr_sjumsu2   DOUBLE       NOT NULL DEFAULT 0,
  sdr_sjumsu3   DOUBLE       NOT NULL DEFAULT 0,
  sdr_sjumsu4   DOUBLE       NOT NULL DEFAULT 0,
  sdr_jumdanga  DOUBLE       NOT NULL DEFAULT 0,
  sdr_ljumdanga DOUBLE       NOT NULL DEFAULT 0,
  sdr_ajumsu1   DOUBLE       NOT NULL DEFAULT 0,
  sdr_ajumsu2   DOUBLE       NOT NULL DEFAULT 0,
  sdr_ajumsu3   DOUBLE       NOT NULL DEFAULT 0,
  sdr_ajumsu4   DOUBLE       NOT NULL DEFAULT 0,
  sdr_gjumsu1   DOUBLE       NOT NULL DEFAULT 0,
  sdr_gjumsu2   DOUBLE       NOT NULL DEFAULT 0,
  sdr_gjumsu3   DOUBLE       NOT NULL DEFAULT 0,
  sdr_gjumsu4   DOUBLE       NOT NULL DEFAULT 0,
  sdr_jdanga1   DOUBLE       NOT NULL DEFAULT 0,
  sdr_jdanga2   DOUBLE       NOT NULL DEFAULT 0,
  sdr_jdanga3   DOUBLE       NOT NULL DEFAULT 0,
  sdr_jdanga4   DOUBLE       NOT NULL DEFAULT 0,
  PRIMARY KEY (sdr_ycode, sdr_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- C05100: sdr C05100/20180701 avg 2.1, sjumsu1 12040.55, name without the '?'.
INSERT INTO sdr20180701 VALUES
  ('C05100', '20180701', '수정체수술-편측?', 2.1, 1, 4, 15.2, 12040.55, 11620.3, 11210.8, 10830.2, 79.0, 80.6, 350.1, 340.2, 330.5, 320.4, 120.0, 115.0, 110.0, 105.0, 0, 0, 0, 0),
  ('G08100', '20180701', '충수절제술',       4.3, 2, 8, 20.5, 25510.2, 24620.4, 23750.0, 22930.1, 79.0, 80.6, 610.3, 590.2, 575.1, 560.0, 210.0, 205.0, 200.0, 195.0, 0, 0, 0, 0),
  ('O01101', '20180701', '제왕절개분만',     6.2, 3, 11, 18.4, 31250.7, 30160.2, 29090.5, 28090.3, 79.0, 80.6, 720.5, 700.1, 680.4, 660.2, 250.0, 245.0, 240.0, 235.0, 0, 0, 0, 0);

-- susulAdd: for each code, the newest jk row of the site's items linked to it (jk_ycode, ys_yakgu
-- '1') dated before su_ymd is written again dated su_ymd with jk_etc4 '1'.
-- Q2860: jk Q2860/20180101 -> Q2860/20180701. Q2861: not at the site, nothing happens.
CREATE TABLE susulcode20180701 (
  su_code     VARCHAR(20)  NOT NULL,
  su_ymd      VARCHAR(8)   NOT NULL,
  su_bunryu   VARCHAR(255) NOT NULL DEFAULT '',
  su_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (su_code, su_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO susulcode20180701 (su_code, su_ymd, su_bunryu, su_kormyung) VALUES
  ('Q2860', '20180701', '자-286', '충수절제술'),
  ('Q2861', '20180701', '자-286', '충수절제술-복강경');

-- machiAdd takes only su_hcode '05' rows whose 7th character is '8', cut to their first five
-- characters: L1211 (jk L1211/20180101 -> L1211/20180701, once for its two rows). L0101: not '8'.
-- B0011: su_hcode '04'. The table is also step 09's sugaNAdd source, hence the 2018 layout.
CREATE TABLE sugan20180701_3 LIKE sugan20180804;

INSERT INTO sugan20180701_3 (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_ldanga, su_danga, su_jumsu, su_jang, su_hcode, su_mcode) VALUES
  ('L1211080', '20180701', '바-1', '전신마취(폐쇄순환식)-가산', 'General anaesthesia, surcharge',   0, 0, 950.2, '제6장', '05', '01'),
  ('L1211081', '20180701', '바-1', '전신마취(폐쇄순환식)-가산2', 'General anaesthesia, surcharge 2', 0, 0, 980.4, '제6장', '05', '01'),
  ('L0101000', '20180701', '바-1', '척수마취',                   'Spinal anaesthesia',               0, 0, 410.5, '제6장', '05', '01'),
  ('B0011080', '20180701', '누-1', '일반혈액검사(가산)',         'Complete blood count, surcharge',  0, 0,  55.5, '제2장', '04', '01');

-- ------------------------------------------------------------ V10080580 (2025-01-01)
-- drgBaseAdd copies the source row's own column list into the local drgbase (drgBaseTableCreate).
CREATE TABLE drgbase20250101 (
  db_drgcode   VARCHAR(9)   NOT NULL,
  db_ymd       VARCHAR(8)   NOT NULL,
  db_drgname   VARCHAR(255) NOT NULL,
  db_avg       DOUBLE NOT NULL,
  db_down      DOUBLE NOT NULL,
  db_up        DOUBLE NOT NULL,
  db_jumdanga  DOUBLE NOT NULL,
  db_ljumdanga DOUBLE NOT NULL,
  db_yjumdanga DOUBLE NOT NULL,
  db_jumsu1    DOUBLE NOT NULL,
  db_jumsu2    DOUBLE NOT NULL,
  db_jumsu3    DOUBLE NOT NULL,
  db_jumsu4    DOUBLE NOT NULL,
  db_b_jumsu1  DOUBLE NOT NULL,
  db_b_jumsu2  DOUBLE NOT NULL,
  db_b_jumsu3  DOUBLE NOT NULL,
  db_b_jumsu4  DOUBLE NOT NULL,
  db_a_jumsu1  DOUBLE NOT NULL,
  db_a_jumsu2  DOUBLE NOT NULL,
  db_a_jumsu3  DOUBLE NOT NULL,
  db_a_jumsu4  DOUBLE NOT NULL,
  db_n_jumsu1  DOUBLE NOT NULL,
  db_n_jumsu2  DOUBLE NOT NULL,
  db_n_jumsu3  DOUBLE NOT NULL,
  db_n_jumsu4  DOUBLE NOT NULL,
  db_exkumak1  DOUBLE NOT NULL,
  db_exkumak2  DOUBLE NOT NULL,
  db_ii_per    DOUBLE NOT NULL,
  db_i_per     DOUBLE NOT NULL,
  db_etc1      VARCHAR(255) NOT NULL,
  db_etc2      VARCHAR(255) NOT NULL,
  db_etc3      VARCHAR(255) NOT NULL,
  db_etc4      VARCHAR(255) NOT NULL,
  db_etc5      VARCHAR(255) NOT NULL,
  PRIMARY KEY (db_drgcode, db_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- C05100: drgbase C05100/20250101 jumsu1 13520.4, yjumdanga 82.5.
INSERT INTO drgbase20250101 VALUES
  ('C05100', '20250101', '수정체수술-편측', 2.1, 1, 4, 82.2, 94.1, 82.5, 13520.4, 13050.2, 12590.7, 12160.3, 350.1, 340.2, 330.5, 320.4, 410.2, 400.5, 390.1, 380.3, 120.0, 115.0, 110.0, 105.0, 0, 0, 20, 10, '', '', '', '', ''),
  ('G08100', '20250101', '충수절제술',      4.3, 2, 8, 82.2, 94.1, 82.5, 28650.9, 27650.1, 26670.4, 25750.6, 610.3, 590.2, 575.1, 560.0, 720.4, 700.8, 680.2, 660.5, 210.0, 205.0, 200.0, 195.0, 0, 0, 20, 10, '', '', '', '', '');
