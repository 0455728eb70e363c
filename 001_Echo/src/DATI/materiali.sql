-- materiali.mdb: catalogo dei materiali (ZenvozoIO.conn, sola lettura). Data.targets ne fa il file SQLite DATI/materiali.mdb.
-- Le categorie senza RES, che FrmArchMat e FrmPareteAcu aggiungono da sé; nessuna riga di materiali.

CREATE TABLE catMat (cat TEXT COLLATE NOCASE, descr TEXT COLLATE NOCASE);
INSERT INTO catMat VALUES ('CLS', 'Calcestruzzi'), ('GOM', 'Gomme'), ('IMP', 'Impermeabilizzanti'), ('INA', 'Intercapedini d''aria'),
  ('INT', 'Intonaci'), ('ISO', 'Isolanti'), ('LEG', 'Legni'), ('MET', 'Metalli'), ('MUR', 'Laterizi'), ('PAV', 'Pavimentazioni'),
  ('PCM', 'Materiali a cambiamento di fase'), ('PLA', 'Plastiche'), ('ROC', 'Rocce'), ('SIG', 'Sigillanti'), ('SOL', 'Solai'),
  ('VAR', 'Materiali vari');

-- Le colonne che UcParete, FrmParete e CaricaMat leggono; norma è il Tag delle fonti di UcParete.
CREATE TABLE materiali (ID LONG, cat TEXT COLLATE NOCASE, norma TEXT COLLATE NOCASE, descr TEXT COLLATE NOCASE, spess DOUBLE, rho DOUBLE, lambda DOUBLE, c DOUBLE, mu DOUBLE, rigDin DOUBLE);
