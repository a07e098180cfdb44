-- Sample rows for a try and for the tests (load after db/schema.sql; reloads cleanly).
-- Hospital MH1, radiology outlet OU1. Users U1 (doctor D1) and U2 (doctor D2).
-- Bill lines (BmcSlno / bmcCnt / PdCode), all billed today:
--   A  B1001 / 1 / RD001  patient PT0001, no saved result; booking D1 + EQ1
--   B  B1002 / 1 / RD002  patient PT0001, ScanNo 1: verified HTML result with contrast, film and medicine rows
--   C  B1003 / 1 / RD003  patient PT0002, ScanNo 2: provisional RTF result entered by U1 (MLC bill)
--   D  B1004 / 1 / RD001  patient PT0002, ScanNo 3: unverified result entered by U2 (in progress by another user for U1)

TRUNCATE TABLE hospital; TRUNCATE TABLE outlet; TRUNCATE TABLE users; TRUNCATE TABLE salutation; TRUNCATE TABLE doctor;
TRUNCATE TABLE usermarkeddoctor; TRUNCATE TABLE usermenu; TRUNCATE TABLE procategory; TRUNCATE TABLE progroup;
TRUNCATE TABLE prodescription; TRUNCATE TABLE prohospital; TRUNCATE TABLE formattype; TRUNCATE TABLE formatedform;
TRUNCATE TABLE patient; TRUNCATE TABLE billmaster; TRUNCATE TABLE billdetail; TRUNCATE TABLE equipment;
TRUNCATE TABLE equipmentprocedure; TRUNCATE TABLE radbooking; TRUNCATE TABLE radassignstudy; TRUNCATE TABLE film;
TRUNCATE TABLE item; TRUNCATE TABLE anaesthesiatype; TRUNCATE TABLE settings; TRUNCATE TABLE radparameter;
TRUNCATE TABLE mandatoryfield; TRUNCATE TABLE scannedfilepath; TRUNCATE TABLE radattachment; TRUNCATE TABLE scanresult;
TRUNCATE TABLE scanresultline; TRUNCATE TABLE radcontrast; TRUNCATE TABLE radfilm; TRUNCATE TABLE radmedicine;
TRUNCATE TABLE scanresultdoctor; TRUNCATE TABLE scanresultversion;

INSERT INTO hospital VALUES ('MH1', 'City Hospital');
INSERT INTO outlet VALUES ('OU1', 'Radiology', 'MH1', 'R');
INSERT INTO users VALUES ('U1', 'Radiologist One', 'D1', 'MH1'), ('U2', 'Radiologist Two', 'D2', 'MH1');
INSERT INTO salutation VALUES ('SA01', 'Mr.'), ('SA02', 'Mrs.');

INSERT INTO doctor VALUES
  ('D1', 'Radiologist One', 'R', 'Y', 'MH1'),
  ('D2', 'Radiologist Two', 'R', 'Y', 'MH1'),
  ('D3', 'John Mathew', 'C', 'Y', 'MH1'),
  ('D4', 'Anita Rao', 'A', 'Y', 'MH1');
INSERT INTO usermarkeddoctor VALUES ('U1', 'D1', 'MH1', 'Y'), ('U1', 'D2', 'MH1', 'N'), ('U2', 'D2', 'MH1', 'Y');
INSERT INTO usermenu VALUES
  ('MH1', 'U1', 'RD', 'PRLVERIFCATION'), ('MH1', 'U1', 'RD', 'PROVISIONALRESULT'),
  ('MH1', 'U1', 'RD', 'RESULTVERIFY'), ('MH1', 'U1', 'RD', 'RESULTVERIFICATION');

INSERT INTO procategory VALUES ('PC1', 'Radiology', 'R'), ('PC2', 'Laboratory', 'L');
INSERT INTO progroup VALUES
  ('PG1', 'X-Ray', 'PC1', 'Y', 'N'), ('PG2', 'Ultrasound', 'PC1', 'Y', 'N'), ('PG3', 'CT Scan', 'PC1', 'Y', 'N'),
  ('PG4', 'Contrast Agents', 'PC1', 'Y', 'Y'), ('PG5', 'Haematology', 'PC2', 'Y', 'N');
INSERT INTO prodescription VALUES
  ('RD001', 'X-Ray Chest PA', 'Y', 'PG1'), ('RD002', 'USG Abdomen', 'Y', 'PG2'), ('RD003', 'CT Brain Plain', 'Y', 'PG3'),
  ('CN001', 'Iohexol (Omnipaque 350)', 'Y', 'PG4'), ('CN002', 'Gadobutrol (Gadovist)', 'Y', 'PG4'),
  ('LB001', 'Complete Blood Count', 'Y', 'PG5');
INSERT INTO prohospital VALUES ('RD001', 'MH1'), ('RD002', 'MH1'), ('RD003', 'MH1'), ('CN001', 'MH1'), ('CN002', 'MH1'), ('LB001', 'MH1');

INSERT INTO formattype VALUES ('DT1', 'USG'), ('DT2', 'X-RAY'), ('DT3', 'CT');
INSERT INTO formatedform VALUES
  (1, 'Chest PA Normal', 'DT2', 'RD001', 'Y',
   '<p><strong>CHEST PA VIEW</strong></p><p>Both lung fields are clear. Cardiac size is normal. Costophrenic angles are clear.</p>',
   '<p>Normal chest radiograph.</p>', 'Y'),
  (2, 'USG Abdomen Normal', 'DT1', 'RD002', 'Y',
   '<p><strong>USG ABDOMEN</strong></p><p>Liver is normal in size and echotexture. Gall bladder, pancreas, spleen and both kidneys are normal.</p>',
   '<p>Normal study.</p>', 'Y'),
  (3, 'CT Brain Plain', 'DT3', 'RD003', 'N',
   '{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0 Arial;}}\\f0\\fs20 {\\b CT BRAIN (PLAIN)}\\par Ventricles and sulci are normal. No intracranial haemorrhage.\\par}',
   '{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0 Arial;}}\\f0\\fs20 No acute intracranial abnormality.\\par}', 'Y');

INSERT INTO patient VALUES
  ('PT0001', 'SA01', 'JOHN SMITH', 'M', 45, 0, 0, 'MH1'),
  ('PT0002', 'SA02', 'MARY JONES', 'F', 30, 2, 0, 'MH1');
INSERT INTO billmaster VALUES
  ('B1001', 'BL/1001', CURDATE() + INTERVAL 9 HOUR, 'PT0001', 'D3', 'IP0101', 'W1-05', 'N', 'MH1', 'OU1'),
  ('B1002', 'BL/1002', CURDATE() + INTERVAL 9 HOUR, 'PT0001', 'D3', 'IP0101', 'W1-05', 'N', 'MH1', 'OU1'),
  ('B1003', 'BL/1003', CURDATE() + INTERVAL 10 HOUR, 'PT0002', 'D3', NULL, NULL, 'Y', 'MH1', 'OU1'),
  ('B1004', 'BL/1004', CURDATE() + INTERVAL 10 HOUR, 'PT0002', 'D3', NULL, NULL, 'N', 'MH1', 'OU1');
INSERT INTO billdetail VALUES
  ('B1001', 1, 'RD001', 'RO-5001'), ('B1002', 1, 'RD002', 'RO-5002'), ('B1003', 1, 'RD003', 'RO-5003'), ('B1004', 1, 'RD001', 'RO-5004');

INSERT INTO equipment VALUES
  ('EQ1', 'X-Ray Room 1', 'R', 'Y'), ('EQ2', 'Ultrasound 1', 'R', 'Y'), ('EQ3', 'CT Scanner 16 Slice', 'R', 'Y'),
  ('EQ4', 'Portable X-Ray', 'R', 'Y');
INSERT INTO equipmentprocedure VALUES ('EQ1', 'RD001'), ('EQ4', 'RD001'), ('EQ2', 'RD002'), ('EQ3', 'RD003');
INSERT INTO radbooking VALUES
  ('B1001', 1, 'RD001', 'D1', 'EQ1'), ('B1002', 1, 'RD002', 'D1', 'EQ2'), ('B1003', 1, 'RD003', 'D1', 'EQ3'), ('B1004', 1, 'RD001', 'D2', 'EQ1');
INSERT INTO radassignstudy VALUES
  ('B1001', 1, 'RD001', 'D1'), ('B1001', 1, 'RD001', 'D2'), ('B1002', 1, 'RD002', 'D1'), ('B1002', 1, 'RD002', 'D2'),
  ('B1003', 1, 'RD003', 'D1'), ('B1004', 1, 'RD001', 'D2');

INSERT INTO film VALUES ('FL01', '8 x 10 inch', 'Y'), ('FL02', '10 x 12 inch', 'Y'), ('FL03', '14 x 17 inch', 'Y');
INSERT INTO item VALUES
  ('IT001', 'INJ. BUSCOPAN 20MG', 'Y', 'MH1'), ('IT002', 'TAB. PARACETAMOL 500MG', 'Y', 'MH1'),
  ('IT003', 'INJ. DEXAMETHASONE 4MG', 'Y', 'MH1');
INSERT INTO anaesthesiatype VALUES ('AN01', 'GENERAL', 'Y'), ('AN02', 'LOCAL', 'Y'), ('AN03', 'SEDATION', 'Y');

INSERT INTO settings VALUES
  ('IMAGEFILETYPES', '.JPG,.JPEG,.PNG,.GIF'),
  ('FTPIMAGEPATH', 'ftp://127.0.0.1:2121'), ('FTPUSERNAME', 'radftp'), ('FTPPASSWORD', 'radftp'),
  ('WEBIMAGEPATH', 'http://127.0.0.1:8080/ftp');
INSERT INTO radparameter VALUES ('MH1', 'OU1', 0, 'N', 'N');
INSERT INTO scannedfilepath VALUES ('PT0001', 'ftp://127.0.0.1:2121', 'radftp', 'radftp', 'http://127.0.0.1:8080/ftp');

INSERT INTO scanresult (SCAN_NO, BMC_SLNO, BMC_CNT, PD_CODE, PT_NO, SA_CODE, PTC_PTNAME, SEX, PTN_YEARAGE, PTN_MONTHAGE,
  PTN_DAYAGE, IP_NO, DO_CODE, SRC_BILLDATE, BM_NO, MH_CODE, SRC_OUCODE, SRC_RADORDERNO, SRC_RADDOCODE, SRC_EQCODE, FORMID,
  SRC_ONCALL, SCAN_CHECKED, SRC_RESULTENTERED, SRC_MODIFIED, SRC_PRILIMINARY, SRC_PRILIMINARYUSER, SRC_HTMLDATA, SCANDATA,
  IMPRESSION, SCN_REPEATCOUNT, SRC_REPEATREMARKS, AN_CODE, SRC_ANAESTHESIA, SRC_REMARKS, SRC_ANDOCODE, SCAN_ENTUSCODE,
  SCAN_PREVUSCODE, SCAN_ENTDATE, SCAN_MODDATE) VALUES
  (1, 'B1002', 1, 'RD002', 'PT0001', 'SA01', 'JOHN SMITH', 'M', 45, 0, 0, 'IP0101', 'D3', CURDATE() + INTERVAL 9 HOUR,
   'BL/1002', 'MH1', 'OU1', 'RO-5002', 'D1', 'EQ2', 2, 'N', 'Y', 'Y', 'N', 'N', NULL, 'Y',
   '<p><strong>USG ABDOMEN</strong></p><p>Liver is mildly enlarged with increased echotexture. Gall bladder, pancreas, spleen and both kidneys are normal.</p>',
   '<p>Mild hepatomegaly with fatty liver.</p>', 1, 'Patient moved', NULL, 'N', NULL, NULL, 'U1', NULL,
   CURDATE() + INTERVAL 11 HOUR, NULL),
  (2, 'B1003', 1, 'RD003', 'PT0002', 'SA02', 'MARY JONES', 'F', 30, 2, 0, NULL, 'D3', CURDATE() + INTERVAL 10 HOUR,
   'BL/1003', 'MH1', 'OU1', 'RO-5003', 'D1', 'EQ3', 3, 'Y', 'P', 'Y', 'N', 'N', NULL, 'N',
   '{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0 Arial;}}\\f0\\fs20 {\\b CT BRAIN (PLAIN)}\\par Small chronic lacunar infarct in the left basal ganglia.\\par}',
   '{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0 Arial;}}\\f0\\fs20 Chronic lacunar infarct, left basal ganglia.\\par}',
   0, NULL, 'AN03', 'Y', 'Sedated for the scan', 'D4', 'U1', NULL, CURDATE() + INTERVAL 11 HOUR, NULL),
  (3, 'B1004', 1, 'RD001', 'PT0002', 'SA02', 'MARY JONES', 'F', 30, 2, 0, NULL, 'D3', CURDATE() + INTERVAL 10 HOUR,
   'BL/1004', 'MH1', 'OU1', 'RO-5004', 'D2', 'EQ1', 1, 'N', 'N', 'Y', 'N', 'N', NULL, 'Y',
   '<p><strong>CHEST PA VIEW</strong></p><p>Draft by the second radiologist.</p>', '<p>Draft.</p>',
   0, NULL, NULL, 'N', NULL, NULL, 'U2', NULL, CURDATE() + INTERVAL 12 HOUR, NULL);
INSERT INTO scanresultline VALUES ('B1002', 1, 'RD002', 1), ('B1003', 1, 'RD003', 2), ('B1004', 1, 'RD001', 3);
INSERT INTO radcontrast VALUES (1, 'CN001', 'N');
INSERT INTO radfilm VALUES ('B1002', 1, 'RD002', 'FL01', 2, 1, 1);
INSERT INTO radmedicine (BMC_SLNO, ITEMCODE, RMN_REMARKS, RMN_MEDGIVEN, US_CODE, MH_CODE, RMN_DATE) VALUES
  ('B1002', 'IT001', 'Before the scan', 'Y', 'U1', 'MH1', CURDATE() + INTERVAL 11 HOUR);
INSERT INTO scanresultdoctor VALUES (1, 'D1'), (2, 'D1'), (3, 'D2');
INSERT INTO scanresultversion (SCAN_NO, SRD_LOGDATE, US_CODE, SRV_STATUS, SCANDATA, IMPRESSION)
  SELECT SCAN_NO, SCAN_ENTDATE, SCAN_ENTUSCODE,
         CASE SCAN_CHECKED WHEN 'Y' THEN 'Verified' WHEN 'P' THEN 'Provisional' ELSE 'Not Verified' END, SCANDATA, IMPRESSION
  FROM scanresult ORDER BY SCAN_NO;
