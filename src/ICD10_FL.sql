-- ICD10_FL.mdb: the program's database, kept as a SQLite file (see stubs/OleDb.vb).
-- Text is compared without regard to case, as Jet does. A few reference rows; the two
-- "my list" tables (ICD10_FL_CM, ICD10_FL_PCS) start empty.

CREATE TABLE ICD10_desc (code TEXT COLLATE NOCASE, engdesc TEXT COLLATE NOCASE, chtdesc TEXT,
  Includes TEXT, Excludes1 TEXT, Excludes2 TEXT, Flag BOOLEAN,
  other1 TEXT, other2 TEXT, other3 TEXT, other4 TEXT, other5 TEXT, other6 TEXT, other7 TEXT, other8 TEXT,
  other9 TEXT, other10 TEXT, other11 TEXT, other12 TEXT, other13 TEXT, other14 TEXT, other15 TEXT, other16 TEXT,
  CC_MCC TEXT);
CREATE TABLE ICD10_CM_Descall (Dept TEXT COLLATE NOCASE, code TEXT COLLATE NOCASE, icd9 TEXT, engdesc TEXT COLLATE NOCASE,
  icd9_desc TEXT COLLATE NOCASE, Center TEXT, Area TEXT, local_b TEXT, Base TEXT);
CREATE TABLE ICD10_CM_Descall_2 (Dept TEXT COLLATE NOCASE, code TEXT COLLATE NOCASE, icd9 TEXT, engdesc TEXT COLLATE NOCASE,
  icd9_desc TEXT COLLATE NOCASE, Center TEXT, Area TEXT, local_b TEXT, Base TEXT);
CREATE TABLE Area_Door (Master_Name TEXT COLLATE NOCASE, Second_Name TEXT COLLATE NOCASE);
CREATE TABLE Area_in (Master_Name TEXT COLLATE NOCASE, Second_Name TEXT COLLATE NOCASE);
CREATE TABLE ICD_pre_opd (icd10 TEXT COLLATE NOCASE, engdesc TEXT COLLATE NOCASE, dept TEXT COLLATE NOCASE,
  icd9_desc TEXT COLLATE NOCASE, Center TEXT, Area TEXT, local_b TEXT, Base TEXT);
CREATE TABLE ICD_pre_ipd (icd10 TEXT COLLATE NOCASE, engdesc TEXT COLLATE NOCASE, dept TEXT COLLATE NOCASE,
  icd9_desc TEXT COLLATE NOCASE, Center TEXT, Area TEXT, local_b TEXT, Base TEXT);
CREATE TABLE Style_Sel ("Range" TEXT COLLATE NOCASE, ItemSelect TEXT COLLATE NOCASE);
CREATE TABLE codespcs (code TEXT COLLATE NOCASE, longdes TEXT COLLATE NOCASE);
CREATE TABLE CodesPcs_Outpatient (Code TEXT COLLATE NOCASE, eng TEXT COLLATE NOCASE, Dept TEXT COLLATE NOCASE);
CREATE TABLE CodesPcs_Hospital (Code TEXT COLLATE NOCASE, engdes TEXT COLLATE NOCASE, Dept TEXT COLLATE NOCASE);
CREATE TABLE ICD10_FL_CM (Type TEXT COLLATE NOCASE, Code TEXT COLLATE NOCASE, Code_Name TEXT COLLATE NOCASE,
  Dept TEXT COLLATE NOCASE, Sub_Dept TEXT COLLATE NOCASE, Number_Str TEXT COLLATE NOCASE);
CREATE TABLE ICD10_FL_PCS (Type TEXT COLLATE NOCASE, Code TEXT COLLATE NOCASE, Code_Name TEXT COLLATE NOCASE,
  Dept TEXT COLLATE NOCASE, Sub_Dept TEXT COLLATE NOCASE, Number_Str TEXT COLLATE NOCASE);

INSERT INTO ICD10_desc (code, engdesc, chtdesc, Includes, Excludes1, Excludes2, Flag, other1, CC_MCC) VALUES
 ('A00', 'Cholera', '霍亂', NULL, NULL, NULL, 0, NULL, NULL),
 ('A00.0', 'Cholera due to Vibrio cholerae 01, biovar cholerae', '古典型霍亂弧菌所致之霍亂', NULL, NULL, NULL, 1, 'Classical cholera', NULL),
 ('A00.9', 'Cholera, unspecified', '霍亂', NULL, NULL, NULL, 1, NULL, NULL),
 ('A41', 'Other sepsis', '其他敗血症', NULL, 'neonatal (P36.-)', NULL, 0, NULL, NULL),
 ('A41.9', 'Sepsis, unspecified organism', '敗血症', NULL, NULL, NULL, 1, 'Septicemia NOS', 'MCC'),
 ('H66', 'Suppurative and unspecified otitis media', '化膿性及未明示中耳炎', NULL, NULL, NULL, 0, NULL, NULL),
 ('H66.9', 'Otitis media, unspecified', '中耳炎', 'Otitis media NOS', NULL, NULL, 0, NULL, NULL),
 ('H66.90', 'Otitis media, unspecified, unspecified ear', '中耳炎', NULL, NULL, NULL, 1, NULL, NULL),
 ('I10', 'Essential (primary) hypertension', '本態性高血壓', 'high blood pressure|hypertension (arterial) (benign) (essential) (malignant) (primary) (systemic)', 'hypertensive disease complicating pregnancy, childbirth and the puerperium (O10-O11, O13-O16)', 'essential (primary) hypertension involving vessels of brain (I60-I69)', 1, NULL, NULL),
 ('N17', 'Acute kidney failure', '急性腎衰竭', NULL, 'post-traumatic renal failure (T79.5)', NULL, 0, NULL, NULL),
 ('N17.9', 'Acute kidney failure, unspecified', '急性腎衰竭', NULL, NULL, NULL, 1, 'Acute kidney injury (nontraumatic)', 'CC');

INSERT INTO Style_Sel ("Range", ItemSelect) VALUES
 ('''A00'' and ''B99''', 'Certain infectious and parasitic diseases'),
 ('''H60'' and ''H95''', 'Diseases of the ear and mastoid process'),
 ('''I00'' and ''I99''', 'Diseases of the circulatory system'),
 ('''N00'' and ''N99''', 'Diseases of the genitourinary system');

INSERT INTO Area_Door VALUES ('內科', '心臟內科'), ('內科', '腎臟內科');
INSERT INTO Area_in VALUES ('內科', '心臟內科'), ('內科', '腎臟內科');

INSERT INTO ICD10_CM_Descall VALUES
 ('心臟內科', 'I10', '401.9', 'Essential (primary) hypertension', 'Unspecified essential hypertension', '1', '2', NULL, NULL),
 ('心臟內科', 'I73.00', '443.0', 'Raynaud''s syndrome without gangrene', 'Raynaud''s syndrome', '1', NULL, NULL, NULL),
 ('腎臟內科', 'N17.9', '584.9', 'Acute kidney failure, unspecified', 'Acute kidney failure, unspecified', '1', '2', '3', NULL),
 ('腎臟內科', 'N18.9', '585.9', 'Chronic kidney disease, unspecified', 'Chronic kidney disease, unspecified', NULL, NULL, NULL, '4');
INSERT INTO ICD10_CM_Descall_2 VALUES
 ('心臟內科', 'I21.4', '410.71', 'Non-ST elevation (NSTEMI) myocardial infarction', 'Subendocardial infarction, initial episode of care', '1', '2', NULL, NULL),
 ('心臟內科', 'I73.00', '443.0', 'Raynaud''s syndrome without gangrene', 'Raynaud''s syndrome', '1', NULL, NULL, NULL),
 ('腎臟內科', 'N17.9', '584.9', 'Acute kidney failure, unspecified', 'Acute kidney failure, unspecified', '1', NULL, NULL, NULL);

INSERT INTO ICD_pre_opd VALUES
 ('4A02X4Z', 'Measurement of Cardiac Electrical Activity, External Approach', '心臟內科', 'Electrocardiogram', '1', '2', NULL, NULL),
 ('4A12X4Z', 'Monitoring of Cardiac Electrical Activity, External Approach', '心臟內科', 'Ambulatory cardiac monitoring', '1', NULL, NULL, NULL),
 ('5A1D70Z', 'Performance of Urinary Filtration, Intermittent, Less than 6 Hours Per Day', '腎臟內科', 'Hemodialysis', '1', NULL, '3', NULL);
INSERT INTO ICD_pre_ipd VALUES
 ('027034Z', 'Dilation of Coronary Artery, One Artery with Drug-eluting Intraluminal Device, Percutaneous Approach', '心臟內科', 'Percutaneous transluminal coronary angioplasty', '1', '2', NULL, NULL),
 ('5A1D70Z', 'Performance of Urinary Filtration, Intermittent, Less than 6 Hours Per Day', '腎臟內科', 'Hemodialysis', '1', NULL, NULL, NULL);

INSERT INTO codespcs VALUES
 ('0DTJ0ZZ', 'Resection of Appendix, Open Approach'),
 ('0DTJ4ZZ', 'Resection of Appendix, Percutaneous Endoscopic Approach'),
 ('027034Z', 'Dilation of Coronary Artery, One Artery with Drug-eluting Intraluminal Device, Percutaneous Approach'),
 ('4A02X4Z', 'Measurement of Cardiac Electrical Activity, External Approach'),
 ('5A1D70Z', 'Performance of Urinary Filtration, Intermittent, Less than 6 Hours Per Day');
INSERT INTO CodesPcs_Outpatient VALUES
 ('4A02X4Z', 'Measurement of Cardiac Electrical Activity, External Approach', '心臟內科'),
 ('5A1D70Z', 'Performance of Urinary Filtration, Intermittent, Less than 6 Hours Per Day', '腎臟內科');
INSERT INTO CodesPcs_Hospital VALUES
 ('027034Z', 'Dilation of Coronary Artery, One Artery with Drug-eluting Intraluminal Device, Percutaneous Approach', '心臟內科'),
 ('0DTJ4ZZ', 'Resection of Appendix, Percutaneous Endoscopic Approach', '一般外科');
