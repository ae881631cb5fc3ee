-- Makes DataBase.mdb, the template of each capture, in the OLE DB stand-in's format (SQLite):
-- sqlite3 DataBase.mdb < DataBase.sql
CREATE TABLE diagnosticoficha (
  fic_uconsultorioid INTEGER, fic_dfecha DATETIME, fic_srut TEXT, fic_snombres TEXT,
  fic_spaterno TEXT, fic_smaterno TEXT, fic_nedad NUMERIC, fic_stelefono TEXT,
  fic_ndiabetes NUMERIC, fic_binsulina BIT, fic_shba1c TEXT, fic_santecedentes TEXT,
  fic_sfondo TEXT, fic_scorreo TEXT, fic_utecnologoid TEXT, fic_sobservacionestecnologo TEXT);
CREATE TABLE diagnosticofichaarchivo (arc_nnumero INTEGER, arc_iarchivo BLOB);
