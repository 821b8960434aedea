-- TurboDoc common database ComuneTDoc: every table and column that 004, 006 and 011 read or write.
-- T-SQL types; create-db.sh adds COLLATE NOCASE to the text columns (SQL Server's default collation).
CREATE TABLE UTENTI (
  ID int PRIMARY KEY, Utente varchar(50) NOT NULL, PassWord varchar(50) DEFAULT '', NomeCognome varchar(100) DEFAULT '',
  Supervisore bit DEFAULT 0, Protocollo int DEFAULT 0, [Data Sistema] datetime, FileFoto varchar(255) DEFAULT '',
  StatoUte int DEFAULT 0, WebAttivo bit DEFAULT 0, PWDCodificata bit DEFAULT 0, UserKing varchar(50) DEFAULT ''
);
CREATE TABLE LstSoc (
  ID varchar(50) PRIMARY KEY, Descrizione varchar(100) DEFAULT '', Versione varchar(20) DEFAULT '',
  IsKing bit DEFAULT 0, StatoSoc int DEFAULT 0, WebAttivo bit DEFAULT 0
);
CREATE TABLE UserSoc (Utente varchar(50) NOT NULL, Societa varchar(50) NOT NULL, PRIMARY KEY (Utente, Societa));
CREATE TABLE DirittiWeb (
  ID INTEGER PRIMARY KEY AUTOINCREMENT, Utente varchar(50) NOT NULL, ConfSend bit DEFAULT 0, DistTest bit DEFAULT 0,
  LimitaUpload bit DEFAULT 0, MaxUpload int DEFAULT 0, InserimentoMulti bit DEFAULT 0, RicercaMultiUtente bit DEFAULT 0
);
CREATE TABLE LogWeb (
  Id INTEGER PRIMARY KEY AUTOINCREMENT, CodSocieta varchar(50), Tipo varchar(50), Operazione varchar(255), NomeFile varchar(255),
  IDDoc varchar(50), Utente varchar(50), DataOra datetime, IndirizzoIP varchar(50)
);
CREATE TABLE Impostazioni (TipoProtocollo bit DEFAULT 0);
CREATE TABLE Volumi_New (
  ID int PRIMARY KEY, Descrizione varchar(100) DEFAULT '', StatoVolume int DEFAULT 0, VolumeCorrente bit DEFAULT 0,
  Tipo varchar(1) DEFAULT 'S', NomeServer varchar(100) DEFAULT '', NomeDatabase varchar(100) DEFAULT '', NomeTabella varchar(100) DEFAULT ''
);
CREATE TABLE TDocumenti (
  id int PRIMARY KEY, TipoDoc varchar(50) NOT NULL, NumProt varchar(50) DEFAULT '', DataProt varchar(50) DEFAULT '', Numdoc varchar(50) DEFAULT '', DataDoc varchar(50) DEFAULT '',
  campokey1 varchar(50) DEFAULT '', campokey2 varchar(50) DEFAULT '', campokey3 varchar(50) DEFAULT '', campokey4 varchar(50) DEFAULT '', CampoKey5 varchar(50) DEFAULT '', campokey6 varchar(50) DEFAULT '',
  campokey7 varchar(50) DEFAULT '', campokey8 varchar(50) DEFAULT '', campokey9 varchar(50) DEFAULT '', CampoKey10 varchar(50) DEFAULT '', dato1 varchar(50) DEFAULT '', dato2 varchar(50) DEFAULT '',
  dato3 varchar(50) DEFAULT '', dato4 varchar(50) DEFAULT '', tabd0 varchar(50) DEFAULT '', tabd1 varchar(50) DEFAULT '', tabd2 varchar(50) DEFAULT '', FlagDupKey bit DEFAULT 0,
  Partenza int DEFAULT 0, Obbligatori int DEFAULT 0, Storico bit DEFAULT 0, Riservato bit DEFAULT 0, UffDef varchar(50) DEFAULT '', Zoom int DEFAULT 100,
  PthImg varchar(255) DEFAULT '', StatoTDoc int DEFAULT 0, WebAttivo bit DEFAULT 0, StoricoAttributi bit DEFAULT 0, StoricoImmagini bit DEFAULT 0, StoricoAllegati bit DEFAULT 0,
  FlgGestNoteDoc bit DEFAULT 0, Lista1 int DEFAULT 0, Lista2 int DEFAULT 0, Lista3 int DEFAULT 0, Lista4 int DEFAULT 0, Lista5 int DEFAULT 0,
  Lista6 int DEFAULT 0, Lista7 int DEFAULT 0, Lista8 int DEFAULT 0, Lista9 int DEFAULT 0, Lista10 int DEFAULT 0, Lista11 int DEFAULT 0,
  Lista12 int DEFAULT 0, Obb1 bit DEFAULT 0, Obb2 bit DEFAULT 0, Obb3 bit DEFAULT 0, Obb4 bit DEFAULT 0, Obb5 bit DEFAULT 0,
  Obb6 bit DEFAULT 0, Obb7 bit DEFAULT 0, Obb8 bit DEFAULT 0, Obb9 bit DEFAULT 0, Obb10 bit DEFAULT 0, Obb11 bit DEFAULT 0,
  Obb12 bit DEFAULT 0, Obb13 bit DEFAULT 0, Obb14 bit DEFAULT 0, Obb15 bit DEFAULT 0, Obb16 bit DEFAULT 0, Obb17 bit DEFAULT 0,
  Obb18 bit DEFAULT 0, Obb19 bit DEFAULT 0, Stp1 bit DEFAULT 0, Stp2 bit DEFAULT 0, Stp3 bit DEFAULT 0, Stp4 bit DEFAULT 0,
  Stp5 bit DEFAULT 0, Stp6 bit DEFAULT 0, Stp7 bit DEFAULT 0, Stp8 bit DEFAULT 0, Stp9 bit DEFAULT 0, Stp10 bit DEFAULT 0,
  Stp11 bit DEFAULT 0, Stp12 bit DEFAULT 0, Stp13 bit DEFAULT 0, Stp14 bit DEFAULT 0, TCAMPO_1 int DEFAULT 0, TCAMPO_2 int DEFAULT 0,
  TCAMPO_3 int DEFAULT 0, TCAMPO_4 int DEFAULT 0, TCAMPO_5 int DEFAULT 0, TCAMPO_6 int DEFAULT 0, TCAMPO_7 int DEFAULT 0, TCAMPO_8 int DEFAULT 0,
  TCAMPO_9 int DEFAULT 0, TCAMPO_10 int DEFAULT 0, TCAMPO_11 int DEFAULT 0, TCAMPO_12 int DEFAULT 0, TCAMPO_13 int DEFAULT 0, TCAMPO_14 int DEFAULT 0,
  TCAMPO_15 int DEFAULT 0, TCAMPO_16 int DEFAULT 0, TCAMPO_17 int DEFAULT 0, TCAMPO_18 int DEFAULT 0, TCAMPO_19 int DEFAULT 0, TCAMPO_20 int DEFAULT 0,
  TCAMPO_21 int DEFAULT 0, COMBO_1 varchar(255) DEFAULT '', COMBO_2 varchar(255) DEFAULT '', COMBO_3 varchar(255) DEFAULT '', COMBO_4 varchar(255) DEFAULT '', COMBO_5 varchar(255) DEFAULT '',
  COMBO_6 varchar(255) DEFAULT '', COMBO_7 varchar(255) DEFAULT '', COMBO_8 varchar(255) DEFAULT '', COMBO_9 varchar(255) DEFAULT '', COMBO_10 varchar(255) DEFAULT '', ParentFld_1 varchar(50) DEFAULT '',
  ParentFld_2 varchar(50) DEFAULT '', ParentFld_3 varchar(50) DEFAULT '', ParentFld_4 varchar(50) DEFAULT '', ParentFld_5 varchar(50) DEFAULT '', ParentFld_6 varchar(50) DEFAULT '', ParentFld_7 varchar(50) DEFAULT '',
  ParentFld_8 varchar(50) DEFAULT '', ParentFld_9 varchar(50) DEFAULT '', ParentFld_10 varchar(50) DEFAULT '', ParentFld_11 varchar(50) DEFAULT '', ParentFld_12 varchar(50) DEFAULT '', ParentFld_13 varchar(50) DEFAULT '',
  ParentFld_14 varchar(50) DEFAULT '', ParentFld_15 varchar(50) DEFAULT '', ParentFld_16 varchar(50) DEFAULT '', ParentFld_17 varchar(50) DEFAULT '', ParentFld_18 varchar(50) DEFAULT '', ParentFld_19 varchar(50) DEFAULT '',
  ParentFld_20 varchar(50) DEFAULT '', ParentFld_21 varchar(50) DEFAULT ''
);
CREATE TABLE Lists (
  ID int NOT NULL, LayoutID int NOT NULL DEFAULT 1, Caption varchar(100) DEFAULT '', RetNumber int DEFAULT 0, SQL text DEFAULT '',
  StatoList int DEFAULT 0, TipoList varchar(1) DEFAULT 'T', IsSQL bit DEFAULT 1, InComune bit DEFAULT 0, Type int DEFAULT 0,
  Standard bit DEFAULT 0, AttivaWeb bit DEFAULT 0, NomeTab varchar(50) DEFAULT '', PRIMARY KEY (ID, LayoutID)
);
CREATE TABLE ListOrders (ListID int NOT NULL, Caption varchar(100) DEFAULT '', Type int DEFAULT 0, SQLOrder varchar(255) DEFAULT '');
CREATE TABLE ListsUsers (
  ListID int NOT NULL, UserID int NOT NULL, FormID varchar(100) NOT NULL, LayoutID int DEFAULT 1, sOrder varchar(255) DEFAULT '',
  CurLayout int DEFAULT 1, Pos_Left int DEFAULT 0, Pos_Top int DEFAULT 0, Width int DEFAULT 0, Height int DEFAULT 0,
  flagFiltroDescr bit DEFAULT 0, NomeCampo varchar(50) DEFAULT '', IdTipoRicerca int DEFAULT 0
);

-- Seed rows: the company DEMO (database DEMOTDOC), one web user, the two invoice types active for the web,
-- the protocol setting and one active volume (documents stored in the company's ArchivioImg).
INSERT INTO UTENTI (ID, Utente, PassWord, NomeCognome, Supervisore, Protocollo, WebAttivo) VALUES (1, 'admin', 'admin', 'Amministratore', 1, 0, 1);
INSERT INTO LstSoc (ID, Descrizione, Versione, StatoSoc, WebAttivo) VALUES ('DEMOTDOC', 'Società Demo', '1', 0, 1);
INSERT INTO UserSoc (Utente, Societa) VALUES ('admin', 'DEMOTDOC');
INSERT INTO DirittiWeb (Utente, ConfSend, InserimentoMulti, RicercaMultiUtente) VALUES ('admin', 1, 1, 1);
INSERT INTO Impostazioni (TipoProtocollo) VALUES (0);
INSERT INTO Volumi_New (ID, Descrizione, StatoVolume, VolumeCorrente, Tipo, NomeServer, NomeDatabase, NomeTabella)
  VALUES (1, 'Volume 1', 0, 1, 'S', 'localhost', '<SOCIETA>', 'ArchivioImg');
INSERT INTO TDocumenti (id, TipoDoc, NumProt, DataProt, Numdoc, DataDoc, campokey1, campokey2, CampoKey5, dato2,
  Obb1, Obb2, Lista1, COMBO_1, COMBO_2, ParentFld_6, TCAMPO_4, TCAMPO_16, WebAttivo, FlgGestNoteDoc)
  VALUES (1, 'Fattura di Acquisto', 'N° Protocollo', 'Data Protocollo', 'N° Documento', 'Data Documento', 'Codice Fornitore',
  'Ragione Sociale', 'Causale', 'Importo', 1, 1, 1, 'Codice', 'Denominazione', '1° Chiave', 1, 2, 1, 0);
INSERT INTO TDocumenti (id, TipoDoc, NumProt, DataProt, Numdoc, DataDoc, campokey1, campokey2, CampoKey5, dato2,
  Obb1, Obb2, TCAMPO_4, TCAMPO_16, WebAttivo, FlgGestNoteDoc)
  VALUES (2, 'Fattura di Vendita', 'N° Protocollo', 'Data Protocollo', 'N° Documento', 'Data Documento', 'Codice Cliente',
  'Ragione Sociale', 'Causale', 'Importo', 1, 1, 1, 2, 1, 0);
