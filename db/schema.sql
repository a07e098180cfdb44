-- Radiology result entry: the tables that the page's BLL methods read and write (MariaDB,
-- lower_case_table_names=1). Column names are the ones the page code reads. Reloads cleanly.

DROP VIEW IF EXISTS vw_prodescription;
DROP TABLE IF EXISTS scanresultversion, scanresultdoctor, radmedicine, radfilm, radcontrast, scanresultline,
  scanresult, radattachment, scannedfilepath, mandatoryfield, radparameter, settings, anaesthesiatype, item, film,
  radassignstudy, radbooking, equipmentprocedure, equipment, billdetail, billmaster, patient, formatedform,
  formattype, prohospital, prodescription, progroup, procategory, usermenu, usermarkeddoctor, doctor, salutation,
  users, outlet, hospital;

CREATE TABLE hospital (
  MH_CODE varchar(10) PRIMARY KEY,
  MHC_NAME varchar(100) NOT NULL
);

-- OUC_TYPE 'R': a radiology outlet.
CREATE TABLE outlet (
  OU_CODE varchar(10) PRIMARY KEY,
  OUC_NAME varchar(100) NOT NULL,
  MH_CODE varchar(10) NOT NULL,
  OUC_TYPE char(1) NOT NULL
);

CREATE TABLE users (
  US_CODE varchar(20) PRIMARY KEY,
  USC_NAME varchar(100) NOT NULL,
  DO_CODE varchar(20),
  MH_CODE varchar(10) NOT NULL
);

CREATE TABLE salutation (
  SA_CODE varchar(10) PRIMARY KEY,
  SAC_ALIAS varchar(20) NOT NULL
);

-- DOC_TYPE: R radiologist, A anaesthesiologist, C consultant (referring).
CREATE TABLE doctor (
  DO_CODE varchar(20) PRIMARY KEY,
  DOC_NAME varchar(100) NOT NULL,
  DOC_TYPE char(1) NOT NULL,
  DOC_STATUS char(1) NOT NULL DEFAULT 'Y',
  MH_CODE varchar(10) NOT NULL
);

-- Radiologists marked for a user; DEFADOCTOR 'Y' is the user's default.
CREATE TABLE usermarkeddoctor (
  US_CODE varchar(20) NOT NULL,
  DO_CODE varchar(20) NOT NULL,
  MH_CODE varchar(10) NOT NULL,
  DEFADOCTOR char(1) NOT NULL DEFAULT 'N',
  PRIMARY KEY (US_CODE, DO_CODE, MH_CODE)
);

-- Menu rights of a user for a module (RD: radiology).
CREATE TABLE usermenu (
  MH_CODE varchar(10) NOT NULL,
  US_CODE varchar(20) NOT NULL,
  MODULE varchar(10) NOT NULL,
  CMENU_UNIQUEID varchar(50) NOT NULL,
  PRIMARY KEY (MH_CODE, US_CODE, MODULE, CMENU_UNIQUEID)
);

-- PCC_TYPE 'R': radiology.
CREATE TABLE procategory (
  PC_CODE varchar(10) PRIMARY KEY,
  PCC_DESC varchar(100) NOT NULL,
  PCC_TYPE char(1) NOT NULL
);

-- PGC_CONTRAST 'Y': the group of contrast agents.
CREATE TABLE progroup (
  PG_CODE varchar(10) PRIMARY KEY,
  PGC_DESC varchar(100) NOT NULL,
  PC_CODE varchar(10) NOT NULL,
  PGC_STATUS char(1) NOT NULL DEFAULT 'Y',
  PGC_CONTRAST char(1) NOT NULL DEFAULT 'N'
);

CREATE TABLE prodescription (
  PD_CODE varchar(20) PRIMARY KEY,
  PDC_DESC varchar(200) NOT NULL,
  PDC_STATUS char(1) NOT NULL DEFAULT 'Y',
  PG_CODE varchar(10) NOT NULL
);

-- The hospitals that offer a procedure.
CREATE TABLE prohospital (
  PD_CODE varchar(20) NOT NULL,
  MH_CODE varchar(10) NOT NULL,
  PRIMARY KEY (PD_CODE, MH_CODE)
);

CREATE VIEW vw_prodescription AS
  SELECT prohospital.PD_CODE AS pd_code, prohospital.MH_CODE AS MH_CODE FROM prohospital;

-- Report types.
CREATE TABLE formattype (
  DATA_CODE varchar(10) PRIMARY KEY,
  DATATYPE varchar(50) NOT NULL
);

-- Report templates; SRC_HTMLDATA 'N': FORMATEDDATA and FORMATEDIMP are RTF.
CREATE TABLE formatedform (
  FORMID int PRIMARY KEY,
  REPORTNAME varchar(200) NOT NULL,
  DATA_CODE varchar(10),
  PD_CODE varchar(20) NOT NULL,
  SRC_HTMLDATA char(1) NOT NULL DEFAULT 'Y',
  FORMATEDDATA longtext,
  FORMATEDIMP longtext,
  STATUS char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE patient (
  PT_NO varchar(20) PRIMARY KEY,
  SA_CODE varchar(10),
  PTC_NAME varchar(100) NOT NULL,
  PTC_SEX char(1) NOT NULL,
  PTN_YEARAGE int NOT NULL DEFAULT 0,
  PTN_MONTHAGE int NOT NULL DEFAULT 0,
  PTN_DAYAGE int NOT NULL DEFAULT 0,
  MH_CODE varchar(10) NOT NULL
);

-- A bill; DO_CODE is the referring doctor, OU_CODE the radiology outlet.
CREATE TABLE billmaster (
  BMC_SLNO varchar(20) PRIMARY KEY,
  BM_NO varchar(30) NOT NULL,
  BMD_DATE datetime NOT NULL,
  PT_NO varchar(20) NOT NULL,
  DO_CODE varchar(20),
  IP_NO varchar(20),
  BEDNO varchar(20),
  BMC_MLC char(1) NOT NULL DEFAULT 'N',
  MH_CODE varchar(10) NOT NULL,
  OU_CODE varchar(10) NOT NULL
);

-- A bill line: one procedure.
CREATE TABLE billdetail (
  BMC_SLNO varchar(20) NOT NULL,
  BMC_CNT int NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  BDC_RADORDERNO varchar(30),
  PRIMARY KEY (BMC_SLNO, BMC_CNT, PD_CODE)
);

-- EQC_TYPE 'R': radiology equipment.
CREATE TABLE equipment (
  EQ_CODE varchar(20) PRIMARY KEY,
  EQ_NAME varchar(100) NOT NULL,
  EQC_TYPE char(1) NOT NULL,
  EQC_STATUS char(1) NOT NULL DEFAULT 'Y'
);

CREATE TABLE equipmentprocedure (
  EQ_CODE varchar(20) NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  PRIMARY KEY (EQ_CODE, PD_CODE)
);

-- The booking of a bill line: radiologist and equipment.
CREATE TABLE radbooking (
  BMC_SLNO varchar(20) NOT NULL,
  BMC_CNT int NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  DO_CODE varchar(20),
  EQ_CODE varchar(20),
  PRIMARY KEY (BMC_SLNO, BMC_CNT, PD_CODE)
);

-- Radiologists assigned to a study.
CREATE TABLE radassignstudy (
  BMC_SLNO varchar(20) NOT NULL,
  BMC_CNT int NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  DO_CODE varchar(20) NOT NULL,
  PRIMARY KEY (BMC_SLNO, BMC_CNT, PD_CODE, DO_CODE)
);

CREATE TABLE film (
  FL_CODE varchar(20) PRIMARY KEY,
  FLC_DESC varchar(100) NOT NULL,
  FLC_STATUS char(1) NOT NULL DEFAULT 'Y'
);

-- Medicines.
CREATE TABLE item (
  ITEMCODE varchar(20) PRIMARY KEY,
  ITEMNAME varchar(200) NOT NULL,
  ITC_STATUS char(1) NOT NULL DEFAULT 'Y',
  MH_CODE varchar(10) NOT NULL
);

CREATE TABLE anaesthesiatype (
  AN_CODE varchar(10) PRIMARY KEY,
  ANC_DESC varchar(100) NOT NULL,
  ANC_STATUS char(1) NOT NULL DEFAULT 'Y'
);

-- Hospital and application settings: IMAGEFILETYPES, FTPIMAGEPATH, FTPUSERNAME, FTPPASSWORD, WEBIMAGEPATH.
CREATE TABLE settings (
  ST_KEY varchar(50) PRIMARY KEY,
  ST_VALUE varchar(500)
);

CREATE TABLE radparameter (
  MH_CODE varchar(10) NOT NULL,
  OU_CODE varchar(10) NOT NULL,
  RPC_AUTOSAVEINTERVAL int NOT NULL DEFAULT 0,
  RPC_HIDEIMPRESSION char(1) NOT NULL DEFAULT 'N',
  RPC_RESULTVERIREQUIRED char(1) NOT NULL DEFAULT 'N',
  PRIMARY KEY (MH_CODE, OU_CODE)
);

CREATE TABLE mandatoryfield (
  MDC_MODULE varchar(10) NOT NULL,
  MDC_SCREEN varchar(50) NOT NULL,
  MDC_FIELD varchar(50) NOT NULL,
  PRIMARY KEY (MDC_MODULE, MDC_SCREEN, MDC_FIELD)
);

-- Where a patient's scanned files are kept (FTP), when not in the hospital settings.
CREATE TABLE scannedfilepath (
  PT_NO varchar(20) PRIMARY KEY,
  SFC_FTPPATH varchar(300),
  SFC_FTPPATHUSNAME varchar(100),
  SFC_FTPPATHPWD varchar(100),
  SFC_HTTPPATH varchar(300)
);

CREATE TABLE radattachment (
  RAC_SLNO int AUTO_INCREMENT PRIMARY KEY,
  PT_NO varchar(20) NOT NULL,
  BMC_SLNO varchar(100),
  PD_CODE varchar(100),
  RAC_MODULE varchar(10) NOT NULL,
  RAC_FILENAME varchar(255) NOT NULL,
  RAC_DATE datetime NOT NULL,
  UNIQUE KEY (PT_NO, RAC_FILENAME)
);

-- A saved result. BMC_SLNO, BMC_CNT, PD_CODE: its main bill line. SCAN_CHECKED: Y verified,
-- P provisional, N not verified.
CREATE TABLE scanresult (
  SCAN_NO bigint AUTO_INCREMENT PRIMARY KEY,
  BMC_SLNO varchar(20) NOT NULL,
  BMC_CNT int NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  PT_NO varchar(20),
  SA_CODE varchar(10),
  PTC_PTNAME varchar(100),
  SEX varchar(10),
  PTN_YEARAGE int,
  PTN_MONTHAGE int,
  PTN_DAYAGE int,
  IP_NO varchar(20),
  DO_CODE varchar(20),
  SRC_BILLDATE datetime,
  BM_NO varchar(30),
  MH_CODE varchar(10),
  SRC_OUCODE varchar(10),
  SRC_RADORDERNO varchar(30),
  SRC_RADDOCODE varchar(20),
  SRC_EQCODE varchar(20),
  FORMID int,
  SRC_ONCALL char(1) NOT NULL DEFAULT 'N',
  SCAN_CHECKED char(1) NOT NULL DEFAULT 'N',
  SRC_RESULTENTERED char(1) NOT NULL DEFAULT 'Y',
  SRC_MODIFIED char(1) NOT NULL DEFAULT 'N',
  SRC_PRILIMINARY char(1) NOT NULL DEFAULT 'N',
  SRC_PRILIMINARYUSER varchar(20),
  SRC_HTMLDATA char(1) NOT NULL DEFAULT 'Y',
  SCANDATA longtext,
  IMPRESSION longtext,
  SCN_REPEATCOUNT int NOT NULL DEFAULT 0,
  SRC_REPEATREMARKS varchar(500),
  AN_CODE varchar(10),
  SRC_ANAESTHESIA char(1) NOT NULL DEFAULT 'N',
  SRC_REMARKS varchar(500),
  SRC_ANDOCODE varchar(20),
  SCAN_ENTUSCODE varchar(20),
  SCAN_PREVUSCODE varchar(20),
  SCAN_ENTDATE datetime NOT NULL,
  SCAN_MODDATE datetime
);

-- The bill lines of a result: its main line and the lines linked to it.
CREATE TABLE scanresultline (
  BMC_SLNO varchar(20) NOT NULL,
  BMC_CNT int NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  SCAN_NO bigint NOT NULL,
  PRIMARY KEY (BMC_SLNO, BMC_CNT, PD_CODE)
);

-- Contrast agents given (procedures of the contrast group); RCC_REACTION Y/N.
CREATE TABLE radcontrast (
  SCAN_NO bigint NOT NULL,
  RCC_CONTRASTPDCODE varchar(20) NOT NULL,
  RCC_REACTION char(1) NOT NULL DEFAULT 'N',
  PRIMARY KEY (SCAN_NO, RCC_CONTRASTPDCODE)
);

-- Films used for a bill line.
CREATE TABLE radfilm (
  BMC_SLNO varchar(20) NOT NULL,
  BMC_CNT int NOT NULL,
  PD_CODE varchar(20) NOT NULL,
  FL_CODE varchar(20) NOT NULL,
  FLN_USED int NOT NULL DEFAULT 0,
  FLN_WASTED int NOT NULL DEFAULT 0,
  SCAN_NO bigint,
  PRIMARY KEY (BMC_SLNO, BMC_CNT, PD_CODE, FL_CODE)
);

-- Medicines given for a bill.
CREATE TABLE radmedicine (
  RMN_SLNO int AUTO_INCREMENT PRIMARY KEY,
  BMC_SLNO varchar(20) NOT NULL,
  ITEMCODE varchar(20) NOT NULL,
  RMN_REMARKS varchar(500),
  RMN_MEDGIVEN char(1) NOT NULL DEFAULT 'N',
  US_CODE varchar(20),
  MH_CODE varchar(10),
  RMN_DATE datetime NOT NULL
);

-- The radiologists of a result.
CREATE TABLE scanresultdoctor (
  SCAN_NO bigint NOT NULL,
  DO_CODE varchar(20) NOT NULL,
  PRIMARY KEY (SCAN_NO, DO_CODE)
);

-- One row per save: the edit history.
CREATE TABLE scanresultversion (
  SRV_SLNO int AUTO_INCREMENT PRIMARY KEY,
  SCAN_NO bigint NOT NULL,
  SRD_LOGDATE datetime NOT NULL,
  US_CODE varchar(20),
  SRV_STATUS varchar(20),
  SCANDATA longtext,
  IMPRESSION longtext
);
