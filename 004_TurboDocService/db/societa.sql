-- TurboDoc company database <Societa>TDOC (here DEMOTDOC): every table and column that 004, 006 and 011 read or write.
-- T-SQL types; create-db.sh adds COLLATE NOCASE to the text columns (SQL Server's default collation).
CREATE TABLE DOCUMENTI (
  ID int PRIMARY KEY, TipoDoc varchar(50) NOT NULL, StatoDoc int DEFAULT 0, TipoProt varchar(20) DEFAULT '', NumProt int DEFAULT 0, DataProt datetime,
  NumDoc varchar(50) DEFAULT '', DataDoc datetime, campokey1 varchar(100) DEFAULT '', campokey2 varchar(100) DEFAULT '', campokey3 varchar(100) DEFAULT '', campokey4 varchar(100) DEFAULT '', campokey5 varchar(100) DEFAULT '', campokey6 varchar(100) DEFAULT '', campokey7 varchar(100) DEFAULT '', campokey8 varchar(100) DEFAULT '', campokey9 varchar(100) DEFAULT '',
  Oggetto varchar(255) DEFAULT '', IdProprietario int, DataCreaz datetime, IdUteCreaz int, DataUltMod datetime, IdUteUltMod int,
  Volume int, Validita int DEFAULT 0, Riservato bit DEFAULT 0, Fascicolato bit DEFAULT 0, NomeFileImg varchar(255) DEFAULT '', NoteDoc text,
  DataRegDoc datetime, XMLDoc text
);
CREATE TABLE DATI (IdProt int PRIMARY KEY, dato1 varchar(100) DEFAULT '', dato2 varchar(100) DEFAULT '', dato3 varchar(100) DEFAULT '', dato4 varchar(100) DEFAULT '',
  lista1 varchar(100) DEFAULT '', lista2 varchar(100) DEFAULT '', lista3 varchar(100) DEFAULT '');
CREATE TABLE ArchivioImg (ID INTEGER PRIMARY KEY AUTOINCREMENT, IDDocumento int NOT NULL, NomeFile varchar(255) DEFAULT '', FileASCII image);
CREATE TABLE Allegati_New (ID INTEGER PRIMARY KEY AUTOINCREMENT, IDDocumento int NOT NULL, NomeFile varchar(255) DEFAULT '', FileASCII image);
CREATE TABLE Storico (
  PK_Storico INTEGER PRIMARY KEY AUTOINCREMENT, Versione int, ID int, Data datetime, Operazione int, IDSource int, IDDest int,
  NoteAggiuntive varchar(255)
);
CREATE TABLE Storico_DOCUMENTI (IDStorico int NOT NULL, ID int, TipoDoc varchar(50) NOT NULL, StatoDoc int DEFAULT 0, TipoProt varchar(20) DEFAULT '', NumProt int DEFAULT 0, DataProt datetime,
  NumDoc varchar(50) DEFAULT '', DataDoc datetime, campokey1 varchar(100) DEFAULT '', campokey2 varchar(100) DEFAULT '', campokey3 varchar(100) DEFAULT '', campokey4 varchar(100) DEFAULT '', campokey5 varchar(100) DEFAULT '', campokey6 varchar(100) DEFAULT '', campokey7 varchar(100) DEFAULT '', campokey8 varchar(100) DEFAULT '', campokey9 varchar(100) DEFAULT '',
  Oggetto varchar(255) DEFAULT '', IdProprietario int, DataCreaz datetime, IdUteCreaz int, DataUltMod datetime, IdUteUltMod int,
  Volume int, Validita int DEFAULT 0, Riservato bit DEFAULT 0, Fascicolato bit DEFAULT 0, NomeFileImg varchar(255) DEFAULT '', NoteDoc text);
CREATE TABLE Storico_DATI (IDStorico int NOT NULL, dato1 varchar(100) DEFAULT '', dato2 varchar(100) DEFAULT '', dato3 varchar(100) DEFAULT '', dato4 varchar(100) DEFAULT '',
  lista1 varchar(100) DEFAULT '', lista2 varchar(100) DEFAULT '', lista3 varchar(100) DEFAULT '');
CREATE TABLE Storico_ArchivioImg (IDStorico int NOT NULL, IDDocumento int, NomeFile varchar(255), FileASCII image);
CREATE TABLE Storico_Allegati_New (IDStorico int NOT NULL, IDDocumento int, NomeFile varchar(255), FileASCII image);
CREATE TABLE Annotazioni (
  ID INTEGER PRIMARY KEY AUTOINCREMENT, IDDoc int, PaginaDoc int, Tipo varchar(50), Stato int, Nome varchar(100), Testo text,
  PosTop int, PosLeft int, PosHeight int, PosWidth int, IDCategoria int, Carattere varchar(255), Allarm bit DEFAULT 0,
  DataAllarm datetime, OraAllarm varchar(10), Lock bit DEFAULT 0, PasswordLock varchar(50), IdUteUltMod int, DataUltMod datetime
);
CREATE TABLE Posta (
  ID INTEGER PRIMARY KEY AUTOINCREMENT, Utente int, Documento int, Mittente int, StatoMittente int DEFAULT 0,
  StatoDestinatario int DEFAULT 0, Nota text
);
CREATE TABLE Clienti (CodCli varchar(20) PRIMARY KEY, Denom varchar(100) DEFAULT '', Piva varchar(20) DEFAULT '', FlagAnnullo bit DEFAULT 0);
CREATE TABLE Fornito (CodFor varchar(20) PRIMARY KEY, Denom varchar(100) DEFAULT '', Piva varchar(20) DEFAULT '', FlagAnnullo bit DEFAULT 0);
CREATE TABLE Fornitori (CodFor varchar(20) PRIMARY KEY, Denom varchar(100) DEFAULT '', Piva varchar(20) DEFAULT '', FlagAnnullo bit DEFAULT 0);
CREATE TABLE StrutCont (LenMastro int, LenConto int, LenSconto int);
CREATE TABLE Conti (CodCto varchar(20) PRIMARY KEY, Descrizione varchar(100) DEFAULT '');
CREATE TABLE TmpScadFromWeb (idDoc varchar(50), TipoScad varchar(50), DataScad datetime, Importo varchar(50));
CREATE TABLE TmpQualifica (TipoDoc varchar(50), IDDoc int, NumProt int, StatoDoc int, Causale varchar(100), NumDoc varchar(50), DataDoc varchar(10),
  DataReg varchar(10), Importo varchar(50), CodCliFor varchar(50), DenomCliFor varchar(100), IndexDuplicato int DEFAULT 0, Volume int,
  NomeFileImg varchar(255), NoteDoc text);
CREATE TABLE Storico_Qualifica_Test (
  IDStorico int NOT NULL, Utente varchar(50), NoteStorico varchar(255), DataOraStorico datetime, TipoDoc varchar(50),
  SaveAuto bit DEFAULT 0, TipoStorico varchar(1)
);
CREATE TABLE Storico_Qualifica_Dett (IDStorico int NOT NULL, TipoDoc varchar(50), IDDoc int, NumProt int, StatoDoc int, Causale varchar(100), NumDoc varchar(50), DataDoc varchar(10),
  DataReg varchar(10), Importo varchar(50), CodCliFor varchar(50), DenomCliFor varchar(100), IndexDuplicato int DEFAULT 0, Volume int,
  NomeFileImg varchar(255), NoteDoc text);
CREATE TABLE Storico_Qualifica_Img (IDStorico int NOT NULL, TipoDoc varchar(50), IDDocumento int, NomeFileImg varchar(255), ImgFile image);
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
CREATE TABLE LSTTMP2 (Codice varchar(20) PRIMARY KEY, Descrizione varchar(100) DEFAULT '');

-- Seed rows: suppliers, customers and the chart of accounts that the lists read, list 1 (a standard value list
-- over Fornito, active for the web) and list 2 (a list kept in the table LSTTMP2).
INSERT INTO Fornito (CodFor, Denom, Piva) VALUES ('F001', 'Cartiera Rossi S.r.l.', '01234567890'), ('F002', 'Tipografia Bianchi S.p.A.', '09876543210');
INSERT INTO Fornitori (CodFor, Denom, Piva) SELECT CodFor, Denom, Piva FROM Fornito;
INSERT INTO Clienti (CodCli, Denom, Piva) VALUES ('C001', 'Libreria Verdi S.n.c.', '11223344556');
INSERT INTO StrutCont (LenMastro, LenConto, LenSconto) VALUES (2, 2, 4);
INSERT INTO Conti (CodCto, Descrizione) VALUES ('01010001', 'Cassa'), ('04010001', 'Fornitori diversi');
INSERT INTO Lists (ID, LayoutID, Caption, RetNumber, SQL, TipoList, InComune, Standard, AttivaWeb, NomeTab)
  VALUES (1, 0, 'Fornitori', 0, 'SELECT CodFor AS Codice, Denom AS Denominazione, Piva FROM Fornito', 'T', 0, 1, 1, 'Fornito'),
         (2, 0, 'Causali', 0, 'SELECT Codice, Descrizione FROM LSTTMP2', 'K', 0, 1, 1, 'LSTTMP2');
INSERT INTO ListOrders (ListID, Caption, Type, SQLOrder) VALUES (1, 'Codice', 0, 'CodFor'), (2, 'Codice', 0, 'Codice');
INSERT INTO LSTTMP2 (Codice, Descrizione) VALUES ('ACQ', 'Acquisto merci'), ('SRV', 'Servizi');
