-- jalteTix: every table the code under src/ reads or writes, columns as its SQL names them.
-- Dates are text as the code writes them: *_ymd 'yyyyMMdd', *_date 'yyyyMMddHHmmss'
-- (DATE_FORMAT(now(),'%Y%m%d%H%i%s')), times 'HHmmss'.
-- No rows: programlicense stays empty; a hospital fills wj, doctor, sung, setup, foodstaff, employee.

CREATE DATABASE IF NOT EXISTS cs2002 CHARACTER SET utf8mb4;
USE cs2002;

-- DUR checks sent (one row per prescription); durListSave, dlReadFromRs
CREATE TABLE IF NOT EXISTS durlist (
  dl_auto            BIGINT NOT NULL AUTO_INCREMENT,
  dl_jrauto          DOUBLE NOT NULL DEFAULT 0,
  dl_saup            VARCHAR(10) NOT NULL DEFAULT '',
  dl_weibgu          VARCHAR(10) NOT NULL DEFAULT '',
  dl_chart           VARCHAR(20) NOT NULL DEFAULT '',
  dl_yuhyung         VARCHAR(10) NOT NULL DEFAULT '',
  dl_jinchal         VARCHAR(20) NOT NULL DEFAULT '',
  dl_ymd             VARCHAR(8) NOT NULL DEFAULT '',
  dl_send            VARCHAR(10) NOT NULL DEFAULT '',
  dl_inout           VARCHAR(10) NOT NULL DEFAULT '',
  dl_tewonday        VARCHAR(10) NOT NULL DEFAULT '',
  dl_gyobu           INT NOT NULL DEFAULT 0,
  dl_admintype       VARCHAR(10) NOT NULL DEFAULT '',
  dl_jumin           VARCHAR(255) NOT NULL DEFAULT '',
  dl_suname          VARCHAR(100) NOT NULL DEFAULT '',
  dl_tel             VARCHAR(50) NOT NULL DEFAULT '',
  dl_pregnant        VARCHAR(10) NOT NULL DEFAULT '',
  dl_yoyangkiho      VARCHAR(20) NOT NULL DEFAULT '',
  dl_hospital        VARCHAR(100) NOT NULL DEFAULT '',
  dl_time            VARCHAR(20) NOT NULL DEFAULT '',
  dl_docname         VARCHAR(100) NOT NULL DEFAULT '',
  dl_doctype         VARCHAR(10) NOT NULL DEFAULT '',
  dl_meonheo         VARCHAR(20) NOT NULL DEFAULT '',
  dl_vcode           VARCHAR(20) NOT NULL DEFAULT '',
  dl_kwamok          VARCHAR(10) NOT NULL DEFAULT '',
  dl_skcode          VARCHAR(20) NOT NULL DEFAULT '',
  dl_type            VARCHAR(10) NOT NULL DEFAULT '',
  dl_jojechamgo      VARCHAR(1000) NOT NULL DEFAULT '',
  dl_ilsu            INT NOT NULL DEFAULT 0,
  dl_swcode          VARCHAR(50) NOT NULL DEFAULT '',
  dl_swlicense       VARCHAR(100) NOT NULL DEFAULT '',
  dl_prscyn          VARCHAR(10) NOT NULL DEFAULT '',
  dl_medcount        INT NOT NULL DEFAULT 0,
  dl_dc              VARCHAR(10) NOT NULL DEFAULT '',
  dl_dreasoncd       VARCHAR(20) NOT NULL DEFAULT '',
  dl_dreason         VARCHAR(1000) NOT NULL DEFAULT '',
  dl_pmchk           VARCHAR(10) NOT NULL DEFAULT '0',
  dl_pmno            VARCHAR(20) NOT NULL DEFAULT '',
  dl_pmname          VARCHAR(100) NOT NULL DEFAULT '',
  dl_pmmeonheo       VARCHAR(20) NOT NULL DEFAULT '',
  dl_pmymd           VARCHAR(8) NOT NULL DEFAULT '',
  dl_pmtime          VARCHAR(6) NOT NULL DEFAULT '',
  dl_pmreasoncd      VARCHAR(20) NOT NULL DEFAULT '',
  dl_pmreason        VARCHAR(1000) NOT NULL DEFAULT '',
  dl_orgprscpresdt   VARCHAR(20) NOT NULL DEFAULT '',
  dl_orgmprscgrantno VARCHAR(30) NOT NULL DEFAULT '',
  dl_orgmrgno        VARCHAR(30) NOT NULL DEFAULT '',
  dl_indate          VARCHAR(14) NOT NULL DEFAULT '',
  dl_update          VARCHAR(14) NOT NULL DEFAULT '',
  dl_dcdate          VARCHAR(14) NOT NULL DEFAULT '',
  dl_pmdate          VARCHAR(14) NOT NULL DEFAULT '',
  dl_cadate          VARCHAR(14) NOT NULL DEFAULT '',
  dl_inuser          VARCHAR(50) NOT NULL DEFAULT '',
  dl_upuser          VARCHAR(50) NOT NULL DEFAULT '',
  dl_dcuser          VARCHAR(50) NOT NULL DEFAULT '',
  dl_pmuser          VARCHAR(50) NOT NULL DEFAULT '',
  dl_causer          VARCHAR(50) NOT NULL DEFAULT '',
  dl_insign          INT NULL DEFAULT NULL,
  dl_upsign          INT NULL DEFAULT NULL,
  dl_dcsign          INT NULL DEFAULT NULL,
  dl_incert          VARCHAR(255) NOT NULL DEFAULT '',
  dl_upcert          VARCHAR(255) NOT NULL DEFAULT '',
  dl_dccert          VARCHAR(255) NOT NULL DEFAULT '',
  dl_pmcert          VARCHAR(255) NOT NULL DEFAULT '',
  dl_cacert          VARCHAR(255) NOT NULL DEFAULT '',
  dl_etc1            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc2            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc3            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc4            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc5            VARCHAR(100) NOT NULL DEFAULT '',
  dl_computer        VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc6            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc7            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc8            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc9            VARCHAR(100) NOT NULL DEFAULT '',
  dl_etc10           VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (dl_auto)
) CHARACTER SET utf8mb4;

-- DUR results and reasons per durlist row; durReasonListSave, drlReadFromRs
CREATE TABLE IF NOT EXISTS durreasonlist (
  drl_dlauto       BIGINT NOT NULL DEFAULT 0,
  drl_auto         INT NOT NULL DEFAULT 0,
  drl_jyauto       DOUBLE NOT NULL DEFAULT 0,
  drl_saup         VARCHAR(10) NOT NULL DEFAULT '',
  drl_weibgu       VARCHAR(10) NOT NULL DEFAULT '',
  drl_chart        VARCHAR(20) NOT NULL DEFAULT '',
  drl_yuhyung      VARCHAR(10) NOT NULL DEFAULT '',
  drl_jinchal      VARCHAR(20) NOT NULL DEFAULT '',
  drl_ymd          VARCHAR(8) NOT NULL DEFAULT '',
  drl_index        INT NOT NULL DEFAULT 0,
  drl_seq          INT NOT NULL DEFAULT 0,
  drl_ordernumber  VARCHAR(30) NOT NULL DEFAULT '',
  drl_yscode       VARCHAR(30) NOT NULL DEFAULT '',
  drl_ycode        VARCHAR(30) NOT NULL DEFAULT '',
  drl_ysmyung      VARCHAR(200) NOT NULL DEFAULT '',
  drl_sungbun      VARCHAR(30) NOT NULL DEFAULT '',
  drl_sungname     VARCHAR(200) NOT NULL DEFAULT '',
  drl_htoyak       DOUBLE NOT NULL DEFAULT 0,
  drl_haesu        DOUBLE NOT NULL DEFAULT 0,
  drl_chongto      DOUBLE NOT NULL DEFAULT 0,
  drl_bigup        VARCHAR(10) NOT NULL DEFAULT '',
  drl_inout        VARCHAR(10) NOT NULL DEFAULT '',
  drl_type         VARCHAR(10) NOT NULL DEFAULT '',
  drl_examtype     VARCHAR(10) NOT NULL DEFAULT '',
  drl_level        VARCHAR(10) NOT NULL DEFAULT '',
  drl_message      VARCHAR(2000) NOT NULL DEFAULT '',
  drl_notice       VARCHAR(2000) NOT NULL DEFAULT '',
  drl_reasoncd     VARCHAR(20) NOT NULL DEFAULT '',
  drl_reason       VARCHAR(1000) NOT NULL DEFAULT '',
  drl_creasoncd    VARCHAR(20) NOT NULL DEFAULT '',
  drl_creason      VARCHAR(1000) NOT NULL DEFAULT '',
  drl_cspcode      VARCHAR(20) NOT NULL DEFAULT '',
  drl_dymd         VARCHAR(10) NOT NULL DEFAULT '',
  drl_dtime        VARCHAR(10) NOT NULL DEFAULT '',
  drl_dgyobu       VARCHAR(30) NOT NULL DEFAULT '',
  drl_dyoyangkiho  VARCHAR(20) NOT NULL DEFAULT '',
  drl_dhospital    VARCHAR(100) NOT NULL DEFAULT '',
  drl_dhostel      VARCHAR(50) NOT NULL DEFAULT '',
  drl_ddocname     VARCHAR(100) NOT NULL DEFAULT '',
  drl_dmeonheo     VARCHAR(20) NOT NULL DEFAULT '',
  drl_pymd         VARCHAR(10) NOT NULL DEFAULT '',
  drl_ptime        VARCHAR(10) NOT NULL DEFAULT '',
  drl_pyoyangkiho  VARCHAR(20) NOT NULL DEFAULT '',
  drl_phospital    VARCHAR(100) NOT NULL DEFAULT '',
  drl_phostel      VARCHAR(50) NOT NULL DEFAULT '',
  drl_pdocname     VARCHAR(100) NOT NULL DEFAULT '',
  drl_pmeonheo     VARCHAR(20) NOT NULL DEFAULT '',
  drl_dyscode      VARCHAR(30) NOT NULL DEFAULT '',
  drl_dycode       VARCHAR(30) NOT NULL DEFAULT '',
  drl_dysmyung     VARCHAR(200) NOT NULL DEFAULT '',
  drl_dsungbun     VARCHAR(30) NOT NULL DEFAULT '',
  drl_dsungname    VARCHAR(200) NOT NULL DEFAULT '',
  drl_dhtoyak      DOUBLE NOT NULL DEFAULT 0,
  drl_dhaesu       DOUBLE NOT NULL DEFAULT 0,
  drl_dchongto     INT NOT NULL DEFAULT 0,
  drl_dc           VARCHAR(10) NOT NULL DEFAULT '',
  drl_indate       VARCHAR(14) NOT NULL DEFAULT '',
  drl_update       VARCHAR(14) NOT NULL DEFAULT '',
  drl_dcdate       VARCHAR(14) NOT NULL DEFAULT '',
  drl_inuser       VARCHAR(50) NOT NULL DEFAULT '',
  drl_upuser       VARCHAR(50) NOT NULL DEFAULT '',
  drl_dcuser       VARCHAR(50) NOT NULL DEFAULT '',
  drl_insign       INT NULL DEFAULT NULL,
  drl_upsign       INT NULL DEFAULT NULL,
  drl_dcsign       INT NULL DEFAULT NULL,
  drl_incert       VARCHAR(255) NOT NULL DEFAULT '',
  drl_upcert       VARCHAR(255) NOT NULL DEFAULT '',
  drl_dccert       VARCHAR(255) NOT NULL DEFAULT '',
  drl_etc1         VARCHAR(100) NOT NULL DEFAULT '',
  drl_etc2         VARCHAR(100) NOT NULL DEFAULT '',
  drl_etc3         VARCHAR(100) NOT NULL DEFAULT '',
  drl_etc4         VARCHAR(100) NOT NULL DEFAULT '',
  drl_etc5         VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (drl_dlauto, drl_auto)
) CHARACTER SET utf8mb4;

-- Medicines of each durlist row. Template only: the code writes to durmediYYYY,
-- made by TableCreate as CREATE TABLE durmediYYYY LIKE durmedi. durMediSave, drmReadFromRs
CREATE TABLE IF NOT EXISTS durmedi (
  drm_dlauto       BIGINT NOT NULL DEFAULT 0,
  drm_auto         INT NOT NULL DEFAULT 0,
  drm_chart        VARCHAR(20) NOT NULL DEFAULT '',
  drm_ymd          VARCHAR(8) NOT NULL DEFAULT '',
  drm_seq          INT NOT NULL DEFAULT 0,
  drm_jyseq        INT NOT NULL DEFAULT 0,
  drm_ordernumber  VARCHAR(30) NOT NULL DEFAULT '',
  drm_yscode       VARCHAR(30) NOT NULL DEFAULT '',
  drm_ycode        VARCHAR(30) NOT NULL DEFAULT '',
  drm_ysmyung      VARCHAR(200) NOT NULL DEFAULT '',
  drm_sungbun      VARCHAR(30) NOT NULL DEFAULT '',
  drm_sungname     VARCHAR(200) NOT NULL DEFAULT '',
  drm_htoyak       DOUBLE NOT NULL DEFAULT 0,
  drm_haesu        INT NOT NULL DEFAULT 0,
  drm_chongto      INT NOT NULL DEFAULT 0,
  drm_yongbup      VARCHAR(200) NOT NULL DEFAULT '',
  drm_yakgu        VARCHAR(10) NOT NULL DEFAULT '',
  drm_bigup        VARCHAR(10) NOT NULL DEFAULT '',
  drm_inout        VARCHAR(10) NOT NULL DEFAULT '',
  drm_type         VARCHAR(10) NOT NULL DEFAULT '',
  drm_examtype     VARCHAR(10) NOT NULL DEFAULT '',
  drm_level        VARCHAR(10) NOT NULL DEFAULT '',
  drm_message      VARCHAR(2000) NOT NULL DEFAULT '',
  drm_notice       VARCHAR(2000) NOT NULL DEFAULT '',
  drm_reasoncd     VARCHAR(20) NOT NULL DEFAULT '',
  drm_reason       VARCHAR(1000) NOT NULL DEFAULT '',
  drm_preasoncd    VARCHAR(20) NOT NULL DEFAULT '',
  drm_preason      VARCHAR(1000) NOT NULL DEFAULT '',
  drm_dc           VARCHAR(10) NOT NULL DEFAULT '',
  drm_indate       VARCHAR(14) NOT NULL DEFAULT '',
  drm_update       VARCHAR(14) NOT NULL DEFAULT '',
  drm_dcdate       VARCHAR(14) NOT NULL DEFAULT '',
  drm_inuser       VARCHAR(50) NOT NULL DEFAULT '',
  drm_upuser       VARCHAR(50) NOT NULL DEFAULT '',
  drm_dcuser       VARCHAR(50) NOT NULL DEFAULT '',
  drm_insign       INT NULL DEFAULT NULL,
  drm_upsign       INT NULL DEFAULT NULL,
  drm_dcsign       INT NULL DEFAULT NULL,
  drm_incert       VARCHAR(255) NOT NULL DEFAULT '',
  drm_upcert       VARCHAR(255) NOT NULL DEFAULT '',
  drm_dccert       VARCHAR(255) NOT NULL DEFAULT '',
  drm_etc1         VARCHAR(100) NOT NULL DEFAULT '',
  drm_etc2         VARCHAR(100) NOT NULL DEFAULT '',
  drm_etc3         VARCHAR(100) NOT NULL DEFAULT '',
  drm_etc4         VARCHAR(100) NOT NULL DEFAULT '',
  drm_etc5         VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (drm_dlauto, drm_auto)
) CHARACTER SET utf8mb4;

-- First DUR (DUR1 tab of frmHiraDURList); DURReasonSave, durReasonExist
CREATE TABLE IF NOT EXISTS durreason (
  durr_saup         VARCHAR(10) NOT NULL DEFAULT '',
  durr_weibgu       VARCHAR(10) NOT NULL DEFAULT '',
  durr_chart        VARCHAR(20) NOT NULL DEFAULT '',
  durr_yuhyung      VARCHAR(10) NOT NULL DEFAULT '',
  durr_jinchal      VARCHAR(20) NOT NULL DEFAULT '',
  durr_ymd          VARCHAR(8) NOT NULL DEFAULT '',
  durr_ycode        VARCHAR(30) NOT NULL DEFAULT '',
  durr_dycode       VARCHAR(30) NOT NULL DEFAULT '',
  durr_type         VARCHAR(10) NOT NULL DEFAULT '',
  durr_durcnt       INT NOT NULL DEFAULT 0,
  durr_end          VARCHAR(10) NOT NULL DEFAULT '',
  durr_isurertype   VARCHAR(10) NOT NULL DEFAULT '',
  durr_yoyangkiho   VARCHAR(20) NOT NULL DEFAULT '',
  durr_suname       VARCHAR(100) NOT NULL DEFAULT '',
  durr_jumin        VARCHAR(255) NOT NULL DEFAULT '',
  durr_symd         VARCHAR(8) NOT NULL DEFAULT '',
  durr_gyobukiho    VARCHAR(20) NOT NULL DEFAULT '',
  durr_gyobu        VARCHAR(30) NOT NULL DEFAULT '',
  durr_telephone    VARCHAR(50) NOT NULL DEFAULT '',
  durr_message      VARCHAR(2000) NOT NULL DEFAULT '',
  durr_reason       VARCHAR(1000) NOT NULL DEFAULT '',
  durr_usetogether  INT NOT NULL DEFAULT 0,
  durr_agelimit     VARCHAR(20) NOT NULL DEFAULT '',
  durr_agelimival   VARCHAR(20) NOT NULL DEFAULT '',
  durr_agelimiunit  VARCHAR(20) NOT NULL DEFAULT '',
  durr_safetype     VARCHAR(20) NOT NULL DEFAULT '',
  durr_doubleycode  VARCHAR(30) NOT NULL DEFAULT '',
  durr_yakgu        VARCHAR(10) NOT NULL DEFAULT '',
  durr_wecode       VARCHAR(30) NOT NULL DEFAULT '',
  durr_yname        VARCHAR(200) NOT NULL DEFAULT '',
  durr_sungbun      VARCHAR(30) NOT NULL DEFAULT '',
  durr_sungname     VARCHAR(200) NOT NULL DEFAULT '',
  durr_htoyak       DOUBLE NOT NULL DEFAULT 0,
  durr_haesu        DOUBLE NOT NULL DEFAULT 0,
  durr_chongto      DOUBLE NOT NULL DEFAULT 0,
  durr_dyakgu       VARCHAR(10) NOT NULL DEFAULT '',
  durr_dwecode      VARCHAR(30) NOT NULL DEFAULT '',
  durr_dyname       VARCHAR(200) NOT NULL DEFAULT '',
  durr_dsungbun     VARCHAR(30) NOT NULL DEFAULT '',
  durr_dsungname    VARCHAR(200) NOT NULL DEFAULT '',
  durr_dhtoyak      DOUBLE NOT NULL DEFAULT 0,
  durr_dhaesu       DOUBLE NOT NULL DEFAULT 0,
  durr_dchongto     DOUBLE NOT NULL DEFAULT 0,
  durr_file         VARCHAR(255) NOT NULL DEFAULT '',
  durr_etc1         VARCHAR(100) NOT NULL DEFAULT '',
  durr_etc2         VARCHAR(100) NOT NULL DEFAULT '',
  durr_etc3         VARCHAR(100) NOT NULL DEFAULT '',
  durr_etc4         VARCHAR(100) NOT NULL DEFAULT '',
  durr_etc5         VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (durr_saup, durr_weibgu, durr_chart, durr_yuhyung, durr_jinchal, durr_ymd,
               durr_ycode, durr_dycode, durr_type)
) CHARACTER SET utf8mb4;

-- Patients. wj_jumin is stored as wj_enctype says (empty: plain text).
-- wj_etc3 mother's resident number, wj_etc6 mother's name,
-- wj_etc23 birth report: time HHmmss + multiple-birth kind + order.
CREATE TABLE IF NOT EXISTS wj (
  wj_chart     VARCHAR(20) NOT NULL,
  wj_suname    VARCHAR(100) NOT NULL DEFAULT '',
  wj_jumin     VARCHAR(255) NOT NULL DEFAULT '',
  wj_enctype   VARCHAR(10) NOT NULL DEFAULT '',
  wj_birthday  VARCHAR(8) NOT NULL DEFAULT '',
  wj_sex       VARCHAR(10) NOT NULL DEFAULT '',
  wj_etc3      VARCHAR(100) NOT NULL DEFAULT '',
  wj_etc6      VARCHAR(100) NOT NULL DEFAULT '',
  wj_etc23     VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (wj_chart)
) CHARACTER SET utf8mb4;

-- Change log of patient records (WjData.SaveLog)
CREATE TABLE IF NOT EXISTS wjlog (
  wjl_auto    BIGINT NOT NULL AUTO_INCREMENT,
  wjl_chart   VARCHAR(20) NOT NULL DEFAULT '',
  wjl_kind    VARCHAR(50) NOT NULL DEFAULT '',
  wjl_time    VARCHAR(14) NOT NULL DEFAULT '',
  wjl_user    VARCHAR(50) NOT NULL DEFAULT '',
  wjl_memo    VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (wjl_auto)
) CHARACTER SET utf8mb4;

-- Doctors by period: active from doctor_ymd, doctor_jungji '' or its stop date (yyyyMMdd).
-- doctor_meonheo is the licence number doctorMeonheoSeek reads.
CREATE TABLE IF NOT EXISTS doctor (
  doctor_code     VARCHAR(20) NOT NULL,
  doctor_ymd      VARCHAR(8) NOT NULL DEFAULT '',
  doctor_jungji   VARCHAR(8) NOT NULL DEFAULT '',
  doctor_myung    VARCHAR(100) NOT NULL DEFAULT '',
  doctor_saup     VARCHAR(20) NOT NULL DEFAULT '',
  doctor_kwamok   VARCHAR(10) NOT NULL DEFAULT '',
  doctor_meonheo  VARCHAR(20) NOT NULL DEFAULT '',
  PRIMARY KEY (doctor_code, doctor_ymd)
) CHARACTER SET utf8mb4;

-- Ingredient names (sungNameSeek)
CREATE TABLE IF NOT EXISTS sung (
  sung_code   VARCHAR(30) NOT NULL,
  sung_myung  VARCHAR(200) NOT NULL DEFAULT '',
  PRIMARY KEY (sung_code)
) CHARACTER SET utf8mb4;

-- DUR master tables, loaded from the DUR client's m.db by DURUpdate (TBJBDnnUpdate).
-- Each loader writes all columns in table order, so field count and order matter;
-- cN names a field by position where the code does not name it.
CREATE TABLE IF NOT EXISTS tbjbd43 (
  c1 VARCHAR(1000) NOT NULL DEFAULT '',
  c2 VARCHAR(1000) NOT NULL DEFAULT '',
  c3 VARCHAR(1000) NOT NULL DEFAULT '',
  c4 VARCHAR(1000) NOT NULL DEFAULT '',
  c5 VARCHAR(1000) NOT NULL DEFAULT '',
  c6 VARCHAR(1000) NOT NULL DEFAULT '',
  c7 DOUBLE NOT NULL DEFAULT 0,
  c8 VARCHAR(1000) NOT NULL DEFAULT '',
  c9 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

CREATE TABLE IF NOT EXISTS tbjbd44 (
  c1  VARCHAR(1000) NOT NULL DEFAULT '',
  c2  VARCHAR(1000) NOT NULL DEFAULT '',
  c3  VARCHAR(1000) NOT NULL DEFAULT '',
  c4  VARCHAR(1000) NOT NULL DEFAULT '',
  c5  VARCHAR(1000) NOT NULL DEFAULT '',
  c6  VARCHAR(1000) NOT NULL DEFAULT '',
  c7  VARCHAR(1000) NOT NULL DEFAULT '',
  c8  VARCHAR(1000) NOT NULL DEFAULT '',
  c9  VARCHAR(1000) NOT NULL DEFAULT '',
  c10 VARCHAR(1000) NOT NULL DEFAULT '',
  c11 VARCHAR(1000) NOT NULL DEFAULT '',
  c12 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

-- combination: ingredient A with ingredient B, for a medicine, in a period (durTabooNot)
CREATE TABLE IF NOT EXISTS tbjbd46 (
  dur_cd_a    VARCHAR(30) NOT NULL DEFAULT '',
  dur_cd_b    VARCHAR(30) NOT NULL DEFAULT '',
  medc_cd     VARCHAR(30) NOT NULL DEFAULT '',
  adpt_fr_dt  VARCHAR(8) NOT NULL DEFAULT '',
  adpt_to_dt  VARCHAR(8) NOT NULL DEFAULT '',
  c6          VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

-- age: ingredient, medicine, period (durAgeTabooNot)
CREATE TABLE IF NOT EXISTS tbjbd47 (
  gnl_nm_cd   VARCHAR(30) NOT NULL DEFAULT '',
  medc_cd     VARCHAR(30) NOT NULL DEFAULT '',
  adpt_fr_dt  VARCHAR(8) NOT NULL DEFAULT '',
  adpt_to_dt  VARCHAR(8) NOT NULL DEFAULT '',
  c5          VARCHAR(1000) NOT NULL DEFAULT '',
  c6          VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

CREATE TABLE IF NOT EXISTS tbjbd48 (
  c1 VARCHAR(1000) NOT NULL DEFAULT '',
  c2 VARCHAR(1000) NOT NULL DEFAULT '',
  c3 VARCHAR(1000) NOT NULL DEFAULT '',
  c4 VARCHAR(1000) NOT NULL DEFAULT '',
  c5 VARCHAR(1000) NOT NULL DEFAULT '',
  c6 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

-- TBJBD52Update writes the m.db fields in the order 1,2,3,6,4,5: m.db field 4 (a bare
-- number) lands in c5, field 5 in c6, field 6 in c4.
CREATE TABLE IF NOT EXISTS tbjbd52 (
  c1 VARCHAR(1000) NOT NULL DEFAULT '',
  c2 VARCHAR(1000) NOT NULL DEFAULT '',
  c3 VARCHAR(1000) NOT NULL DEFAULT '',
  c4 VARCHAR(1000) NOT NULL DEFAULT '',
  c5 DOUBLE NOT NULL DEFAULT 0,
  c6 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

CREATE TABLE IF NOT EXISTS tbjbd55 (
  c1 VARCHAR(1000) NOT NULL DEFAULT '',
  c2 VARCHAR(1000) NOT NULL DEFAULT '',
  c3 VARCHAR(1000) NOT NULL DEFAULT '',
  c4 VARCHAR(1000) NOT NULL DEFAULT '',
  c5 DOUBLE NOT NULL DEFAULT 0,
  c6 DOUBLE NOT NULL DEFAULT 0,
  c7 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

CREATE TABLE IF NOT EXISTS tbjbd56 (
  c1 VARCHAR(1000) NOT NULL DEFAULT '',
  c2 VARCHAR(1000) NOT NULL DEFAULT '',
  c3 VARCHAR(1000) NOT NULL DEFAULT '',
  c4 VARCHAR(1000) NOT NULL DEFAULT '',
  c5 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

CREATE TABLE IF NOT EXISTS tbjbd63 (
  c1 VARCHAR(1000) NOT NULL DEFAULT '',
  c2 VARCHAR(1000) NOT NULL DEFAULT '',
  c3 VARCHAR(1000) NOT NULL DEFAULT '',
  c4 VARCHAR(1000) NOT NULL DEFAULT '',
  c5 VARCHAR(1000) NOT NULL DEFAULT '',
  c6 VARCHAR(1000) NOT NULL DEFAULT '',
  c7 VARCHAR(1000) NOT NULL DEFAULT ''
) CHARACTER SET utf8mb4;

-- Vendor approval numbers (licenseSeek). Ships empty.
CREATE TABLE IF NOT EXISTS programlicense (
  pl_yh       VARCHAR(10) NOT NULL,
  pl_local    VARCHAR(10) NOT NULL,
  pl_gubun    VARCHAR(10) NOT NULL,
  pl_version  VARCHAR(50) NOT NULL,
  pl_license  VARCHAR(255) NOT NULL DEFAULT '',
  PRIMARY KEY (pl_yh, pl_local, pl_gubun, pl_version)
) CHARACTER SET utf8mb4;

-- Hospital settings (serverSetupRead)
CREATE TABLE IF NOT EXISTS setup (
  su_kwamok  VARCHAR(10) NOT NULL,
  su_no      VARCHAR(10) NOT NULL,
  su_value   VARCHAR(1000) NOT NULL DEFAULT '',
  PRIMARY KEY (su_kwamok, su_no)
) CHARACTER SET utf8mb4;

-- Per business unit and date: fs_yes '1' when the kind (fs_gubun, 'K' pharmacy) applies (hospInfoSeek)
CREATE TABLE IF NOT EXISTS foodstaff (
  fs_saup   VARCHAR(10) NOT NULL,
  fs_gubun  VARCHAR(10) NOT NULL,
  fs_ymd    VARCHAR(8) NOT NULL,
  fs_yes    VARCHAR(10) NOT NULL DEFAULT '',
  PRIMARY KEY (fs_saup, fs_gubun, fs_ymd)
) CHARACTER SET utf8mb4;

-- Pharmacists, valid from emp_ymd to emp_eymd (employeeExist, employeeComboSet, employeeCheck)
CREATE TABLE IF NOT EXISTS employee (
  emp_bcode    VARCHAR(10) NOT NULL,
  emp_code     VARCHAR(20) NOT NULL,
  emp_ymd      VARCHAR(8) NOT NULL,
  emp_eymd     VARCHAR(8) NOT NULL DEFAULT '99991231',
  emp_name     VARCHAR(100) NOT NULL DEFAULT '',
  emp_meonheo  VARCHAR(20) NOT NULL DEFAULT '',
  emp_userid   VARCHAR(50) NOT NULL DEFAULT '',
  emp_dc       VARCHAR(10) NOT NULL DEFAULT '',
  PRIMARY KEY (emp_bcode, emp_code, emp_ymd)
) CHARACTER SET utf8mb4;

-- Base codes; DUR reasons are br_code '51' + reason code (frmHiraDURReasonManage)
CREATE TABLE IF NOT EXISTS br (
  br_code      VARCHAR(20) NOT NULL,
  br_myung     VARCHAR(1000) NOT NULL DEFAULT '',
  br_username  VARCHAR(50) NOT NULL DEFAULT '',
  br_mcode     VARCHAR(20) NOT NULL DEFAULT '',
  br_toyak     VARCHAR(20) NOT NULL DEFAULT '',
  br_etc1      VARCHAR(100) NOT NULL DEFAULT '',
  br_etc2      VARCHAR(100) NOT NULL DEFAULT '',
  br_etc3      VARCHAR(100) NOT NULL DEFAULT '',
  PRIMARY KEY (br_code)
) CHARACTER SET utf8mb4;

-- Kinds of base codes (ktAdd)
CREATE TABLE IF NOT EXISTS kt (
  kt_code      VARCHAR(20) NOT NULL,
  kt_myung     VARCHAR(100) NOT NULL DEFAULT '',
  kt_kita      VARCHAR(100) NOT NULL DEFAULT '',
  kt_username  VARCHAR(50) NOT NULL DEFAULT '',
  PRIMARY KEY (kt_code)
) CHARACTER SET utf8mb4;
