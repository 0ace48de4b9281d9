-- The site's local database (calvitix): the tables and columns the update jobs read and write,
-- in their plainest working form, plus the few rows a fresh site has. Loaded into an empty
-- database by stubs/central/start-db.sh.
--
-- Left out on purpose, because the program adds or creates them itself:
--   suga   su_sub, su_sbunryu (sugaTableAlter20200101, on opening); su_hcode ... su_spcode
--          (sugaTableAlter20181201); su_np (20220101); su_hemo (20230831); su_ydanga (20250101);
--          su_child (20250512)
--   hsuga  su_sub, su_sbunryu, su_ydanga (same ALTERs, on a site with Korean medicine)
--   ys     ys_jabocntchk, ys_class, ys_lclass, ys_mclass, ys_sclass, ys_etc26..30 (ysTableAlter20240124)
--   hys    the same (ysTableAlter20240124, on a site with Korean medicine)
--   jk     jk_engname (ysJkYjTableConv)
--   yj     jk_engname, ys_etc5..ys_etc10 (ysJkYjTableConv); ys_class .. ys_sclass (ysTableAlter20240124)
--   hyj    ys_class .. ys_sclass (ysTableAlter20240124, on a site with Korean medicine)
--   br/hbr br_notused, br_etc4, br_etc5 (brTableAlter20240801)
--   hyakga ya_sungbun, ya_cymd (hYakgaAlterTable)
--   vcodeinsk vis_skcode2, vis_pathogen (vCodeInSkTalbeChange)
--   tables: sdr, drgbase, labsite, icd, hyakjae, herbsmed*, herbspres*, test.sugaall, and every
--   table copied whole from the central server (createNewTable / createNewTableODBC).
-- Kept although an ALTER adds it: basejumsu.bj_subindex. baseJumsuAdd always writes it, but only
-- the 2025 release calls baseJumsuAlter2025, so pointPerPriceAdd of any earlier release would fail.
--
-- InnoDB everywhere, so modCommon.Transaction can roll back. The server runs without strict mode
-- (sql_mode NO_ENGINE_SUBSTITUTION): the program's own ALTERs add NOT NULL columns without a
-- default and its REPLACE statements list only some columns or write '' into numeric columns.

SET NAMES utf8mb4;

-- ---------------------------------------------------------------- site setup

CREATE TABLE serversetup (
  ss_saup  VARCHAR(2)   NOT NULL,
  ss_code  VARCHAR(3)   NOT NULL,
  ss_value VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (ss_saup, ss_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE doctor (
  doctor_code   VARCHAR(10)  NOT NULL,
  doctor_myung  VARCHAR(60)  NOT NULL DEFAULT '',
  doctor_saup   VARCHAR(2)   NOT NULL DEFAULT '01',
  doctor_kwamok VARCHAR(2)   NOT NULL DEFAULT '',
  PRIMARY KEY (doctor_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE versionlist (
  vl_version VARCHAR(20) NOT NULL,
  vl_etc1    VARCHAR(20) NOT NULL DEFAULT '',
  vl_etc2    VARCHAR(20) NOT NULL DEFAULT '',
  vl_etc3    VARCHAR(20) NOT NULL DEFAULT '',
  PRIMARY KEY (vl_version)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- fee codes (medical)

CREATE TABLE suga (
  su_code     VARCHAR(20)  NOT NULL,
  su_ymd      VARCHAR(8)   NOT NULL,
  su_bunryu   VARCHAR(255) NOT NULL DEFAULT '',
  su_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  su_engmyung VARCHAR(255) NOT NULL DEFAULT '',
  su_gasan    VARCHAR(10)  NOT NULL DEFAULT '',
  su_susul    VARCHAR(10)  NOT NULL DEFAULT '',
  su_ldanga   DOUBLE       NOT NULL DEFAULT 0,
  su_danga    DOUBLE       NOT NULL DEFAULT 0,
  su_jumsu    DOUBLE       NOT NULL DEFAULT 0,
  su_sanmyung VARCHAR(255) NOT NULL DEFAULT '',
  su_jang     VARCHAR(255) NOT NULL DEFAULT '',
  su_gu       VARCHAR(10)  NOT NULL DEFAULT '',
  su_jungji   VARCHAR(8)   NOT NULL DEFAULT '',
  PRIMARY KEY (su_code, su_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Items (drugs, procedures) of the site, one row per code.
CREATE TABLE ys (
  ys_code        VARCHAR(20)  NOT NULL,
  ys_hmcode      VARCHAR(10)  NOT NULL DEFAULT '',
  ys_yakgu       VARCHAR(2)   NOT NULL DEFAULT '',
  ys_sutakgu     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_yoyangno    VARCHAR(20)  NOT NULL DEFAULT '',
  ys_bunryu      VARCHAR(60)  NOT NULL DEFAULT '',
  ys_danwi       VARCHAR(20)  NOT NULL DEFAULT '',
  ys_dcode       VARCHAR(20)  NOT NULL DEFAULT '',
  ys_haesu       VARCHAR(10)  NOT NULL DEFAULT '',
  ys_ilto        VARCHAR(10)  NOT NULL DEFAULT '',
  ys_day         VARCHAR(10)  NOT NULL DEFAULT '',
  ys_bucode      VARCHAR(10)  NOT NULL DEFAULT '',
  ys_skcode      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_jungji      VARCHAR(8)   NOT NULL DEFAULT '',
  ys_yewe        VARCHAR(10)  NOT NULL DEFAULT '',
  ys_gmcode      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_amp         VARCHAR(10)  NOT NULL DEFAULT '',
  ys_daycheck    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_haesucheck  VARCHAR(10)  NOT NULL DEFAULT '',
  ys_yongbup     VARCHAR(255) NOT NULL DEFAULT '',
  ys_jobang      VARCHAR(255) NOT NULL DEFAULT '',
  ys_chamgo      VARCHAR(255) NOT NULL DEFAULT '',
  ys_sungbun     VARCHAR(60)  NOT NULL DEFAULT '',
  ys_username    VARCHAR(60)  NOT NULL DEFAULT '',
  ys_minwg       VARCHAR(20)  NOT NULL DEFAULT '',
  ys_maxwg       VARCHAR(20)  NOT NULL DEFAULT '',
  ys_addwg       VARCHAR(20)  NOT NULL DEFAULT '',
  ys_minilto     VARCHAR(20)  NOT NULL DEFAULT '',
  ys_addilto     VARCHAR(20)  NOT NULL DEFAULT '',
  ys_wechk       VARCHAR(10)  NOT NULL DEFAULT '',
  ys_jinchal     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_maxilto     DOUBLE       NOT NULL DEFAULT 0,
  ys_etc1        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc2        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc3        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc4        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc5        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc6        VARCHAR(255) NOT NULL DEFAULT '',
  ys_acctdept    VARCHAR(60)  NOT NULL DEFAULT '',
  ys_acctmyung   VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc7        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc8        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc9        VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc10       VARCHAR(255) NOT NULL DEFAULT '',
  ys_productcode VARCHAR(20)  NOT NULL DEFAULT '',
  ys_special     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_notbatch    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_etc11       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc12       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc13       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc14       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc15       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc16       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc17       VARCHAR(100) NOT NULL DEFAULT '',  -- ysJkYjTableConv wants VARCHAR(100)
  ys_etc18       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc19       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc20       VARCHAR(100) NOT NULL DEFAULT '',  -- ysJkYjTableConv wants VARCHAR(100)
  PRIMARY KEY (ys_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Dated prices of each item; jk_ycode links the item to its fee code.
CREATE TABLE jk (
  jk_code       VARCHAR(20)  NOT NULL,
  jk_ymd        VARCHAR(8)   NOT NULL,
  jk_ycode      VARCHAR(20)  NOT NULL DEFAULT '',
  jk_kormyung   VARCHAR(255) NOT NULL DEFAULT '',  -- ysJkYjTableConv wants VARCHAR(255)
  jk_engmyung   VARCHAR(255) NOT NULL DEFAULT '',
  jk_tejang     DOUBLE       NOT NULL DEFAULT 0,
  jk_bogu       VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bogasan    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_jbgu       VARCHAR(10)  NOT NULL DEFAULT '',
  jk_jbgasan    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_sjgu       VARCHAR(10)  NOT NULL DEFAULT '',
  jk_sjgasan    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_ghcheck    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_smcheck    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_naicheck   VARCHAR(10)  NOT NULL DEFAULT '',
  jk_xraycheck  VARCHAR(10)  NOT NULL DEFAULT '',
  jk_macheck    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_ycodecheck VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bodanga    DOUBLE       NOT NULL DEFAULT 0,
  jk_bokdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_bosdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_jbdanga    DOUBLE       NOT NULL DEFAULT 0,
  jk_jbkdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_jbsdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_ildanga    DOUBLE       NOT NULL DEFAULT 0,
  jk_noincheck  VARCHAR(10)  NOT NULL DEFAULT '',
  jk_extend     VARCHAR(10)  NOT NULL DEFAULT '',
  jk_daeche     VARCHAR(60)  NOT NULL DEFAULT '',
  jk_username   VARCHAR(60)  NOT NULL DEFAULT '',
  jk_addpct     DOUBLE       NOT NULL DEFAULT 0,
  jk_minuspct   DOUBLE       NOT NULL DEFAULT 0,
  jk_dur        VARCHAR(10)  NOT NULL DEFAULT '',
  jk_age        VARCHAR(10)  NOT NULL DEFAULT '',
  jk_agedanwi   VARCHAR(10)  NOT NULL DEFAULT '',
  jk_etc1       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc2       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc3       VARCHAR(255) NOT NULL DEFAULT '',
  jk_multiple   VARCHAR(10)  NOT NULL DEFAULT '',
  jk_etc4       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc5       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc6       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc7       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc8       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc9       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc10      VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (jk_code, jk_ymd),
  KEY jk_ycode (jk_ycode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Latest price of each item, one row per item.
CREATE TABLE yj (
  ys_code     VARCHAR(20)  NOT NULL,
  jk_ycode    VARCHAR(20)  NOT NULL DEFAULT '',
  jk_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  ys_hcode    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_mcode    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bodanga  DOUBLE       NOT NULL DEFAULT 0,
  jk_tejang   DOUBLE       NOT NULL DEFAULT 0,
  ys_yewe     VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bogu     VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bogasan  VARCHAR(10)  NOT NULL DEFAULT '',
  jk_ymd      VARCHAR(8)   NOT NULL DEFAULT '',
  ys_jungji   VARCHAR(8)   NOT NULL DEFAULT '',
  ys_bunryu   VARCHAR(60)  NOT NULL DEFAULT '',
  ys_yakgu    VARCHAR(2)   NOT NULL DEFAULT '',
  ys_wechk    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_etc1     VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc2     VARCHAR(255) NOT NULL DEFAULT '',
  ys_jinchal  VARCHAR(10)  NOT NULL DEFAULT '',
  ys_etc3     VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc4     VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ys_code),
  KEY jk_ycode (jk_ycode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- fee codes (Korean medicine)

CREATE TABLE hsuga (
  su_code     VARCHAR(20)  NOT NULL,
  su_ymd      VARCHAR(8)   NOT NULL,
  su_bunryu   VARCHAR(255) NOT NULL DEFAULT '',
  su_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  su_engmyung VARCHAR(255) NOT NULL DEFAULT '',
  su_gasan    VARCHAR(10)  NOT NULL DEFAULT '',
  su_susul    VARCHAR(10)  NOT NULL DEFAULT '',
  su_ldanga   DOUBLE       NOT NULL DEFAULT 0,
  su_danga    DOUBLE       NOT NULL DEFAULT 0,
  su_jumsu    DOUBLE       NOT NULL DEFAULT 0,
  su_sanmyung VARCHAR(255) NOT NULL DEFAULT '',
  su_jang     VARCHAR(255) NOT NULL DEFAULT '',
  su_gu       VARCHAR(10)  NOT NULL DEFAULT '',
  su_jungji   VARCHAR(8)   NOT NULL DEFAULT '',
  PRIMARY KEY (su_code, su_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE hys (
  ys_code       VARCHAR(20)  NOT NULL,
  ys_hmcode     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_yakgu      VARCHAR(2)   NOT NULL DEFAULT '',
  ys_sutakgu    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_yoyangno   VARCHAR(20)  NOT NULL DEFAULT '',
  ys_bunryu     VARCHAR(60)  NOT NULL DEFAULT '',
  ys_danwi      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_dcode      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_haesu      VARCHAR(10)  NOT NULL DEFAULT '',
  ys_ilto       VARCHAR(10)  NOT NULL DEFAULT '',
  ys_day        VARCHAR(10)  NOT NULL DEFAULT '',
  ys_bucode     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_skcode     VARCHAR(20)  NOT NULL DEFAULT '',
  ys_jungji     VARCHAR(8)   NOT NULL DEFAULT '',
  ys_yewe       VARCHAR(10)  NOT NULL DEFAULT '',
  ys_gmcode     VARCHAR(20)  NOT NULL DEFAULT '',
  ys_amp        VARCHAR(10)  NOT NULL DEFAULT '',
  ys_daycheck   VARCHAR(10)  NOT NULL DEFAULT '',
  ys_haesucheck VARCHAR(10)  NOT NULL DEFAULT '',
  ys_yongbup    VARCHAR(255) NOT NULL DEFAULT '',
  ys_jobang     VARCHAR(255) NOT NULL DEFAULT '',
  ys_chamgo     VARCHAR(255) NOT NULL DEFAULT '',
  ys_sungbun    VARCHAR(60)  NOT NULL DEFAULT '',
  ys_username   VARCHAR(60)  NOT NULL DEFAULT '',
  ys_minwg      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_maxwg      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_addwg      VARCHAR(20)  NOT NULL DEFAULT '',
  ys_minilto    VARCHAR(20)  NOT NULL DEFAULT '',
  ys_addilto    VARCHAR(20)  NOT NULL DEFAULT '',
  ys_wechk      VARCHAR(10)  NOT NULL DEFAULT '',
  ys_spcode     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_hchk       VARCHAR(10)  NOT NULL DEFAULT '',
  ys_notldrg    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_bigup      VARCHAR(10)  NOT NULL DEFAULT '',
  ys_bohoon     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_jinchal    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_maxilto    DOUBLE       NOT NULL DEFAULT 0,
  ys_notjumsu   VARCHAR(10)  NOT NULL DEFAULT '',
  ys_childilto1 DOUBLE       NOT NULL DEFAULT 0,
  ys_childilto2 DOUBLE       NOT NULL DEFAULT 0,
  ys_childilto3 DOUBLE       NOT NULL DEFAULT 0,
  ys_childilto4 DOUBLE       NOT NULL DEFAULT 0,
  ys_subchk     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_basis      VARCHAR(60)  NOT NULL DEFAULT '',
  ys_etc1       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc2       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc3       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc4       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc5       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc6       VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc7       VARCHAR(255) NOT NULL DEFAULT '',  -- hsugaDAdd writes the notice here
  PRIMARY KEY (ys_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Like jk, without jk_multiple and jk_etc4.., but with jk_engname (updateSugaJaboH writes it; no ALTER adds it to hjk).
CREATE TABLE hjk (
  jk_code       VARCHAR(20)  NOT NULL,
  jk_ymd        VARCHAR(8)   NOT NULL,
  jk_ycode      VARCHAR(20)  NOT NULL DEFAULT '',
  jk_kormyung   VARCHAR(255) NOT NULL DEFAULT '',
  jk_engmyung   VARCHAR(255) NOT NULL DEFAULT '',
  jk_engname    VARCHAR(255) NOT NULL DEFAULT '',
  jk_tejang     DOUBLE       NOT NULL DEFAULT 0,
  jk_bogu       VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bogasan    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_jbgu       VARCHAR(10)  NOT NULL DEFAULT '',
  jk_jbgasan    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_sjgu       VARCHAR(10)  NOT NULL DEFAULT '',
  jk_sjgasan    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_ghcheck    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_smcheck    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_naicheck   VARCHAR(10)  NOT NULL DEFAULT '',
  jk_xraycheck  VARCHAR(10)  NOT NULL DEFAULT '',
  jk_macheck    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_ycodecheck VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bodanga    DOUBLE       NOT NULL DEFAULT 0,
  jk_bokdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_bosdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_jbdanga    DOUBLE       NOT NULL DEFAULT 0,
  jk_jbkdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_jbsdanga   DOUBLE       NOT NULL DEFAULT 0,
  jk_ildanga    DOUBLE       NOT NULL DEFAULT 0,
  jk_noincheck  VARCHAR(10)  NOT NULL DEFAULT '',
  jk_extend     VARCHAR(10)  NOT NULL DEFAULT '',
  jk_daeche     VARCHAR(60)  NOT NULL DEFAULT '',
  jk_username   VARCHAR(60)  NOT NULL DEFAULT '',
  jk_addpct     DOUBLE       NOT NULL DEFAULT 0,
  jk_minuspct   DOUBLE       NOT NULL DEFAULT 0,
  jk_dur        VARCHAR(10)  NOT NULL DEFAULT '',
  jk_age        VARCHAR(10)  NOT NULL DEFAULT '',
  jk_agedanwi   VARCHAR(10)  NOT NULL DEFAULT '',
  jk_etc1       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc2       VARCHAR(255) NOT NULL DEFAULT '',
  jk_etc3       VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (jk_code, jk_ymd),
  KEY jk_ycode (jk_ycode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE hyj (
  ys_code     VARCHAR(20)  NOT NULL,
  jk_ycode    VARCHAR(20)  NOT NULL DEFAULT '',
  jk_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  ys_hcode    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_mcode    VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bodanga  DOUBLE       NOT NULL DEFAULT 0,
  jk_tejang   DOUBLE       NOT NULL DEFAULT 0,
  ys_yewe     VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bogu     VARCHAR(10)  NOT NULL DEFAULT '',
  jk_bogasan  VARCHAR(10)  NOT NULL DEFAULT '',
  jk_ymd      VARCHAR(8)   NOT NULL DEFAULT '',
  ys_jungji   VARCHAR(8)   NOT NULL DEFAULT '',
  ys_bunryu   VARCHAR(60)  NOT NULL DEFAULT '',
  ys_yakgu    VARCHAR(2)   NOT NULL DEFAULT '',
  ys_wechk    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_hchk     VARCHAR(10)  NOT NULL DEFAULT '',
  ys_notldrg  VARCHAR(10)  NOT NULL DEFAULT '',
  ys_bigup    VARCHAR(10)  NOT NULL DEFAULT '',
  ys_bohoon   VARCHAR(10)  NOT NULL DEFAULT '',
  ys_jinchal  VARCHAR(10)  NOT NULL DEFAULT '',
  ys_notjumsu VARCHAR(10)  NOT NULL DEFAULT '',
  ys_basis    VARCHAR(60)  NOT NULL DEFAULT '',
  ys_etc1     VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc2     VARCHAR(255) NOT NULL DEFAULT '',
  ys_etc3     VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ys_code),
  KEY jk_ycode (jk_ycode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Herbal preparation prices (hYakgaAdd copies the source row's own column list).
CREATE TABLE hyakga (
  ya_code     VARCHAR(20)  NOT NULL,
  ya_ymd      VARCHAR(8)   NOT NULL,
  ya_myung    VARCHAR(255) NOT NULL DEFAULT '',
  ya_sitecode VARCHAR(20)  NOT NULL DEFAULT '',
  ya_site     VARCHAR(255) NOT NULL DEFAULT '',
  ya_danwi    VARCHAR(20)  NOT NULL DEFAULT '',
  ya_content  VARCHAR(60)  NOT NULL DEFAULT '',
  ya_danga    DOUBLE       NOT NULL DEFAULT 0,
  ya_ocode    VARCHAR(20)  NOT NULL DEFAULT '',
  ya_gubun    VARCHAR(10)  NOT NULL DEFAULT '',
  ya_etc1     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc2     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc3     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc4     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc5     VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ya_code, ya_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ---------------------------------------------------------------- base rows and reference lists

-- Point prices and surcharge rates by hospital class (pointPerPriceAdd).
CREATE TABLE basejumsu (
  bj_index     VARCHAR(2) NOT NULL,
  bj_subindex  VARCHAR(1) NOT NULL DEFAULT '0',
  bj_ymd       VARCHAR(8) NOT NULL,
  bj_jumsu     DOUBLE     NOT NULL DEFAULT 0,
  bj_gasanyul4 DOUBLE     NOT NULL DEFAULT 0,
  bj_gasanyul5 DOUBLE     NOT NULL DEFAULT 0,
  bj_gasanyul6 DOUBLE     NOT NULL DEFAULT 0,
  bj_gasanyul7 DOUBLE     NOT NULL DEFAULT 0,
  bj_gasanyul8 DOUBLE     NOT NULL DEFAULT 0,
  PRIMARY KEY (bj_index, bj_subindex, bj_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Code classes (ktTableInsert "kt" / "hkt").
CREATE TABLE kt (
  kt_code     VARCHAR(10)  NOT NULL,
  kt_myung    VARCHAR(255) NOT NULL DEFAULT '',
  kt_kita     VARCHAR(255) NOT NULL DEFAULT '',
  kt_username VARCHAR(60)  NOT NULL DEFAULT '',
  PRIMARY KEY (kt_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE hkt LIKE kt;

-- Special symbols (brTableInsert, brAdd; "hbr" on a site with Korean medicine).
CREATE TABLE br (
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
CREATE TABLE hbr LIKE br;

-- Diseases (skNAdd: 20 listed columns; skDAdd), for Korean medicine hsk, and their names.
CREATE TABLE sk (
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
  PRIMARY KEY (sk_code, sk_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
CREATE TABLE hsk LIKE sk;

CREATE TABLE sknames (
  skn_code     VARCHAR(20)  NOT NULL,
  skn_ymd      VARCHAR(8)   NOT NULL,
  skn_ilyun    INT          NOT NULL DEFAULT 0,
  skn_kormyung VARCHAR(255) NOT NULL DEFAULT '',
  skn_engmyung VARCHAR(255) NOT NULL DEFAULT '',
  skn_etc1     VARCHAR(255) NOT NULL DEFAULT '',
  skn_etc2     VARCHAR(255) NOT NULL DEFAULT '',
  skn_etc3     VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (skn_code, skn_ymd, skn_ilyun)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Diseases allowed per special code (vCodeInSkAdd copies the source row's column list).
CREATE TABLE vcodeinsk (
  vis_gubun  VARCHAR(2)  NOT NULL,
  vis_vcode  VARCHAR(20) NOT NULL,
  vis_skcode VARCHAR(20) NOT NULL,
  vis_dup    VARCHAR(10) NOT NULL DEFAULT '',
  PRIMARY KEY (vis_gubun, vis_vcode, vis_skcode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- DRG separately paid items (mediListAdd copies the source row's column list): the columns the
-- code names (ml_index, ml_sungbun, ml_ymd, ml_eymd).
CREATE TABLE medilist (
  ml_index   VARCHAR(2)   NOT NULL,
  ml_sungbun VARCHAR(20)  NOT NULL,
  ml_ymd     VARCHAR(8)   NOT NULL,
  ml_eymd    VARCHAR(8)   NOT NULL DEFAULT '',
  PRIMARY KEY (ml_index, ml_sungbun, ml_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Medical-aid institutions (jhAdd selects exactly these nine columns).
CREATE TABLE jh (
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

-- Public holidays (ghAdd copies the source row's column list; the code names no column).
CREATE TABLE gh (
  gh_ymd   VARCHAR(8)   NOT NULL,
  gh_myung VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (gh_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- ================================================================ rows a fresh site has

-- Care institution number 12345678 (3rd digit not 9: not a Korean-medicine institution),
-- business number, surcharge factors read by baseAddGasanSeek:
--   00/011 '120 130' -> IlI 1.20, IlII 1.30 (IlDanga)   00/010 '100 110' -> JaboI 1.00, JaboII 1.10 (jbDanga)
INSERT INTO serversetup (ss_saup, ss_code, ss_value) VALUES
  ('00', '001', '12345678'), ('00', '003', '000'), ('00', '005', '1234567890'),
  ('00', '010', '100 110'),  ('00', '011', '120 130'), ('00', '031', 'L'),
  ('01', '001', '12345678'), ('01', '003', '000'), ('01', '005', '1234567890'),
  ('01', '010', '100 110'),  ('01', '011', '120 130'), ('01', '031', 'L');

-- One doctor of internal medicine (kwamok < '80': no Korean medicine) in saup 01.
INSERT INTO doctor (doctor_code, doctor_myung, doctor_saup, doctor_kwamok) VALUES
  ('D001', '김의사', '01', '01');

-- The releases the tests use, not yet applied (vl_etc1 '1' marks one applied).
INSERT INTO versionlist (vl_version, vl_etc1) VALUES
  ('V00010120', '0'), ('V10070060', '0'), ('V10081410', '0');

-- ================================================================ existing rows the update steps act on
-- Items that earlier releases left at this site. Which step touches which row:
--   V10081410 sugaDAdd  sugad20250801    C3811 (end date 20250801), E6541 (deleted)
--   V10070060 sugaDAdd  sugad20240101    D2211 (end date 20240101), D2212 (deleted)
--   V10070060 sugaUAdd  sugau20240101_I  AA157 (new price from 20240101)
--   V10070060 hsugaDAdd hsugad20240101   40030 (end date), 40031 (deleted)   [Korean medicine]
--   V10070060 hSugaUAdd hsugau20240101   40011 (new price from 20240101)      [Korean medicine]
--   V00010120 npSugaChange sugau20180801 AR101 (won -> points, ys_etc4 '1'); AR102 untouched
--   ZZZ92114: hospital point price 73.5 from 20180101, read by npSugaChange.

INSERT INTO suga (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_jumsu, su_jang, su_gu) VALUES
  ('C3811', '20240101', '누-381', '알부민(구법)',          'Albumin (old method)',      '1', '0',  1550,  1480,  21.4, '제2장', '1'),
  ('E6541', '20240101', '나-654', '복부초음파(구)',        'Abdominal ultrasound (old)', '1', '0', 61230, 58700, 845.3, '제2장', '1'),
  ('D2211', '20230101', '누-221', '혈액가스분석(구)',      'Blood gas analysis (old)',   '1', '0',  7100,  6800,  98.0, '제2장', '1'),
  ('D2212', '20230101', '누-221', '혈액가스분석-정맥(구)', 'Venous blood gas (old)',     '1', '0',  7300,  7000, 100.8, '제2장', '1'),
  ('AA157', '20230101', '가-1',   '외래관리료',            'Outpatient care fee',        '1', '0',  1820,  1700,  24.8, '제1장', '1'),
  ('AR101', '20180101', '아-1',   '개인정신치료(지지요법)','Supportive psychotherapy',   '1', '0', 14700, 14700,   0,   '제2장', '1'),
  ('AR102', '20180101', '아-1',   '개인정신치료(집중요법)','Intensive psychotherapy',    '1', '0', 21500, 21500,   0,   '제2장', '1');

INSERT INTO ys (ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_haesu, ys_ilto, ys_day, ys_etc3, ys_etc4) VALUES
  ('C3811',    '0401', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('E6541',    '0601', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('D2211',    '0401', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('D2212',    '0401', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('AA157',    '0101', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('AR101',    '0101', '1', '00', '1', '1', '1', '000000000000000000', '1'),
  ('AR102',    '0101', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('ZZZ92114', '1510', '1', '',   '1', '1', '1', '000',                '1');

INSERT INTO jk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES
  ('C3811',    '20240101', 'C3811',    '알부민(구법)',           '알부민(구법)',           '1', '1', '1', '1', '1', '1',  21.4,  23.54,  27.82),
  ('E6541',    '20240101', 'E6541',    '복부초음파(구)',         '복부초음파(구)',         '1', '1', '1', '1', '1', '1', 845.3, 929.83, 1098.89),
  ('D2211',    '20230101', 'D2211',    '혈액가스분석(구)',       '혈액가스분석(구)',       '1', '1', '1', '1', '1', '1',  98.0, 107.8,  127.4),
  ('D2212',    '20230101', 'D2212',    '혈액가스분석-정맥(구)',  '혈액가스분석-정맥(구)',  '1', '1', '1', '1', '1', '1', 100.8, 110.88, 131.04),
  ('AA157',    '20230101', 'AA157',    '외래관리료',             '외래관리료',             '1', '1', '1', '1', '1', '1',  24.8,  27.28,  32.24),
  ('AR101',    '20180101', 'AR101',    '개인정신치료(지지요법)', '개인정신치료(지지요법)', '1', '1', '1', '1', '1', '1', 14700, 16170, 19110),
  ('AR102',    '20180101', 'AR102',    '개인정신치료(집중요법)', '개인정신치료(집중요법)', '1', '1', '1', '1', '1', '1', 21500, 23650, 27950),
  ('ZZZ92114', '20180101', 'ZZZ92114', '병원 점수당단가',        '병원 점수당단가',        '0', '1', '0', '1', '0', '1',  73.5,  73.5,   73.5);

INSERT INTO yj (ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_bogu, jk_bogasan, jk_ymd, ys_yakgu) VALUES
  ('C3811',    'C3811',    '알부민(구법)',           '04', '01',  21.4, '1', '1', '20240101', '1'),
  ('E6541',    'E6541',    '복부초음파(구)',         '06', '01', 845.3, '1', '1', '20240101', '1'),
  ('D2211',    'D2211',    '혈액가스분석(구)',       '04', '01',  98.0, '1', '1', '20230101', '1'),
  ('D2212',    'D2212',    '혈액가스분석-정맥(구)',  '04', '01', 100.8, '1', '1', '20230101', '1'),
  ('AA157',    'AA157',    '외래관리료',             '01', '01',  24.8, '1', '1', '20230101', '1'),
  ('AR101',    'AR101',    '개인정신치료(지지요법)', '01', '01', 14700, '1', '1', '20180101', '1'),
  ('AR102',    'AR102',    '개인정신치료(집중요법)', '01', '01', 21500, '1', '1', '20180101', '1'),
  ('ZZZ92114', 'ZZZ92114', '병원 점수당단가',        '',   '10',  73.5, '0', '1', '20180101', '1');

-- Korean medicine: item codes are the fee code zero-padded to eight digits (hNewSugaAdd).
INSERT INTO hsuga (su_code, su_ymd, su_bunryu, su_kormyung, su_engmyung, su_gasan, su_susul, su_ldanga, su_danga, su_jumsu, su_jang, su_gu) VALUES
  ('40011', '20230101', '한-1', '침술-1부위',       'Acupuncture, 1 site',        '1', '0', 0, 0, 120.5, '제2장', '1'),
  ('40030', '20230101', '한-3', '안와내침술(구)',   'Intraorbital acupuncture',   '1', '0', 0, 0,  95.2, '제2장', '1'),
  ('40031', '20230101', '한-3', '비강내침술(구)',   'Intranasal acupuncture',     '1', '0', 0, 0,  97.6, '제2장', '1');

INSERT INTO hys (ys_code, ys_hmcode, ys_yakgu, ys_haesu, ys_ilto, ys_day, ys_notjumsu, ys_etc3) VALUES
  ('00040011', '1010', '1', '1', '1', '1', '0', '00000000'),
  ('00040030', '1010', '1', '1', '1', '1', '0', '00000000'),
  ('00040031', '1010', '1', '1', '1', '1', '0', '00000000');

INSERT INTO hjk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_xraycheck, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES
  ('00040011', '20230101', '40011', '침술-1부위',     '침술-1부위',     '1', '1', '1', '1', '1', '1', 'N', 120.5, 132.55, 156.65),
  ('00040030', '20230101', '40030', '안와내침술(구)', '안와내침술(구)', '1', '1', '1', '1', '1', '1', 'N',  95.2, 104.72, 123.76),
  ('00040031', '20230101', '40031', '비강내침술(구)', '비강내침술(구)', '1', '1', '1', '1', '1', '1', 'N',  97.6, 107.36, 126.88);

INSERT INTO hyj (ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_bogu, jk_bogasan, jk_ymd, ys_yakgu, ys_notjumsu) VALUES
  ('00040011', '40011', '침술-1부위',     '10', '10', 120.5, '1', '1', '20230101', '1', '0'),
  ('00040030', '40030', '안와내침술(구)', '10', '10',  95.2, '1', '1', '20230101', '1', '0'),
  ('00040031', '40031', '비강내침술(구)', '10', '10',  97.6, '1', '1', '20230101', '1', '0');

-- ================================================================ DRG, surgery, anaesthesia, point prices
-- Existing rows these steps act on:
--   V00010100 susulAdd susulcode20180701 Q2860 (jk row re-dated 20180701, jk_etc4 '1')
--   V00010100 machiAdd sugan20180701_3   L1211 (the same, for the code's first five characters);
--                                        L0101 untouched (its source row's 7th character is not '8')
--   V10070190 gasanYulAdd                ZZZ92001 (2023 rate row: the 2024 row keeps its jk_ildanga)
INSERT IGNORE INTO versionlist (vl_version, vl_etc1) VALUES
  ('V00010100', '0'), ('V10070190', '0'), ('V10080470', '0'), ('V10080580', '0');

INSERT INTO ys (ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_haesu, ys_ilto, ys_day, ys_etc3, ys_etc4) VALUES
  ('Q2860', '0701', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('L1211', '0501', '1', '00', '1', '1', '1', '000000000000000000', '0'),
  ('L0101', '0501', '1', '00', '1', '1', '1', '000000000000000000', '0');

INSERT INTO jk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES
  ('Q2860',    '20180101', 'Q2860',    '충수절제술',            '충수절제술',            '1', '1', '1', '1', '1', '1', 5841.2, 6425.32, 7593.56),
  ('L1211',    '20180101', 'L1211',    '전신마취(폐쇄순환식)', '전신마취(폐쇄순환식)', '1', '1', '1', '1', '1', '1', 1480.3, 1628.33, 1924.39),
  ('L0101',    '20180101', 'L0101',    '척수마취',              '척수마취',              '1', '1', '1', '1', '1', '1',  590.4,  649.44,  767.52),
  ('ZZZ92001', '20230101', 'ZZZ92001', '종별가산율',            '종별가산율',            '0', '1', '0', '1', '0', '1', 20, 20, 25);

INSERT INTO yj (ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_bogu, jk_bogasan, jk_ymd, ys_yakgu) VALUES
  ('Q2860',    'Q2860',    '충수절제술',            '07', '01', 5841.2, '1', '1', '20180101', '1'),
  ('L1211',    'L1211',    '전신마취(폐쇄순환식)', '05', '01', 1480.3, '1', '1', '20180101', '1'),
  ('L0101',    'L0101',    '척수마취',              '05', '01',  590.4, '1', '1', '20180101', '1'),
  ('ZZZ92001', 'ZZZ92001', '종별가산율',            '',   '10',   20,   '0', '1', '20230101', '1');

-- ================================================================ Herbal prices and materials, tables copied whole
-- bigupbase as the 2023 release left it (tableDataAddODBCNew "bigupbase"): bigupBaseAlter2024 adds
-- bb_eymd, bb_hmcode, bb_hmname and then updates the table, so a site reaching V10070670 has it.
-- Which step touches which row:
--   V10081400 hYakgaAdd hyakga20250801   647801310 (new price 412 from 20250801), 647802020 (same
--             price: only ys_sungbun), 647803050 (ys_etc3 place 7 '1': the site's own price, untouched)
--   V10070670 bigupBaseAlter2024         MX1220000/20230101 gets bb_eymd 20240131
--   V00010435 ys/yj IA400, IA401, IA410  class 0173 (ys_hmcode; yj ys_hcode 01 + ys_mcode 73)
CREATE TABLE bigupbase (
  bb_code   VARCHAR(20)  NOT NULL,
  bb_ymd    VARCHAR(8)   NOT NULL,
  bb_lclass VARCHAR(60)  NOT NULL DEFAULT '',
  bb_mclass VARCHAR(60)  NOT NULL DEFAULT '',
  bb_sclass VARCHAR(60)  NOT NULL DEFAULT '',
  bb_name   VARCHAR(255) NOT NULL DEFAULT '',
  bb_etc1   VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (bb_code, bb_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO bigupbase (bb_code, bb_ymd, bb_lclass, bb_mclass, bb_sclass, bb_name) VALUES
  ('MX1220000', '20230101', '행위', '처치 및 수술료', '도수치료', '도수치료');

INSERT IGNORE INTO versionlist (vl_version, vl_etc1) VALUES
  ('V00010435', '0'), ('V10050240', '0'), ('V10070670', '0'), ('V10081400', '0');

INSERT INTO hys (ys_code, ys_hmcode, ys_yakgu, ys_haesu, ys_ilto, ys_day, ys_sungbun, ys_notjumsu, ys_etc3) VALUES
  ('647801310', '0301', '3', '3', '1', '1', 'H311101', '0', '00000000'),
  ('647802020', '0301', '3', '3', '1', '1', 'H312401', '0', '00000000'),
  ('647803050', '0301', '3', '3', '1', '1', 'H313501', '0', '00000010');

INSERT INTO hjk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES
  ('647801310', '20240801', '647801310', '갈근탕엑스과립',     '갈근탕엑스과립',     '1', '1', '1', '1', '1', '1', 398, 398, 478),
  ('647802020', '20240801', '647802020', '소청룡탕엑스과립',   '소청룡탕엑스과립',   '1', '1', '1', '1', '1', '1', 385, 385, 462),
  ('647803050', '20240801', '647803050', '반하사심탕엑스과립', '반하사심탕엑스과립', '1', '1', '1', '1', '1', '1', 500, 500, 600);

INSERT INTO hyj (ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_bogu, jk_bogasan, jk_ymd, ys_yakgu) VALUES
  ('647801310', '647801310', '갈근탕엑스과립',     '03', '01', 398, '1', '1', '20240801', '3'),
  ('647802020', '647802020', '소청룡탕엑스과립',   '03', '01', 385, '1', '1', '20240801', '3'),
  ('647803050', '647803050', '반하사심탕엑스과립', '03', '01', 500, '1', '1', '20240801', '3');

INSERT INTO ys (ys_code, ys_hmcode, ys_yakgu, ys_sutakgu, ys_haesu, ys_ilto, ys_day, ys_etc3) VALUES
  ('IA400', '0101', '1', '00', '1', '1', '1', '000000000000000000'),
  ('IA401', '0101', '1', '00', '1', '1', '1', '000000000000000000'),
  ('IA410', '0101', '1', '00', '1', '1', '1', '000000000000000000');

INSERT INTO yj (ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_bogu, jk_bogasan, jk_ymd, ys_yakgu) VALUES
  ('IA400', 'IA400', '수술전후 교육상담료-1회', '01', '01', 24170, '1', '1', '20190101', '1'),
  ('IA401', 'IA401', '수술전후 교육상담료-2회', '01', '01', 16120, '1', '1', '20190101', '1'),
  ('IA410', 'IA410', '수술전후 교육상담 관리료', '01', '01', 8060, '1', '1', '20190101', '1');

-- In-house dispensing items (pharmacy fee codes): site codes ZZZ90xxx linked by jk_ycode.
--   V00010430 pSugaUAdd psugau20190101  ZZZ90021 (Z2000) new price from 20190101; ZZZ90022 (Z3000) unchanged
--   V10080550 pSugaUAdd psugau20250101  ZZZ90021 new price from 20250101
-- The site named ZZZ90021 itself; the central name is '조제기본료'.
-- The auto-insurance prices (V10080700) act on rows above: jSugaUAdd jsugau20250101 on AA157 and
-- AR102, hjSugaUAdd hjsugau20250101 on 00040011 and 00040030.
INSERT INTO ys (ys_code, ys_hmcode, ys_yakgu, ys_ilto, ys_day, ys_etc3, ys_etc4) VALUES
  ('ZZZ90021', '1510', '1', '1', '1', '000', '0'),
  ('ZZZ90022', '1510', '1', '1', '1', '000', '0');

INSERT INTO jk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES
  ('ZZZ90021', '20180101', 'Z2000', '조제기본료(원내)', '조제기본료(원내)', '0', '1', '0', '1', '0', '1', 10.84, 10.84, 10.84),
  ('ZZZ90022', '20180101', 'Z3000', '복약지도료',       '복약지도료',       '0', '1', '0', '1', '0', '1',  9.86,  9.86,  9.86);

INSERT INTO yj (ys_code, jk_ycode, jk_kormyung, ys_mcode, jk_bodanga, jk_bogasan, jk_ymd, ys_yakgu, ys_etc3, ys_etc4) VALUES
  ('ZZZ90021', 'Z2000', '조제기본료(원내)', '10', 10.84, '1', '20180101', '1', '000', '0'),
  ('ZZZ90022', 'Z3000', '복약지도료',       '10',  9.86, '1', '20180101', '1', '000', '0');

-- ================================================================ Reference lists: existing rows
-- Rows an earlier release left here, which the reference-list steps (stubs/central/seed-reference-lists.sql) act on:
--   V10070330 jhAdd        35111000 renamed 전북특별자치도 …
--   V10070350 skNAdd       U07.1/20200101 renamed in sk and hsk
--   V10080030 brAdd        V810 renamed;  vCodeInSkAdd: every vis_gubun '0' row replaced, ('2', …) kept
--   V10080010 vCodeInSkAdd (per symbol) V810's rows replaced, ('0', V193, C16) kept
--   V10080580 ghAdd        20240101 kept beside the 2025 rows
INSERT INTO jh (jh_saupkiho, jh_saupmyung, jh_yuhyung, jh_hal) VALUES
  ('35111000', '전라북도 전주시 완산구', '1', '1');
INSERT INTO sk (sk_code, sk_ymd, sk_kormyung, sk_engmyung) VALUES
  ('U07.1', '20200101', '코로나바이러스감염증-19', 'COVID-19');
INSERT INTO hsk SELECT * FROM sk;
INSERT INTO br (br_code, br_myung, br_mcode) VALUES ('V810', '중증치매 산정특례', 'V');
INSERT INTO vcodeinsk (vis_gubun, vis_vcode, vis_skcode) VALUES
  ('0', 'V810', 'F03'), ('0', 'V193', 'C16'), ('2', 'J06.9', 'J00');
INSERT INTO gh (gh_ymd, gh_myung) VALUES ('20240101', '신정');

-- ================================================================ Base rows
-- Implant co-payment rate (%) of insured patients, 50 from 20160701. V00010100 (ktAddV00010100,
-- run whatever is ticked) writes the 2018-07-01 rate 30 beside it (jk) and over it (yj).
INSERT INTO ys (ys_code, ys_hmcode, ys_yakgu, ys_haesu, ys_ilto, ys_day, ys_etc3, ys_etc4) VALUES
  ('ZZZ91279', '1510', '1', '1', '1', '1', '000', '1');
INSERT INTO jk (jk_code, jk_ymd, jk_ycode, jk_kormyung, jk_engmyung, jk_bogu, jk_bogasan, jk_jbgu, jk_jbgasan, jk_sjgu, jk_sjgasan, jk_bodanga, jk_jbdanga, jk_ildanga) VALUES
  ('ZZZ91279', '20160701', 'ZZZ91279', '임플란트(보험) 본인부담율', '임플란트(보험) 본인부담율', '0', '1', '0', '1', '0', '1', 50, 50, 50);
INSERT INTO yj (ys_code, jk_ycode, jk_kormyung, ys_hcode, ys_mcode, jk_bodanga, jk_bogasan, jk_ymd, ys_yakgu, ys_etc3, ys_etc4) VALUES
  ('ZZZ91279', 'ZZZ91279', '임플란트(보험) 본인부담율', '', '10', 50, '1', '20160701', '1', '000', '1');
