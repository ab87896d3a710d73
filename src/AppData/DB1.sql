-- DB1.mdb, the template of each project database (Database\DBn.mdb): one row a stored point.
-- ./install.sh makes the file from this schema (the program's database engine here is SQLite).
CREATE TABLE GPRInf (
  ID INTEGER,
  Longitude TEXT COLLATE NOCASE,
  Latitude TEXT COLLATE NOCASE,
  YL INTEGER,
  XL INTEGER,
  Dist TEXT COLLATE NOCASE,
  Hasl TEXT COLLATE NOCASE,
  Hae TEXT COLLATE NOCASE,
  Heading TEXT COLLATE NOCASE,
  Magn TEXT COLLATE NOCASE,
  Vel TEXT COLLATE NOCASE,
  GridLockal TEXT COLLATE NOCASE,
  PS TEXT COLLATE NOCASE,
  ObjectInd TEXT COLLATE NOCASE,
  ObjectF TEXT COLLATE NOCASE,
  ImgA TEXT COLLATE NOCASE,
  MN TEXT COLLATE NOCASE,
  GPRImage BLOB
);
