-- Korpus.mdb: the enclosure database (o_KRP_Connect), built with: sqlite3 Korpus.mdb < Korpus.sql
CREATE TABLE Korp (
  krp_in INTEGER PRIMARY KEY AUTOINCREMENT,
  krp_name TEXT(25) COLLATE NOCASE NOT NULL DEFAULT '',
  krp_name_2 TEXT(25) COLLATE NOCASE,
  krp_name_3 TEXT(25) COLLATE NOCASE,
  krp_note TEXT(150) COLLATE NOCASE NOT NULL DEFAULT '',
  krp_IMG_small TEXT(255) COLLATE NOCASE,
  krp_IMG_big TEXT(255) COLLATE NOCASE,
  krp_IMG_2_big TEXT(255) COLLATE NOCASE
);
