CREATE TABLE Authors (au_id TEXT PRIMARY KEY, au_lname TEXT, au_fname TEXT, city TEXT);
INSERT INTO Authors VALUES ('101-01-0001', 'Rowe', 'Ada', 'Austin');
INSERT INTO Authors VALUES ('102-02-0002', 'Marsh', 'Ben', NULL);
