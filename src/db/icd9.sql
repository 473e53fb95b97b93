-- icd9.mdb (ICD9Conn): ICD-9 diagnosis codes, upper case without dots.
CREATE TABLE ICD9DIAG (
  code   TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  "desc" TEXT COLLATE NOCASE
);
INSERT INTO ICD9DIAG (code, "desc") VALUES
  ('25000', 'Diabetes mellitus without mention of complication'),
  ('4019',  'Unspecified essential hypertension'),
  ('4280',  'Congestive heart failure, unspecified'),
  ('486',   'Pneumonia, organism unspecified'),
  ('V5789', 'Care involving other specified rehabilitation procedure');
