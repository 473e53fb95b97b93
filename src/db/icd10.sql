-- icd10.mdb (ICD10Conn): ICD-10 diagnosis codes, upper case without dots.
CREATE TABLE ICD10DIAG (
  code   TEXT COLLATE NOCASE NOT NULL PRIMARY KEY,
  "desc" TEXT COLLATE NOCASE
);
INSERT INTO ICD10DIAG (code, "desc") VALUES
  ('E119',  'Type 2 diabetes mellitus without complications'),
  ('I10',   'Essential (primary) hypertension'),
  ('I509',  'Heart failure, unspecified'),
  ('J189',  'Pneumonia, unspecified organism'),
  ('S72001A', 'Fracture of unspecified part of neck of right femur, initial encounter');
