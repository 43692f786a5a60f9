-- Seed of the stand-in database (database/start.sh loads it after schema.sql): one company
-- (variation) SELV, one administrator ADMIN whose password is Selvoza#2026 (BCrypt: PASSWORD_ID
-- is BCrypt.HashPassword(password, PASSWORD_SALT), as EncodePassword makes it), and the ADMCNTRL
-- parameters that start-up reads. Parts append their own rows under a header naming the part.

-- ---------------------------------------------------------------------------------------------
-- Core
-- ---------------------------------------------------------------------------------------------

INSERT INTO ADMCOMP (VARIATION_ID, DESCRIPTION, MAP_TO_COMPANY_ID, WEB_SERVICE_ID)
VALUES ('SELV', 'Selvoza College', '', '');

INSERT INTO ADMUSRGRP (CODE_ID, DESCRIPTION) VALUES ('ADMIN', 'Administrators');

INSERT INTO ADMUSER (USER_ID, EXTERNAL_USER_ID, NAME, PASSWORD_ID, PASSWORD_SALT, GLOBAL_ACCESS,
  DEFAULTS, VARIATION_ID, GROUP_ID, DATA_X, CUSTOM_SQL, MENU_ACCESS, HR_ACCESS, DATA_ACCESS, ACCESS_DRIVER)
VALUES ('ADMIN', '', 'Administrator',
  '$2a$11$Coj/0JuTt6zKcLLOW9MzpeVLR/9In4u16FMWdeFTwQf.ASqQ9ia9.', '$2a$11$Coj/0JuTt6zKcLLOW9Mzpe',
  1, 'AU', 'SELV', 'ADMIN', '0', 'Y', 'F', 'F', 'F', '');

INSERT INTO ADMUCOMP (USER_ID, VARIATION_ID, DEFAULT_YN) VALUES ('ADMIN', 'SELV', 1);

-- System-wide (JSE) registration and data-vault version; the company's ADM counters.
INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) VALUES
  ('P', 'JSE',  'UK', 'JSE', 'ORG_ID',     'Organisation id',    0, '', 'SELVOZA',         'S'),
  ('P', 'JSE',  'UK', 'JSE', 'ORG_NAME',   'Organisation name',  0, '', 'Selvoza College', 'S'),
  ('P', 'JSE',  'UK', 'JSE', 'CONFIG_XML', 'Configuration file', 0, '', 'config.xml',      'S'),
  ('P', 'JSE',  'UK', 'JSE', 'DATAVAULT',  'Data vault version', 0, '', '1.0.0',           'S'),
  ('P', 'JSE',  'UK', 'JSE', 'HESAPASSWD', 'Connection manager password (selvoza, gfncEncrypt)', 0, '', '9J3VU9C55ZK1R3', 'S'),
  ('P', 'SELV', 'UK', 'ADM', 'NOTE_ID',    'Note id',            0, '', '0',               'I'),
  ('P', 'SELV', 'UK', 'ADM', 'ADRES_ID',   'Address id',         0, '', '0',               'I'),
  ('P', 'SELV', 'UK', 'ADM', 'EVENT',      'Event',              0, '', '1',               'I'),
  ('P', 'SELV', 'UK', 'ADM', 'UDF_ID',     'User-defined field', 0, '', '0',               'I');

-- ---------------------------------------------------------------------------------------------
-- 017_RecAndPortWs
-- ---------------------------------------------------------------------------------------------
-- A portal user (password Portal#2024), its diary, notes, holidays and pay periods; two external
-- vacancies and one internal; a candidate with one application; the forms and queries they use.
INSERT INTO WEBUSER VALUES ('jane.smith@example.org', 'E001', 'Jane', 'Smith', 'JSMITH', 'SS', 'N', 'NO', '$2a$11$TbO54DEMuExKBOyqJb7qU.ilh3S95mOw0NUca99aaNTjz0NBK9utu', 'pk-E001', 'sk-E001-7f3a9c', NULL);
INSERT INTO WEBQUERY VALUES ('External Vacancies', 'PNLVACANT', 'SELECT VACANCY_ID, DESCRIPTION, LOCATION, CLOSING_DATE FROM WEBVACANCY WHERE EXTERNAL = ''Y'' AND CLOSING_DATE >= CURDATE() ORDER BY CLOSING_DATE', NULL, NULL, NULL);
INSERT INTO WEBQUERY VALUES ('MY_DIARY', 'PNLEMPDAY', 'SELECT SEQ_ID, DIARY_DATE, DESCRIPTION FROM WEBDIARY WHERE EMP_ID = @EMP_ID ORDER BY DIARY_DATE', 'WEBDIARY', 'SEQ_ID', 'DESCRIPTION');
INSERT INTO WEBFORM (FORM_ID, ENTITY, TABLE_NAME, FORM_TYPE, KEY_FIELD, FORM_DESCRIPTION) VALUES ('DIARY_ENTRY', 'PNLEMPDAY', 'WEBDIARY', 'U', 'SEQ_ID', 'Diary entry'), ('VAC_SUMMARY', 'PNLVACANT', 'WEBVACANCY', 'R', 'VACANCY_ID', 'Vacancy summary'), ('VAC_DETAILS', 'PNLVACANT', 'WEBVACANCY', 'R', 'VACANCY_ID', 'Vacancy details'), ('PNLCAND', 'PNLCAND', 'WEBCANDIDATE', 'U', 'CANDIDATE_ID', 'Candidate'), ('PNLCANQUA', 'PNLCANQUA', 'WEBCANQUA', 'U', 'SEQ_ID', 'Candidate qualifications');
INSERT INTO WEBFORMFIELD VALUES
 ('DIARY_ENTRY', 1, 'Diary entry', 1, 'DIARY_DATE', 'Date', 'D', NULL, 'Y', NULL),
 ('DIARY_ENTRY', 1, 'Diary entry', 2, 'DESCRIPTION', 'Description', 'S', 200, 'Y', NULL),
 ('VAC_SUMMARY', 1, 'Vacancy', 1, 'DESCRIPTION', 'Job title', 'S', 100, 'N', NULL),
 ('VAC_SUMMARY', 1, 'Vacancy', 2, 'LOCATION', 'Location', 'C', 10, 'N', 'HQ=Head Office;NC=North Campus'),
 ('VAC_SUMMARY', 1, 'Vacancy', 3, 'CLOSING_DATE', 'Closing date', 'D', NULL, 'N', NULL),
 ('VAC_DETAILS', 1, 'Details', 1, 'SALARY', 'Salary', 'S', 50, 'N', NULL),
 ('PNLCAND', 1, 'Personal details', 1, 'USER_ID', 'E-mail', 'S', 100, 'Y', NULL),
 ('PNLCAND', 1, 'Personal details', 2, 'CAN_FORENAME', 'Forename', 'S', 50, 'Y', NULL),
 ('PNLCAND', 1, 'Personal details', 3, 'CAN_SURNAME', 'Surname', 'S', 50, 'Y', NULL),
 ('PNLCAND', 1, 'Personal details', 4, 'CAN_PHONE', 'Telephone', 'S', 30, 'N', NULL),
 ('PNLCANQUA', 1, 'Education', 1, 'INSTITUTION', 'Institution', 'S', 100, 'Y', NULL),
 ('PNLCANQUA', 1, 'Education', 2, 'QUALIFICATION', 'Qualification', 'S', 100, 'Y', NULL),
 ('PNLCANQUA', 1, 'Education', 3, 'YEAR_AWARDED', 'Year', 'N', NULL, 'N', NULL);
INSERT INTO WEBDIARY (EMP_ID, DIARY_DATE, DESCRIPTION) VALUES ('E001', '2025-03-03 09:00:00', 'Induction'), ('E001', '2025-03-10 14:00:00', 'Appraisal meeting');
INSERT INTO WEBNOTE (EMP_ID, NOTE_TITLE, NOTE_TEXT) VALUES ('E001', 'Parking', 'Permit renewed for the main car park.');
INSERT INTO WEBHOLIDAY VALUES ('E001', 25, 8.5, 'D');
INSERT INTO WEBPAYPERIOD (EMP_ID, YEAR_ID, MONTH_ID, NET_PAY) VALUES ('E001', 2024, 3, 1850), ('E001', 2024, 4, 1850), ('E001', 2025, 4, 1900);
INSERT INTO WEBVACANCY VALUES ('V100', 'Science Teacher', 'NC', 'MPS 1-6', '2099-06-30', 'Teach physics and chemistry at KS3 and KS4.', 'Y'), ('V101', 'Caretaker', 'HQ', 'Grade 3', '2099-05-31', 'Site upkeep.', 'Y'), ('V900', 'Deputy Head', 'HQ', 'L12-L18', '2099-01-01', 'Internal post.', 'N');
INSERT INTO WEBCANDIDATE VALUES (1, 'sam.jones@example.org', 'Sam', 'Jones', '01234 567890', NULL);
INSERT INTO WEBCANQUA (CANDIDATE_ID, INSTITUTION, QUALIFICATION, YEAR_AWARDED) VALUES (1, 'City College', 'A level Physics', 2015);
INSERT INTO WEBCANVAC VALUES (1, 'V101', '2025-02-01 10:00:00', 'APPLIED', 'NEW', NULL);
INSERT INTO WEBDOCUMENT (OWNER, OWNER_ID, NAME, DESCRIPTION, DATA) VALUES ('VAC', 'V100', 'JobPack.txt', 'Job pack', 'Sm9iIHBhY2s=');
INSERT INTO WEBPATTERN VALUES ('FT5', 'Full time, five days', 'N', '2024-09-01', NULL, 1, 'W1'), ('PT3', 'Part time, three days', 'Y', '2024-09-01', NULL, 1, 'W1');
INSERT INTO WEBREPORT VALUES ('ABS01', 'SS', 'Absence', 'Absence summary'), ('PAY01', 'SS', 'Pay', 'Pay history'), ('REC01', 'REC', 'Recruitment', 'Applicants by vacancy');

-- ---------------------------------------------------------------------------------------------
-- 011_GarraRia screens
-- ---------------------------------------------------------------------------------------------
-- Employee E100 (no FE workforce record yet), two codes in each FE workforce list, a GL filter of
-- ADMIN, one feature toggle and one working pattern.
INSERT IGNORE INTO PNLEMPMST (VARIATION_ID, EMP_ID, FORENAME, SURNAME, DATE_BIRTH, SEX_ID, ETH_ORIG_ID) VALUES ('SELV', 'E100', 'Alex', 'Taylor', '1980-05-01', 'M', 'WBRI');
INSERT INTO PNLFEWDFEPROG (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Dfeprog one'), ('SELV', '2', 'Dfeprog two');
INSERT INTO PNLFEWGEN (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Gen one'), ('SELV', '2', 'Gen two');
INSERT INTO PNLFEWETHN (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Ethn one'), ('SELV', '2', 'Ethn two');
INSERT INTO PNLFEWROL (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Rol one'), ('SELV', '2', 'Rol two');
INSERT INTO PNLFEWSUBROLE (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Subrole one'), ('SELV', '2', 'Subrole two');
INSERT INTO PNLFEWSUBTAUGHT (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Subtaught one'), ('SELV', '2', 'Subtaught two');
INSERT INTO PNLFEWHIGHQUAL (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Highqual one'), ('SELV', '2', 'Highqual two');
INSERT INTO PNLFEWHIGHQUALMATHS (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Highqualmaths one'), ('SELV', '2', 'Highqualmaths two');
INSERT INTO PNLFEWHIGHQUALENGLISH (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Highqualenglish one'), ('SELV', '2', 'Highqualenglish two');
INSERT INTO PNLFEWHIGHTEACHQUAL (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Highteachqual one'), ('SELV', '2', 'Highteachqual two');
INSERT INTO PNLFEWQUALFUND (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Qualfund one'), ('SELV', '2', 'Qualfund two');
INSERT INTO PNLFEWTEACHSTATUS (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Teachstatus one'), ('SELV', '2', 'Teachstatus two');
INSERT INTO PNLFEWEXPDURATION (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Expduration one'), ('SELV', '2', 'Expduration two');
INSERT INTO PNLFEWPOSDUR (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Posdur one'), ('SELV', '2', 'Posdur two');
INSERT INTO PNLFEWFEDUR (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Fedur one'), ('SELV', '2', 'Fedur two');
INSERT INTO PNLFEWNUMCONTRACTS (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Numcontracts one'), ('SELV', '2', 'Numcontracts two');
INSERT INTO PNLFEWCONTYPE (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Contype one'), ('SELV', '2', 'Contype two');
INSERT INTO PNLFEWREASONLEAVE (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Reasonleave one'), ('SELV', '2', 'Reasonleave two');
INSERT INTO PNLFEWEXP (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Exp one'), ('SELV', '2', 'Exp two');
INSERT INTO PNLFEWDISAB (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', '1', 'Disab one'), ('SELV', '2', 'Disab two');
INSERT INTO ADMGENFR (VARIATION_ID, SEQ_ID, USER_ID, GEN_CODE_FILTER) VALUES ('SELV', 1, 'ADMIN', '4000-4999');
INSERT INTO ADMFEATURE (TOGGLE_ID, TOGGLE_CODE, TOGGLE_DESC, ACTIVATION_CODE, IS_ACTIVE) VALUES (1, 'NEWDESK', 'New desktop', 'A1B2C3', 1);
INSERT INTO ADMFEATSTATUS (TOGGLE_ID, TEMPLATE_ID, STATUS, CREATEDE_DATE) VALUES (1, 'SELV', 0, '2025-01-01');
INSERT INTO PNLCAT (VARIATION_ID, CODE_ID, U_VERSION, DESCRIPTION, LENGTH, NWD_ID, START_DATE, FWP, MON_WORK_DAY, TUE_WORK_DAY, WED_WORK_DAY, THU_WORK_DAY, FRI_WORK_DAY, SAT_WORK_DAY, SUN_WORK_DAY) VALUES ('SELV', '1', '!', 'Full time', '37', 'Y', '2024-09-01', 'N', 'Y', 'Y', 'Y', 'Y', 'Y', 'N', 'N');

-- ---------------------------------------------------------------------------------------------
-- 009_LanveRix: employees with an HR record, user-defined fields, a saved query with
-- its group and export, bureau organisations and workflow actions
-- ---------------------------------------------------------------------------------------------
INSERT IGNORE INTO PNLSTATUS (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'A', 'Active'), ('SELV', 'L', 'Leaver');
INSERT IGNORE INTO PNLEMPMST (VARIATION_ID, EMP_ID, FORENAME, SURNAME) VALUES ('SELV', 'E100', 'Alex', 'Taylor'), ('SELV', 'E101', 'Sam', 'Jones');
UPDATE PNLEMPMST SET KNOWNAS = 'Alex Taylor', STATUS_ID = 'A', TEMPLATE_ID = 'SELV', START_DATE = '2020-09-01', HOME_ADD_1 = '1 High Street', HOME_ADD_2 = 'Selby', HOME_POST_CODE = 'YO8 1AA' WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E100';
UPDATE PNLEMPMST SET KNOWNAS = 'Sam Jones', STATUS_ID = 'A', TEMPLATE_ID = 'SELV', START_DATE = '2022-01-04', HOME_ADD_1 = '2 Low Road', HOME_ADD_2 = 'York', HOME_POST_CODE = 'YO1 2BB' WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E101';
INSERT INTO PNLEMPHST (VARIATION_ID, SEQ_ID, EMP_ID, DESCRIPTION, START_DATE, END_DATE) VALUES
  ('SELV', 1, 'E100', 'Lecturer', '2020-09-01', NULL), ('SELV', 2, 'E101', 'Administrator', '2022-01-04', NULL);
INSERT INTO PNLEMPDAY (VARIATION_ID, SEQ_ID, EMP_ID, DIARY_DATE, TYPE_ID, DESCRIPTION) VALUES
  ('SELV', 1, 'E100', '2026-12-14', 'T', 'First aid course'), ('SELV', 2, 'E100', '2026-12-21', 'A', 'Annual leave');
-- The employee's custom fields: one category, a mandatory and a warning field.
INSERT INTO ADMUDCAT (VARIATION_ID, CAT_SEQ_ID, ENTITY_ID, MODULE_ID, DESCRIPTION) VALUES ('SELV', 1, 'PNLEMPMST', 'PNL', 'Staff Extras');
INSERT INTO ADMUDDEF (CAT_SEQ_ID, UD_SEQ_ID, DESCRIPTION, TYPE_ID, MANDATORY, END_RANGE, THIRD_PARTY) VALUES
  (1, 1, 'Locker number', 'S', 'M', '10', 'N'), (1, 2, 'Car registration', 'S', 'W', '10', 'N');
-- A saved query of the administrator in the group STD, with its columns and one export.
INSERT INTO ADMQGROUP (USER_ID, CODE_ID, DESCRIPTION) VALUES ('ADMIN', 'STD', 'Standard');
INSERT INTO ADMGRIDH (USER_ID, CODE_ID, ENTITY_ID, DESCRIPTION, QUERY_TYPE, ACCESS_BY_ALL, APPLY_ACCESS_FILTER, GROUP_CODE) VALUES
  ('ADMIN', '1001', 'PNLEMPMST', 'All staff', 'Q', 'N', 'N', 'STD');
INSERT INTO ADMGRIDD (USER_ID, CODE_ID, ITEM_ID, INCLUDE_YN, COLUMN_POSITION, QUERY_FUNCTION, QUERY_VALUE) VALUES
  ('ADMIN', '1001', 'PNLEMPMST.EMP_ID', 'Y', 1, '', ''), ('ADMIN', '1001', 'PNLEMPMST.KNOWNAS', 'Y', 2, '', ''),
  ('ADMIN', '1001', 'PNLEMPMST.STATUS_ID', 'Y', 3, '=', 'A');
INSERT INTO ADMQEXPORT (QUERY_ID, EXPORT_REFERENCE, DESCRIPTION, CREATE_FILE, DOCUMENT_NAME) VALUES ('1001', 'X0001', 'Staff list', '/tmp/staff.csv', '');
-- Bureau: two payroll organisations and the workflow actions they can be given.
INSERT INTO ADMWFACTIONS (VARIATION_ID, CODE_ID, DESCRIPTION, AF_ID) VALUES ('SELV', 'PAYRUN', 'Payroll run', 'PAYORGS'), ('SELV', 'CLOSE', 'Period closed', 'PAYORGS');
INSERT INTO PAYORGS (VARIATION_ID, CODE_ID, DESCRIPTION, COMPANY_ID, RESP_USER_ID, PAY_DATE_DAY, PAY_LOCK_DAY, LAST_ACTION_ID) VALUES
  ('SELV', 'ORG1', 'Selby Academy', 'SELV', 'ADMIN', 25, 20, ''), ('SELV', 'ORG2', 'York Primary', 'SELV', 'ADMIN', 28, 22, '');

-- ---------------------------------------------------------------------------------------------
-- 015_SelvoZa
-- ---------------------------------------------------------------------------------------------
-- The application password (Selvoza#App1), which the connection manager sets for the database
-- login of the configuration (User selvoza): a blank user ID with it opens frmAdministrator.
INSERT INTO ADMUSER (USER_ID, EXTERNAL_USER_ID, NAME, PASSWORD_ID, PASSWORD_SALT, GLOBAL_ACCESS,
  DEFAULTS, VARIATION_ID, GROUP_ID, DATA_X, CUSTOM_SQL, MENU_ACCESS, HR_ACCESS, DATA_ACCESS, ACCESS_DRIVER)
VALUES ('SELVOZA', '', 'Application password',
  '$2a$11$S20ILBXpsIfQAJSSY0WTh.U2qtMjqY3q5h4lxbQEDLHzSFlCGbMre', '$2a$11$S20ILBXpsIfQAJSSY0WTh.',
  0, 'NO', 'SELV', '', '0', 'N', 'F', 'F', 'F', '');

-- ---------------------------------------------------------------------------------------------
-- 013_QuaneLia (Recruitment): one open vacancy at a location, with its stages, and the code lists
-- ---------------------------------------------------------------------------------------------
INSERT INTO PNLVACSTA (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'V', 'Vacant'), ('SELV', 'F', 'Filled');
INSERT INTO PNLSTAGES (VARIATION_ID, CODE_ID, DESCRIPTION, USE_STATUS_ID) VALUES ('SELV', '01', 'Application received', 'A'), ('SELV', '02', 'Interview', 'A'), ('SELV', '03', 'Offer', 'A');
INSERT INTO PNLTITLE (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'MR', 'Mr'), ('SELV', 'MS', 'Ms');
INSERT INTO PNLRECRES (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'WEB', 'Website');
INSERT IGNORE INTO PNLLOCS (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'YORK', 'York');
INSERT INTO PNLVACANT (VARIATION_ID, CODE_ID, DESCRIPTION, REFERENCE_ID, RE_ADVERTISEMENT, LOC_ID, CURRENT_ID, HOURS, WEEKS_PER_YEAR) VALUES ('SELV', 'VAC001', 'Teacher of Mathematics', 'VAC001', 'N', 'YORK', 'V', 37.5, 39);
INSERT INTO PNLVACST (VARIATION_ID, VACANCY_ID, SEQ_ID, STAGE_ID, U_VERSION) VALUES ('SELV', 'VAC001', 1, '01', '!'), ('SELV', 'VAC001', 2, '02', '!');
INSERT INTO PNLCAND (VARIATION_ID, VACANCY_ID, SEQ_ID, U_VERSION, CAN_TITLE, CAN_FORENAME, CAN_SURNAME, STAGE_ID) VALUES ('SELV', 'VAC001', '0000000001', '!', 'MS', 'Ann', 'Walker', '01');
-- The company has been defined (an empty EMPIDGEN makes the desktop open the company definition first).
INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) VALUES
  ('P', 'SELV', 'UK', 'PNL', 'EMPIDGEN', 'Employee id generation', 0, '', 'M', 'S');

-- ---------------------------------------------------------------------------------------------
-- 002_JSNetConversion: a non-working day that the diary shows with SHOW_NON_WORKING_DAYS
-- ---------------------------------------------------------------------------------------------
INSERT INTO PNLCATNW (VARIATION_ID, CAT_ID, NW_DATE) VALUES ('SELV', 'STD', '2026-12-25');
-- 001_VelveTix: the SSRS report server that report packs render on (the stand-in stubs/ReportServer)
INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) VALUES
  ('P', 'SELV', 'UK', 'ADM', 'SSRSURL',    'SSRS report server URL', 0, '', 'http://127.0.0.1:8080/ReportServer', 'S'),
  ('P', 'SELV', 'UK', 'ADM', 'SSRSFOLREP', 'SSRS report folder',     0, '', '/Reports', 'S');

-- ---------------------------------------------------------------------------------------------
-- 003_IXVITRA, HESA: the data items that Global Flood offers, the institution's UKPRN
-- (System Definitions) and one employee's HESA person record
-- ---------------------------------------------------------------------------------------------
INSERT INTO ADMHCL (TYPE_ID, CODE_ID, DESCRIPTION) VALUES ('PERSON', 'SEX', 'Legal sex'), ('PERSON', 'ETHNIC', 'Ethnicity'),
  ('PERSON', 'NATION', 'Nationality'), ('CONTRACT', 'TERMS', 'Terms of employment'), ('CONTRACT', 'MOEMP', 'Mode of employment');
INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) VALUES
  ('P', 'SELV', 'UK', 'PNL', 'UKPRN', 'UK provider reference number', 0, '', '10001234', 'S');
INSERT INTO PNLEMPHESAP (VARIATION_ID, EMP_ID, BIRTHDTE, DATEFHEI, SEX) VALUES ('SELV', 'E100', '1980-05-01', '2020-09-01', '1');
-- The dashboard's reports folder on that server, listed through ReportService2010
INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) VALUES
  ('P', 'SELV', 'UK', 'ADM', 'SSRSFOLEXT', 'SSRS external reports folder', 0, '', '/Dashboard', 'S'),
  ('P', 'SELV', 'UK', 'ADM', 'SSRSSP',     'SSRS 2010 service (Y/N)',      0, '', 'Y', 'S');
-- 001_VelveTix report packs: MONTHLY writes two reports of the stand-in's /Reports folder to
-- files of their formats; BROKEN names a report the server does not hold
INSERT INTO ADMRPPACKS (VARIATION_ID, CODE_ID, DESCRIPTION, TEMPLATE_ID, OUTPUT_ID, OUTPUT) VALUES
  ('SELV', 'MONTHLY', 'Monthly staff reports', '', 'FILE', '/tmp/ReportPacks'),
  ('SELV', 'BROKEN',  'Pack with a missing report', '', 'FILE', '/tmp/ReportPacks');
INSERT INTO ADMRPITEMS (VARIATION_ID, SEQ_ID, PACK_ID, REPORT_ID, FORMAT_ID, OUTPUT) VALUES
  ('SELV', '1', 'MONTHLY', 'Staff List', 'PDF', '<PATH>\Staff List.pdf'),
  ('SELV', '2', 'MONTHLY', 'Absence Summary', 'CSV', '<PATH>\Absence Summary.csv'),
  ('SELV', '3', 'BROKEN', 'Missing', 'PDF', '<PATH>\Missing.pdf');
INSERT INTO ADMRPPARAMS (VARIATION_ID, ITEM_ID, PARAM_ID, PARAM_VALUE) VALUES ('SELV', '1', 'YEAR', '2026'), ('SELV', '2', 'DEPARTMENT', 'Science');
-- A holiday year of E100 for the HOLIDAYS class (its leave day is the diary's 'A' entry).
INSERT INTO PNLEMPHOL (VARIATION_ID, SEQ_ID, EMP_ID, CAT_ID, START_DATE, DEFAULT_HOURS_PER_DAY, DAYS_WRK_WEEK, DAYS_GRD_YEAR, DAYS_ADD_YEAR, DAYS_CARRY_OVER) VALUES
  ('SELV', 1, 'E100', 'STD', '2026-09-01', 7.5, 5, 25, 2, 1);
-- Accident codes, and a session contract of E100 with two open dates and one booked.
INSERT INTO PNLACCTYP (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'SLIP', 'Slip or trip'), ('SELV', 'CUT', 'Cut');
INSERT INTO PNLACCABP (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'ARM', 'Arm'), ('SELV', 'LEG', 'Leg');
INSERT INTO PNLACCSEV (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES ('SELV', 'MIN', 'Minor');
INSERT INTO PAYCON (VARIATION_ID, CODE_ID, EMP_ID, DESCRIPTION, COURSE_ID, SUBJECT_ID, DAY_NUMBER, START_DATE, START_TIME, END_DATE, END_TIME, STATUS_ID, CONT_RATE, CONT_VALUE) VALUES
  ('SELV', '1', 'E100', 'Evening pottery', 'ART', 'POT', '2', '2026-01-06', '18:00', '2026-01-20', '20:00', 'A', 25.50, 76.50);
INSERT INTO PAYCONDET (VARIATION_ID, SEQ_ID, CONTRACT_ID, CONT_DATE, STATUS_ID) VALUES
  ('SELV', 1, '1', '2026-01-06', 'B'), ('SELV', 2, '1', '2026-01-13', 'O'), ('SELV', 3, '1', '2026-01-20', 'O');

-- ---------------------------------------------------------------------------------------------
-- Recruitment: a job whose defaults a vacancy takes when the job is chosen; a fourth stage
-- ---------------------------------------------------------------------------------------------
INSERT INTO PNLJOB (VARIATION_ID, CODE_ID, DESCRIPTION, LOC_ID, HOURS_PER_WEEK, MAN_ID, ALT_MAN_ID, SOC_ID, JOB_GROUP_ID) VALUES ('SELV', 'TEACH', 'Teacher', 'YORK', 32.5, 'E100', 'E101', '2314', 'ACAD');
INSERT INTO PNLSTAGES (VARIATION_ID, CODE_ID, DESCRIPTION, USE_STATUS_ID) VALUES ('SELV', '04', 'Appointed', 'A');

-- ---------------------------------------------------------------------------------------------
-- Desktop shell and GarraRia screens: the seeded location in use with its eTeach
-- address; E101 in the FE workforce return (born 1985, permanent since 2021, one job role).
-- ---------------------------------------------------------------------------------------------
UPDATE PNLLOCS SET USE_STATUS_ID = 'A', URL = 'https://jobs.example.org/york' WHERE VARIATION_ID = 'SELV' AND CODE_ID = 'YORK';
UPDATE PNLEMPMST SET DATE_BIRTH = '1985-03-14' WHERE VARIATION_ID = 'SELV' AND EMP_ID = 'E101';
INSERT INTO PNLEMPFEW (VARIATION_ID, EMP_ID, CAMPUS_ID, MAIN_ROLE, FTE, CON_TYPE, WEEKS_YEAR_CON_WORK, EMP_START_DATE, GEN_ID, ETHN_ID) VALUES ('SELV', 'E101', 'CAMP01', '1', '1.0', '1', '39', '2021-09-01', '2', '1');
INSERT INTO PNLFEWEMPROLMAP (VARIATION_ID, MAP_ID, EMP_ID, ROLE_ID, SUBROLE_ID) VALUES ('SELV', 1, 'E101', '1', '2');

-- ---------------------------------------------------------------------------------------------
-- 010_JSFEWorkforce and 016_JSWorkforceCensus checks: E210 for the staff data screen
-- (no FE record), E211 whose FE record breaks FE006 and FE009, E212 whose record is clean (each
-- with a birth date, which the FE return needs); their history records that the census pay checks
-- look up by salary and start date.
-- ---------------------------------------------------------------------------------------------
INSERT INTO PNLEMPMST (VARIATION_ID, EMP_ID, FORENAME, SURNAME, KNOWNAS, DATE_BIRTH) VALUES ('SELV', 'E210', 'Robin', 'Hale', 'Robin Hale', '1979-02-11'), ('SELV', 'E211', 'Kim', 'Lowe', 'Kim Lowe', '1990-06-23'), ('SELV', 'E212', 'Pat', 'Reed', 'Pat Reed', '1984-10-02');
-- The seeded employees' job, which the accident's RIDDOR form names.
UPDATE PNLEMPMST SET JOB_ID = 'TEACH' WHERE VARIATION_ID = 'SELV';
INSERT INTO PNLEMPFEW (VARIATION_ID, EMP_ID, U_VERSION, CAMPUS_ID, FTE, SALARY, WEEK_CON_HOURS, WEEKS_YEAR_CON_WORK, EMP_START_DATE) VALUES
  ('SELV', 'E211', '!', 'MAIN', '1.5', 28000, '37', NULL, '2021-09-01'), ('SELV', 'E212', '!', 'MAIN', '1', 38000, '37', '52', '2021-09-01');
INSERT INTO PNLEMPHST (VARIATION_ID, SEQ_ID, EMP_ID, DESCRIPTION, START_DATE, SALARY) VALUES
  ('SELV', 211, 'E211', 'Teacher', '2021-09-01', '28000'), ('SELV', 212, 'E212', 'Teacher', '2021-09-01', '38000'), ('SELV', 213, 'E211', 'Tutor', '2022-09-01', NULL);

-- ---------------------------------------------------------------------------------------------
-- The Personnel, Payroll and Session Contracts modules in use by the company, as
-- gsubSetModule writes them through gSetParameter (the HR record then offers their items).
-- ---------------------------------------------------------------------------------------------
INSERT INTO ADMCNTRL (CONTROL_TYPE, VARIATION_ID, LANGUAGE_ID, MODULE_ID, PARAM_ID, PARAM_LABEL, LOCAL_VALUE, PARAM_DEFAULT, PARAM_VALUE, PARAM_TYPE) VALUES
  ('P', 'SELV', 'UK', 'ADM', 'APPMODPNL',  'APPMODPNL',  0, '', 'YES', 'B'),
  ('P', 'SELV', 'UK', 'PAY', 'PAYROLCALC', 'PAYROLCALC', 0, '', 'YES', 'B'),
  ('P', 'SELV', 'UK', 'PAY', 'USESESSCON', 'USESESSCON', 0, '', 'YES', 'B');
