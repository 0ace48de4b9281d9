-- Stand-in for the central update server (continued): the source tables of database `suga` for the
-- herbal-material, herbal-preparation and whole-table steps. Loaded by start-db.sh after seed.sql.
--
--   V10081400  01 tableDataAddODBCNew herbsmedbasis20250801 -> herbsmedbasis
--              02 hYakgaAdd hyakga20250801                  03 tableDataAddODBCNew HiraStdFormAttr
--   V10070670  01 hYakjaeAdd hyakjae20240401                02-04 tableDataAddODBCNew hcheopcar,
--              hcheopsymptomcar, hychimcar                  05 bigupbase2024 -> bigupbase (kept rows)
--              06 bigupmatchcode2024 -> bigupmatchcode, 07 nhicexsk2024 -> nhicexsk (table dropped first)
--   V10050240  01-04 tableDataAddODBC herbsmed, herbsmedbasis, herbspres, herbspresdetail
--   V00010435  01-05 tableDataAdd (MySqlConnection, port 3108) hcheop, hcheoplist, hcheopbunryu,
--              hcheopsymptom, hyakjae (2019 layout, without hyj_gubun)
-- The whole-table loaders copy every column of the source, so a column list here is what the
-- local table gets. What each step should leave is in db/local.sql's herbal prices section.

SET NAMES utf8mb4;

USE suga;

-- ------------------------------------------------------------ V10050240 (2022 pilot, HerbsMed*Create layouts)

CREATE TABLE herbsmed (
  hm_sungbun VARCHAR(9)   NOT NULL,
  hm_name    VARCHAR(100) NOT NULL,
  PRIMARY KEY (hm_sungbun)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO herbsmed VALUES
  ('H00100', '감초'), ('H00250', '당귀'), ('H00310', '백출');

CREATE TABLE herbsmedbasis (
  hmb_ycode        VARCHAR(9)   NOT NULL,
  hmb_symd         VARCHAR(8)   NOT NULL,
  hmb_eymd         VARCHAR(8)   NOT NULL,
  hmb_name         VARCHAR(100) NOT NULL,
  hmb_medname      VARCHAR(100) NOT NULL,
  hmb_site         VARCHAR(9)   NOT NULL,
  hmb_sitename     VARCHAR(100) NOT NULL,
  hmb_content      VARCHAR(20)  NOT NULL,
  hmb_danwi        VARCHAR(20)  NOT NULL,
  hmb_sungbun      VARCHAR(9)   NOT NULL,
  hmb_haedcode     VARCHAR(20)  NOT NULL,
  hmb_standardcode VARCHAR(20)  NOT NULL,
  hmb_etc1         VARCHAR(60)  NOT NULL DEFAULT '',
  hmb_etc2         VARCHAR(60)  NOT NULL DEFAULT '',
  hmb_etc3         VARCHAR(60)  NOT NULL DEFAULT '',
  hmb_etc4         VARCHAR(60)  NOT NULL DEFAULT '',
  hmb_etc5         VARCHAR(60)  NOT NULL DEFAULT '',
  PRIMARY KEY (hmb_ycode, hmb_symd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO herbsmedbasis (hmb_ycode, hmb_symd, hmb_eymd, hmb_name, hmb_medname, hmb_site, hmb_sitename, hmb_content, hmb_danwi, hmb_sungbun, hmb_haedcode, hmb_standardcode) VALUES
  ('651300450', '20201120', '99991231', '감초(절편) 600g',  '감초', 'H13004', '(주)옴니허브',   '600', 'g', 'H00100', 'KP-0010', '8806513004501'),
  ('652100120', '20201120', '99991231', '당귀(절편) 600g',  '당귀', 'H21001', '한풍제약(주)',   '600', 'g', 'H00250', 'KP-0025', '8806521001208'),
  ('653400070', '20201120', '99991231', '백출(절편) 1200g', '백출', 'H34000', '(주)정우당',     '1200', 'g', 'H00310', 'KP-0031', '8806534000705');

CREATE TABLE herbspres (
  hp_category VARCHAR(20)  NOT NULL,
  hp_disease  VARCHAR(20)  NOT NULL,
  hp_code     VARCHAR(20)  NOT NULL,
  hp_name     VARCHAR(100) NOT NULL,
  hp_symd     VARCHAR(8)   NOT NULL,
  hp_eymd     VARCHAR(8)   NOT NULL,
  hp_danga    DOUBLE       NOT NULL,
  hp_kumak    DOUBLE       NOT NULL,
  hp_etc1     VARCHAR(60)  NOT NULL DEFAULT '',
  hp_etc2     VARCHAR(60)  NOT NULL DEFAULT '',
  hp_etc3     VARCHAR(60)  NOT NULL DEFAULT '',
  hp_etc4     VARCHAR(60)  NOT NULL DEFAULT '',
  hp_etc5     VARCHAR(60)  NOT NULL DEFAULT '',
  PRIMARY KEY (hp_category, hp_disease, hp_code, hp_symd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO herbspres (hp_category, hp_disease, hp_code, hp_name, hp_symd, hp_eymd, hp_danga, hp_kumak) VALUES
  ('1', 'G510', 'HP0101', '견정산',   '20201120', '99991231', 1135.5, 11355),
  ('2', 'N944', 'HP0201', '온경탕',   '20201120', '99991231', 1289.4, 12894),
  ('3', 'I693', 'HP0301', '보양환오탕', '20201120', '99991231', 1410.2, 14102);

CREATE TABLE herbspresdetail (
  hpd_category    VARCHAR(20)  NOT NULL,
  hpd_disease     VARCHAR(20)  NOT NULL,
  hpd_code        VARCHAR(20)  NOT NULL,
  hpd_name        VARCHAR(100) NOT NULL,
  hpd_sungbun     VARCHAR(9)   NOT NULL,
  hpd_sungbunname VARCHAR(100) NOT NULL,
  hpd_symd        VARCHAR(8)   NOT NULL,
  hpd_eymd        VARCHAR(8)   NOT NULL,
  hpd_quantity    DOUBLE       NOT NULL,
  hpd_etc1        VARCHAR(60)  NOT NULL DEFAULT '',
  hpd_etc2        VARCHAR(60)  NOT NULL DEFAULT '',
  hpd_etc3        VARCHAR(60)  NOT NULL DEFAULT '',
  hpd_etc4        VARCHAR(60)  NOT NULL DEFAULT '',
  hpd_etc5        VARCHAR(60)  NOT NULL DEFAULT '',
  PRIMARY KEY (hpd_category, hpd_disease, hpd_code, hpd_sungbun, hpd_symd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO herbspresdetail (hpd_category, hpd_disease, hpd_code, hpd_name, hpd_sungbun, hpd_sungbunname, hpd_symd, hpd_eymd, hpd_quantity) VALUES
  ('1', 'G510', 'HP0101', '견정산', 'H00100', '감초', '20201120', '99991231', 2.0),
  ('1', 'G510', 'HP0101', '견정산', 'H00250', '당귀', '20201120', '99991231', 4.0),
  ('2', 'N944', 'HP0201', '온경탕', 'H00310', '백출', '20201120', '99991231', 3.75);

-- ------------------------------------------------------------ V10081400 (2025-08-01)

-- The 2025 layout: the key includes hmb_standardcode (herbsMedBasisAlter20240429).
CREATE TABLE herbsmedbasis20250801 LIKE herbsmedbasis;
ALTER TABLE herbsmedbasis20250801 DROP PRIMARY KEY, ADD PRIMARY KEY (hmb_ycode, hmb_symd, hmb_standardcode);

INSERT INTO herbsmedbasis20250801 (hmb_ycode, hmb_symd, hmb_eymd, hmb_name, hmb_medname, hmb_site, hmb_sitename, hmb_content, hmb_danwi, hmb_sungbun, hmb_haedcode, hmb_standardcode) VALUES
  ('651300450', '20250801', '99991231', '감초(절편) 600g', '감초', 'H13004', '(주)옴니허브', '600', 'g', 'H00100', 'KP-0010', '8806513004501'),
  ('651300450', '20250801', '99991231', '감초(절편) 600g', '감초', 'H13004', '(주)옴니허브', '600', 'g', 'H00100', 'KP-0010', '8806513004518'),
  ('655800210', '20250801', '99991231', '황기(절편) 600g', '황기', 'H58002', '한풍제약(주)', '600', 'g', 'H00580', 'KP-0058', '8806558002105');

-- Herbal preparation prices (hYakgaAdd: the row's own columns go into local hyakga; ya_code is the
-- product code the site's hjk rows carry in jk_ycode; ya_danga the new price per pack).
CREATE TABLE hyakga20250801 (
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
  ya_sungbun  VARCHAR(9)   NOT NULL DEFAULT '',
  ya_etc1     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc2     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc3     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc4     VARCHAR(255) NOT NULL DEFAULT '',
  ya_etc5     VARCHAR(255) NOT NULL DEFAULT '',
  ya_cymd     VARCHAR(8)   NOT NULL DEFAULT '',
  PRIMARY KEY (ya_code, ya_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- 647801310 new price 412 (was 398), 647802020 same price 385 (only its ingredient code changes),
-- 647803050 new price 540, but the site fixed its own price (hys ys_etc3 place 7 '1').
INSERT INTO hyakga20250801 (ya_code, ya_ymd, ya_myung, ya_sitecode, ya_site, ya_danwi, ya_content, ya_danga, ya_ocode, ya_gubun, ya_sungbun, ya_cymd) VALUES
  ('647801310', '20250801', '갈근탕엑스과립',     'A0478', '한국신약(주)', '포', '3g',   412, '', '1', 'H311100', '20250715'),
  ('647802020', '20250801', '소청룡탕엑스과립',   'A0478', '한국신약(주)', '포', '3g',   385, '', '1', 'H312400', '20250715'),
  ('647803050', '20250801', '반하사심탕엑스과립', 'A0312', '(주)한풍제약', '포', '2.5g', 540, '', '1', 'H313500', '20250715');

-- Imaging quality evaluation: source and target share the name (mixed case on purpose).
CREATE TABLE HiraStdFormAttr (
  sfa_formcode VARCHAR(10)  NOT NULL,
  sfa_attrcode VARCHAR(10)  NOT NULL,
  sfa_attrname VARCHAR(100) NOT NULL DEFAULT '',
  sfa_type     VARCHAR(1)   NOT NULL DEFAULT 'C',
  sfa_len      INT          NOT NULL DEFAULT 0,
  PRIMARY KEY (sfa_formcode, sfa_attrcode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

INSERT INTO HiraStdFormAttr VALUES
  ('IMG01', 'A001', '검사일자',          'D', 8),
  ('IMG01', 'A002', '판독의 면허번호',   'C', 10),
  ('IMG01', 'A003', '판독소견 작성여부', 'C', 1);

-- ------------------------------------------------------------ V10070670 (2024-04-01)

-- Herbal materials, 2024 layout: hyj_gubun first, 13 columns in the local hyakjae's order.
CREATE TABLE hyakjae20240401 (
  hyj_gubun   VARCHAR(1)   NOT NULL DEFAULT '0',
  hyj_code    VARCHAR(8)   NOT NULL,
  hyj_myung   VARCHAR(30)  NOT NULL DEFAULT '',
  hyj_autoin  VARCHAR(1)   NOT NULL DEFAULT '',
  hyj_sungbun VARCHAR(255) NOT NULL DEFAULT '',
  hyj_yongdo  VARCHAR(255) NOT NULL DEFAULT '',
  hyj_yakri   TEXT         NOT NULL,
  hyj_chamgo  TEXT         NOT NULL,
  hyj_etc1    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc2    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc3    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc4    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc5    VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (hyj_gubun, hyj_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- 감초 under gubun '0' takes over the code of a 감초 the site already has (hYakjaeCodeSeek).
INSERT INTO hyakjae20240401 VALUES
  ('0', 'H0010', '감초', '1', 'Glycyrrhizae Radix et Rhizoma', '보비익기, 청열해독', '감미, 평. 심폐비위경.', '', '', '', '', '', ''),
  ('0', 'H0025', '당귀', '1', 'Angelicae Gigantis Radix',      '보혈활혈',           '감신, 온. 간심비경.',   '', '', '', '', '', ''),
  ('1', 'C0058', '황기', '1', 'Astragali Radix',               '보기승양',           '감, 미온. 비폐경.',     '자동차보험', '', '', '', '', '');

-- Car-insurance herbal prescriptions, their pattern codes and pharmacopuncture solutions.
CREATE TABLE hcheopcar (
  hcc_code  VARCHAR(10)  NOT NULL,
  hcc_name  VARCHAR(100) NOT NULL DEFAULT '',
  hcc_symd  VARCHAR(8)   NOT NULL DEFAULT '',
  hcc_danga DOUBLE       NOT NULL DEFAULT 0,
  PRIMARY KEY (hcc_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hcheopcar VALUES
  ('40701', '첩약(1일분) 기본방', '20240401', 17820),
  ('40702', '첩약(1일분) 가감방', '20240401', 19260);

CREATE TABLE hcheopsymptomcar (
  hcs_code  VARCHAR(10)  NOT NULL,
  hcs_name  VARCHAR(100) NOT NULL DEFAULT '',
  hcs_cheop VARCHAR(10)  NOT NULL DEFAULT '',
  PRIMARY KEY (hcs_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hcheopsymptomcar VALUES
  ('U6301', '기체어혈증', '40701'),
  ('U6302', '풍한습증',   '40702');

CREATE TABLE hychimcar (
  hyc_code  VARCHAR(10)  NOT NULL,
  hyc_name  VARCHAR(100) NOT NULL DEFAULT '',
  hyc_danwi VARCHAR(10)  NOT NULL DEFAULT '',
  hyc_danga DOUBLE       NOT NULL DEFAULT 0,
  PRIMARY KEY (hyc_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hychimcar VALUES
  ('YC001', '중성어혈약침', 'cc', 4300),
  ('YC002', '황련해독약침', 'cc', 4650);

-- Non-covered items report, 2024 layout: bb_eymd, bb_hmcode, bb_hmname as bigupBaseAlter2024 adds them.
CREATE TABLE bigupbase2024 (
  bb_code   VARCHAR(20)  NOT NULL,
  bb_ymd    VARCHAR(8)   NOT NULL,
  bb_eymd   VARCHAR(8)   NOT NULL,
  bb_lclass VARCHAR(60)  NOT NULL DEFAULT '',
  bb_mclass VARCHAR(60)  NOT NULL DEFAULT '',
  bb_sclass VARCHAR(60)  NOT NULL DEFAULT '',
  bb_hmcode VARCHAR(4)   NOT NULL,
  bb_hmname VARCHAR(100) NOT NULL,
  bb_name   VARCHAR(255) NOT NULL DEFAULT '',
  bb_etc1   VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (bb_code, bb_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO bigupbase2024 VALUES
  ('MX1220000', '20240201', '99991231', '행위', '처치 및 수술료', '도수치료',       '0901', '이학요법료', '도수치료',         ''),
  ('ND0010001', '20240201', '99991231', '치료재료', '기타',         '체외충격파치료', '0901', '이학요법료', '체외충격파치료', '');

CREATE TABLE bigupmatchcode2024 (
  bm_code      VARCHAR(20)  NOT NULL,
  bm_matchcode VARCHAR(20)  NOT NULL,
  bm_name      VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (bm_code, bm_matchcode)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO bigupmatchcode2024 VALUES
  ('MX1220000', 'MM105', '도수치료'),
  ('ND0010001', 'MM305', '체외충격파치료');

CREATE TABLE nhicexsk2024 (
  ne_sk   VARCHAR(10)  NOT NULL,
  ne_ymd  VARCHAR(8)   NOT NULL,
  ne_name VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (ne_sk, ne_ymd)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO nhicexsk2024 VALUES
  ('C50', '20240201', '유방의 악성 신생물'),
  ('M51', '20240201', '기타 추간판 장애');

-- ------------------------------------------------------------ V00010435 (2019, read as root on port 3108)

CREATE TABLE hcheop (
  hc_code  VARCHAR(10)  NOT NULL,
  hc_name  VARCHAR(100) NOT NULL DEFAULT '',
  hc_bunryu VARCHAR(4)  NOT NULL DEFAULT '',
  hc_danga DOUBLE       NOT NULL DEFAULT 0,
  PRIMARY KEY (hc_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hcheop VALUES
  ('HC0001', '오적산',     'B01', 11560.5),
  ('HC0002', '보중익기탕', 'B02', 12780);

-- hcl_seq is an INT: TableInsert writes numbers bare.
CREATE TABLE hcheoplist (
  hcl_code   VARCHAR(10) NOT NULL,
  hcl_seq    INT         NOT NULL,
  hcl_hyjcode VARCHAR(8) NOT NULL DEFAULT '',
  hcl_qty    DOUBLE      NOT NULL DEFAULT 0,
  PRIMARY KEY (hcl_code, hcl_seq)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hcheoplist VALUES
  ('HC0001', 1, 'H001', 1.5),
  ('HC0001', 2, 'H002', 3.75),
  ('HC0002', 1, 'H001', 1.875);

CREATE TABLE hcheopbunryu (
  hcb_code VARCHAR(4)   NOT NULL,
  hcb_name VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (hcb_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hcheopbunryu VALUES ('B01', '이기제'), ('B02', '보익제');

CREATE TABLE hcheopsymptom (
  hcs_code   VARCHAR(10)  NOT NULL,
  hcs_name   VARCHAR(100) NOT NULL DEFAULT '',
  hcs_hccode VARCHAR(10)  NOT NULL DEFAULT '',
  PRIMARY KEY (hcs_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hcheopsymptom VALUES
  ('S0101', '한습증', 'HC0001'),
  ('S0201', '기허증', 'HC0002');

-- Herbal materials, 2019 layout (no hyj_gubun; hYakjaeAlterTable adds it in 2024).
CREATE TABLE hyakjae (
  hyj_code    VARCHAR(8)   NOT NULL,
  hyj_myung   VARCHAR(30)  NOT NULL DEFAULT '',
  hyj_autoin  VARCHAR(1)   NOT NULL DEFAULT '',
  hyj_sungbun VARCHAR(255) NOT NULL DEFAULT '',
  hyj_yongdo  VARCHAR(255) NOT NULL DEFAULT '',
  hyj_yakri   TEXT         NOT NULL,
  hyj_chamgo  TEXT         NOT NULL,
  hyj_etc1    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc2    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc3    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc4    VARCHAR(255) NOT NULL DEFAULT '',
  hyj_etc5    VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (hyj_code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
INSERT INTO hyakjae VALUES
  ('H001', '감초', '1', 'Glycyrrhizae Radix', '보비익기', '감미, 평.', '', '', '', '', '', ''),
  ('H002', '창출', '1', 'Atractylodis Rhizoma', '조습건비', '신고, 온.', '', '', '', '', '', '');
