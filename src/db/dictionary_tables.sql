-- The tables both dictionary files (mdsdict.mdb, swbdict.mdb) hold, and the rows they share; read by
-- mdsdict.sql and swbdict.sql. Text is compared without case (COLLATE NOCASE) as in Jet; Jet Yes/No columns
-- are BOOLEAN NOT NULL DEFAULT 0.

-- 2.x items: cyvatra_d130 (CYVATRA) and swb_d100 (SWB), each joined with MASTER on FIELDNAME.
CREATE TABLE MASTER (
  FIELDNAME  TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  edittype   INTEGER NOT NULL,
  title      TEXT,
  fielddata  TEXT,
  fieldvalue TEXT,
  tag        TEXT,
  help       TEXT,
  fieldtitle TEXT
);
CREATE TABLE cyvatra_d130 (
  FIELDNAME            TEXT COLLATE NOCASE NOT NULL,
  location             TEXT COLLATE NOCASE,
  export_order         INTEGER NOT NULL,
  field_start_position INTEGER,
  len                  INTEGER,
  form_desc            TEXT,
  screens              TEXT COLLATE NOCASE
);
CREATE TABLE swb_d100 (
  FIELDNAME        TEXT COLLATE NOCASE NOT NULL,
  location         TEXT COLLATE NOCASE,
  export_order     INTEGER NOT NULL,
  export_order_new INTEGER NOT NULL,
  start            INTEGER,
  len              INTEGER,
  form_desc        TEXT,
  screens          TEXT COLLATE NOCASE
);
CREATE TABLE HTMLHELP (
  fieldname  TEXT COLLATE NOCASE,
  HTMLHelpID TEXT
);

-- 3.0 items, one MSTR/VAL pair per dictionary version (the unsuffixed pair is the oldest).
CREATE TABLE CYVATRA_D300MSTR (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_1_02_1 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_1_02_1 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_1_10_1 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_1_10_1 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_1_13_1 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_1_13_1 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_1_14_0 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_1_14_0 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_1_15_0 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_1_15_0 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_1_16_0 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_1_16_0 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_2_01_0 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_2_01_0 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_2_02_0 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_2_02_0 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);
CREATE TABLE CYVATRA_D300MSTR_3_00_0 (
  itm_mstr_key INTEGER NOT NULL PRIMARY KEY, itm_id TEXT COLLATE NOCASE NOT NULL, itm_srt_id INTEGER NOT NULL,
  itm_shrt_label TEXT, itm_type_cd TEXT, itm_sect_label TEXT COLLATE NOCASE, itm_sect_srt_id TEXT,
  fixed_rec_strt_byte INTEGER, fixed_rec_lngth INTEGER, isc_active TEXT, isc_inactive TEXT);
CREATE TABLE CYVATRA_D300VAL_3_00_0 (
  itm_mstr_key INTEGER NOT NULL, itm_val_key INTEGER, val_id TEXT COLLATE NOCASE, val_txt TEXT);

-- Screen sets: rule_logic holds the skip rules (rows CYVATRA30_00, CYVATRA300, MDSSS000); SCREENS and VIEWS
-- give the 2.x screen sets' default items.
CREATE TABLE SCREENSETS (
  screensetname TEXT COLLATE NOCASE NOT NULL,
  title         TEXT,
  "ORDER"       INTEGER,
  rule_logic    TEXT
);
CREATE TABLE SCREENS (SCREENSETNAME TEXT COLLATE NOCASE, SCREENNAME TEXT COLLATE NOCASE);
CREATE TABLE VIEWS (SCREENNAME TEXT COLLATE NOCASE, fieldname TEXT COLLATE NOCASE);

CREATE TABLE REASONS (
  reason_id    INTEGER NOT NULL PRIMARY KEY,
  description  TEXT,
  countinscore BOOLEAN NOT NULL DEFAULT 0,
  help         TEXT
);

-- System filters (the same columns as mdsdave.mdb FILTERS).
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

-- RUG case-mix weights, read by position: the weights are columns 4.. (58 for CMI, 72 for CMI30).
CREATE TABLE CMI (
  setid INTEGER, setcode TEXT COLLATE NOCASE NOT NULL, setname TEXT, setyear TEXT,
  w01 DOUBLE NOT NULL, w02 DOUBLE NOT NULL, w03 DOUBLE NOT NULL, w04 DOUBLE NOT NULL, w05 DOUBLE NOT NULL, w06 DOUBLE NOT NULL,
  w07 DOUBLE NOT NULL, w08 DOUBLE NOT NULL, w09 DOUBLE NOT NULL, w10 DOUBLE NOT NULL, w11 DOUBLE NOT NULL, w12 DOUBLE NOT NULL,
  w13 DOUBLE NOT NULL, w14 DOUBLE NOT NULL, w15 DOUBLE NOT NULL, w16 DOUBLE NOT NULL, w17 DOUBLE NOT NULL, w18 DOUBLE NOT NULL,
  w19 DOUBLE NOT NULL, w20 DOUBLE NOT NULL, w21 DOUBLE NOT NULL, w22 DOUBLE NOT NULL, w23 DOUBLE NOT NULL, w24 DOUBLE NOT NULL,
  w25 DOUBLE NOT NULL, w26 DOUBLE NOT NULL, w27 DOUBLE NOT NULL, w28 DOUBLE NOT NULL, w29 DOUBLE NOT NULL, w30 DOUBLE NOT NULL,
  w31 DOUBLE NOT NULL, w32 DOUBLE NOT NULL, w33 DOUBLE NOT NULL, w34 DOUBLE NOT NULL, w35 DOUBLE NOT NULL, w36 DOUBLE NOT NULL,
  w37 DOUBLE NOT NULL, w38 DOUBLE NOT NULL, w39 DOUBLE NOT NULL, w40 DOUBLE NOT NULL, w41 DOUBLE NOT NULL, w42 DOUBLE NOT NULL,
  w43 DOUBLE NOT NULL, w44 DOUBLE NOT NULL, w45 DOUBLE NOT NULL, w46 DOUBLE NOT NULL, w47 DOUBLE NOT NULL, w48 DOUBLE NOT NULL,
  w49 DOUBLE NOT NULL, w50 DOUBLE NOT NULL, w51 DOUBLE NOT NULL, w52 DOUBLE NOT NULL, w53 DOUBLE NOT NULL, w54 DOUBLE NOT NULL,
  w55 DOUBLE NOT NULL, w56 DOUBLE NOT NULL, w57 DOUBLE NOT NULL, w58 DOUBLE NOT NULL
);
CREATE TABLE CMI30 (
  setid INTEGER, setcode TEXT COLLATE NOCASE NOT NULL, setname TEXT, setyear TEXT,
  w01 DOUBLE NOT NULL, w02 DOUBLE NOT NULL, w03 DOUBLE NOT NULL, w04 DOUBLE NOT NULL, w05 DOUBLE NOT NULL, w06 DOUBLE NOT NULL,
  w07 DOUBLE NOT NULL, w08 DOUBLE NOT NULL, w09 DOUBLE NOT NULL, w10 DOUBLE NOT NULL, w11 DOUBLE NOT NULL, w12 DOUBLE NOT NULL,
  w13 DOUBLE NOT NULL, w14 DOUBLE NOT NULL, w15 DOUBLE NOT NULL, w16 DOUBLE NOT NULL, w17 DOUBLE NOT NULL, w18 DOUBLE NOT NULL,
  w19 DOUBLE NOT NULL, w20 DOUBLE NOT NULL, w21 DOUBLE NOT NULL, w22 DOUBLE NOT NULL, w23 DOUBLE NOT NULL, w24 DOUBLE NOT NULL,
  w25 DOUBLE NOT NULL, w26 DOUBLE NOT NULL, w27 DOUBLE NOT NULL, w28 DOUBLE NOT NULL, w29 DOUBLE NOT NULL, w30 DOUBLE NOT NULL,
  w31 DOUBLE NOT NULL, w32 DOUBLE NOT NULL, w33 DOUBLE NOT NULL, w34 DOUBLE NOT NULL, w35 DOUBLE NOT NULL, w36 DOUBLE NOT NULL,
  w37 DOUBLE NOT NULL, w38 DOUBLE NOT NULL, w39 DOUBLE NOT NULL, w40 DOUBLE NOT NULL, w41 DOUBLE NOT NULL, w42 DOUBLE NOT NULL,
  w43 DOUBLE NOT NULL, w44 DOUBLE NOT NULL, w45 DOUBLE NOT NULL, w46 DOUBLE NOT NULL, w47 DOUBLE NOT NULL, w48 DOUBLE NOT NULL,
  w49 DOUBLE NOT NULL, w50 DOUBLE NOT NULL, w51 DOUBLE NOT NULL, w52 DOUBLE NOT NULL, w53 DOUBLE NOT NULL, w54 DOUBLE NOT NULL,
  w55 DOUBLE NOT NULL, w56 DOUBLE NOT NULL, w57 DOUBLE NOT NULL, w58 DOUBLE NOT NULL, w59 DOUBLE NOT NULL, w60 DOUBLE NOT NULL,
  w61 DOUBLE NOT NULL, w62 DOUBLE NOT NULL, w63 DOUBLE NOT NULL, w64 DOUBLE NOT NULL, w65 DOUBLE NOT NULL, w66 DOUBLE NOT NULL,
  w67 DOUBLE NOT NULL, w68 DOUBLE NOT NULL, w69 DOUBLE NOT NULL, w70 DOUBLE NOT NULL, w71 DOUBLE NOT NULL, w72 DOUBLE NOT NULL
);

-- Reasons a reviewed value differs from the original.
INSERT INTO REASONS (reason_id, description, countinscore, help) VALUES
  (1, 'Documentation supports the reviewed value', 1, 'The record shows the value the reviewer entered.'),
  (2, 'Coding error', 1, 'The item was coded against the coding instructions.'),
  (3, 'No documentation found', 1, 'Nothing in the record supports the original value.'),
  (4, 'Clarification only', 0, 'A note for the facility; it does not count in the score.');

