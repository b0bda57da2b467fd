-- Katalog_1.mdb: the catalog database (o_DB_Connect), built with: sqlite3 Katalog_1.mdb < Katalog_1.sql
CREATE TABLE Setting (
  Var_ TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  Value_ TEXT(255) COLLATE NOCASE NOT NULL DEFAULT '',
  Var_note TEXT(255) COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Tree (
  Tr_in INT,
  Tr_name TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  Tr_in_parent INT DEFAULT 0,
  Tr_note TEXT(255) COLLATE NOCASE NOT NULL DEFAULT '',
  Tr_level INT DEFAULT 0
);

CREATE TABLE Tree2 (
  Tr_in INT,
  Tr_name TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  Tr_in_parent INT DEFAULT 0,
  Tr_note TEXT(255) COLLATE NOCASE NOT NULL DEFAULT '',
  Tr_level INT DEFAULT 0
);

CREATE TABLE Element (
  El_in INT,
  El_name TEXT(25) COLLATE NOCASE NOT NULL DEFAULT '',
  El_kat INT,
  El_count INT DEFAULT 0,
  El_cost CURRENCY DEFAULT 0,
  El_note TEXT(30) COLLATE NOCASE NOT NULL DEFAULT '',
  El_text LONGTEXT COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Detal (
  det_in INT,
  det_el_in INT,
  det_name2 TEXT(20) COLLATE NOCASE NOT NULL DEFAULT '',
  det_name_full TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  det_count DOUBLE DEFAULT 0,
  det_note TEXT(100) COLLATE NOCASE NOT NULL DEFAULT '',
  det_krp TEXT(25) COLLATE NOCASE NOT NULL DEFAULT '',
  det_price CURRENCY DEFAULT 0,
  det_tr2_in INT DEFAULT -1,
  det_text LONGTEXT COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Element_files (
  ef_in INT,
  ef_el_in INT,
  ef_file TEXT(255) COLLATE NOCASE NOT NULL DEFAULT '',
  ef_note TEXT(100) COLLATE NOCASE NOT NULL DEFAULT '',
  ef_type TEXT(1) COLLATE NOCASE NOT NULL DEFAULT 'F'
);

CREATE TABLE Element_SH (
  ish_in INT,
  ish_el_in INT,
  ish_nom INT,
  ish_note TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  ish_files TEXT(255) COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Detal_SH (
  dsh_in INT,
  dsh_det_in INT,
  dsh_nom INT,
  dsh_note TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  dsh_files TEXT(255) COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Svoistva_kat (
  sk_in INT,
  sk_name TEXT(50) COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Svoistva (
  sv_in INT,
  sv_name_k TEXT(20) COLLATE NOCASE NOT NULL DEFAULT '',
  sv_name_f TEXT(100) COLLATE NOCASE NOT NULL DEFAULT '',
  sv_type INT DEFAULT 0,
  sv_sk_in INT,
  sv_ed INT DEFAULT 0,
  sv_u_sm TEXT(5) COLLATE NOCASE NOT NULL DEFAULT '--',
  sv_k_mn INT DEFAULT 0,
  sv_u_in INT
);

CREATE TABLE Krat (
  k_mn INT PRIMARY KEY,
  k_name TEXT(20) COLLATE NOCASE NOT NULL DEFAULT '',
  k_size TEXT(30) COLLATE NOCASE NOT NULL DEFAULT '',
  k_un TEXT(5) COLLATE NOCASE NOT NULL DEFAULT '--'
);

CREATE TABLE Unit (
  u_in INT,
  u_sm TEXT(5) COLLATE NOCASE NOT NULL DEFAULT '',
  u_un TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  u_txt TEXT(255) COLLATE NOCASE NOT NULL DEFAULT ''
);

CREATE TABLE Element_SV (
  es_el_in INT,
  es_sv_in INT,
  es_k_mn INT DEFAULT 0,
  es_val_min DOUBLE,
  es_val_x DOUBLE,
  es_val_max DOUBLE,
  es_val_txt TEXT(255) COLLATE NOCASE DEFAULT ''
);

CREATE TABLE Detal_SV (
  ds_det_in INT,
  ds_sv_in INT,
  ds_val_i1 DOUBLE,
  ds_val_i2 DOUBLE,
  ds_val_t TEXT(255) COLLATE NOCASE DEFAULT '',
  ds_k_mn INT DEFAULT 0,
  ds_val_min DOUBLE,
  ds_val_x DOUBLE,
  ds_val_max DOUBLE,
  ds_val_txt TEXT(255) COLLATE NOCASE DEFAULT ''
);

CREATE TABLE Marker_E (
  m_in INT,
  m_un TEXT(3) COLLATE NOCASE NOT NULL DEFAULT '',
  m_km TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  m_txt TEXT(255) COLLATE NOCASE NOT NULL DEFAULT '',
  m_pr INT DEFAULT 0
);

CREATE TABLE Marker_D (
  m_in INT,
  m_un TEXT(3) COLLATE NOCASE NOT NULL DEFAULT '',
  m_km TEXT(50) COLLATE NOCASE NOT NULL DEFAULT '',
  m_txt TEXT(255) COLLATE NOCASE NOT NULL DEFAULT '',
  m_pr INT DEFAULT 0
);

CREATE TABLE Element_MR (
  ed_in INT,
  mr_in INT
);

CREATE TABLE Detal_MR (
  ed_in INT,
  mr_in INT
);

CREATE TABLE Detal_LOG (
  dl_in INT,
  dl_time DATETIME,
  dl_type INT,
  dl_tr2_in INT,
  dl_el_in INT,
  dl_det_in INT,
  dl_det_name TEXT(100) COLLATE NOCASE NOT NULL DEFAULT '',
  dl_price CURRENCY,
  dl_cnt_0 DOUBLE,
  dl_cnt_edit DOUBLE,
  dl_cnt_new DOUBLE,
  dl_zap LONGTEXT COLLATE NOCASE NOT NULL DEFAULT '',
  dl_note TEXT(255) COLLATE NOCASE NOT NULL DEFAULT ''
);

INSERT INTO Setting (Var_, Value_, Var_note) VALUES ('DB_ver', '4.2', 'Версия базы данных');
INSERT INTO Setting (Var_, Value_, Var_note) VALUES ('P_EL_1set', '20', 'Элементов на одной странице');

INSERT INTO Tree2 (Tr_in, Tr_name, Tr_in_parent, Tr_note, Tr_level) VALUES (1, 'Склад', 0, '', 1);

INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (9, 'гига', '10^9', 'G');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (6, 'мега', '10^6', 'M');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (3, 'кило', '10^3', 'k');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (0, '--', '1', '--');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (-3, 'милли', '10^-3', 'm');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (-6, 'микро', '10^-6', 'µ');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (-9, 'нано', '10^-9', 'n');
INSERT INTO Krat (k_mn, k_name, k_size, k_un) VALUES (-12, 'пико', '10^-12', 'p');

INSERT INTO Unit (u_in, u_sm, u_un, u_txt) VALUES (1, '--', 'нет', 'без единицы измерения');
