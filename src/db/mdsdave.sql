-- mdsdave.mdb (QCDataConn): users, user filters, residents, assessments and reviews.
-- Text is compared without case (COLLATE NOCASE) as in Jet; Jet Yes/No columns are BOOLEAN NOT NULL DEFAULT 0;
-- dates are 'MM/dd/yyyy' text. Column spellings are those the exchange import looks up by tag.
CREATE TABLE USERS (
  userid    TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  PASSWORD  TEXT,
  lastname  TEXT COLLATE NOCASE,
  firstname TEXT COLLATE NOCASE,
  rights    TEXT COLLATE NOCASE,
  isinuse   TEXT
);
CREATE TABLE FILTERS (
  newid                  INTEGER PRIMARY KEY AUTOINCREMENT,
  name                   TEXT COLLATE NOCASE,
  description            TEXT COLLATE NOCASE,
  filter_forms           TEXT,
  filter_fieldnames      TEXT,
  filter_rule1           TEXT COLLATE NOCASE,
  SYSTEM_EXCLUDE         TEXT COLLATE NOCASE,
  do_not_let_user_change BOOLEAN NOT NULL DEFAULT 0,
  reconcile_only         BOOLEAN NOT NULL DEFAULT 0
);
CREATE TABLE FACILITY (
  fu_facility_id    TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  NAME              TEXT COLLATE NOCASE,
  STATE_id          TEXT COLLATE NOCASE,
  facility_id       TEXT COLLATE NOCASE,
  facility_instance TEXT COLLATE NOCASE,
  rural_urban       TEXT COLLATE NOCASE
);
CREATE TABLE PATIENT (
  fu_patient_id     TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  state_id          TEXT COLLATE NOCASE,
  resident_id       TEXT COLLATE NOCASE,
  resident_instance TEXT COLLATE NOCASE,
  LAST_NAME         TEXT COLLATE NOCASE,
  first_name        TEXT COLLATE NOCASE,
  DOB               TEXT COLLATE NOCASE,
  GENDER            TEXT COLLATE NOCASE,
  race              TEXT COLLATE NOCASE,
  ssn               TEXT COLLATE NOCASE,
  MEDICARE_NUM      TEXT COLLATE NOCASE,
  medicaid_num      TEXT COLLATE NOCASE
);
CREATE TABLE STAY (
  fu_mr_id       TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  mr_id          TEXT COLLATE NOCASE,
  fu_facility_id TEXT COLLATE NOCASE,
  fu_patient_id  TEXT COLLATE NOCASE
);
CREATE TABLE STAY_ASMT_XREF (
  fu_asmt_id TEXT COLLATE NOCASE NOT NULL,
  fu_mr_id   TEXT COLLATE NOCASE NOT NULL
);
CREATE TABLE ASSESSMENT (
  fu_asmt_id            TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  state_id              TEXT COLLATE NOCASE,
  asmt_id               TEXT COLLATE NOCASE,
  asmt_instance         TEXT COLLATE NOCASE,
  fu_facility_id        TEXT COLLATE NOCASE,
  fu_patient_id         TEXT COLLATE NOCASE,
  ASMT_PRIMARY_REASON   TEXT COLLATE NOCASE,
  ASMT_SECONDARY_REASON TEXT COLLATE NOCASE,
  asmt_reference_date   TEXT COLLATE NOCASE,
  ASMT_STRING           TEXT COLLATE NOCASE,
  medicare_set_code     TEXT COLLATE NOCASE,
  workloadid            INTEGER NOT NULL DEFAULT 0,
  concurrent_assessment INTEGER NOT NULL DEFAULT 0,
  hqpr                  TEXT,
  userid                TEXT COLLATE NOCASE,
  isinuse               TEXT,
  screensetname         TEXT COLLATE NOCASE,
  screens               TEXT COLLATE NOCASE,
  mdstandu              TEXT,
  mdsfacop              TEXT
);
CREATE TABLE EXPORT (
  fu_asmt_id              TEXT COLLATE NOCASE NOT NULL,
  QID                     TEXT COLLATE NOCASE,
  ORIGREAB                TEXT,
  REABREAB                TEXT,
  STATUS                  TEXT COLLATE NOCASE,
  XML                     TEXT,
  ADJUDICATION_DATE       TEXT,
  ADJUDICATION_TIME       TEXT,
  ADJUDICATION_USERID     TEXT COLLATE NOCASE,
  FILTERID                INTEGER,
  COMPLETE_ON_FILTER      BOOLEAN NOT NULL DEFAULT 0,
  FILTER_ON_ALL_VARIABLES BOOLEAN NOT NULL DEFAULT 0
);
-- Deleting a resident deletes its assessments, and deleting an assessment deletes its review and its stay
-- cross-reference, as the relationships of the Access database did.
CREATE TRIGGER PATIENT_DELETE AFTER DELETE ON PATIENT BEGIN
  DELETE FROM ASSESSMENT WHERE fu_patient_id = OLD.fu_patient_id;
END;
CREATE TRIGGER ASSESSMENT_DELETE AFTER DELETE ON ASSESSMENT BEGIN
  DELETE FROM EXPORT WHERE fu_asmt_id = OLD.fu_asmt_id;
  DELETE FROM STAY_ASMT_XREF WHERE fu_asmt_id = OLD.fu_asmt_id;
END;
-- User filter ids start above the dictionaries' system filter ids, which are looked up after them.
INSERT INTO sqlite_sequence(name, seq) VALUES ('FILTERS', 100000);

-- The administrator (README): user id ADMIN, password admin.
INSERT INTO USERS (userid, PASSWORD, lastname, firstname, rights) VALUES ('ADMIN', 'admin', 'Administrator', 'QC', 'A');
