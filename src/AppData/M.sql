-- M.mdb, the template of each project's Maps\M.mdb: one row a map of the project.
-- ./install.sh makes the file from this schema (the program's database engine here is SQLite).
CREATE TABLE MapInf (
  MapTi TEXT COLLATE NOCASE,
  MRes REAL,
  NorthMax REAL,
  NorthMin REAL,
  Eastmax REAL,
  Eastmin REAL,
  MH INTEGER,
  MW INTEGER
);
