-- Makes Informacion.mdb, in the OLE DB stand-in's format (SQLite): sqlite3 Informacion.mdb < Informacion.sql
CREATE TABLE sistemaconsultorio (con_uid TEXT, con_region TEXT, con_scomuna TEXT, con_snombre TEXT);
CREATE TABLE sistemausuario (usu_uid TEXT, usu_snombre TEXT, usu_Rut TEXT, usu_scontrasena TEXT);
