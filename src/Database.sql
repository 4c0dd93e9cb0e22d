CREATE TABLE Anagrafica (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  RagioneSociale TEXT(255),
  Cognome TEXT(255),
  Nome TEXT(255),
  CodiceFiscale TEXT(255),
  DataNascita DATETIME,
  Sesso TEXT(255),
  ResCitta TEXT(255),
  ResVia TEXT(255),
  ResN TEXT(255),
  ResCap TEXT(255),
  ResStato TEXT(255),
  DomCitta TEXT(255),
  DomVia TEXT(255),
  DomN TEXT(255),
  DomCap TEXT(255),
  DomStato TEXT(255),
  Piva TEXT(255),
  Mail1 TEXT(255),
  Mail2 TEXT(255),
  Tel1 TEXT(255),
  Tel2 TEXT(255),
  Fax1 TEXT(255),
  Fax2 TEXT(255),
  Cell1 TEXT(255),
  Cell2 TEXT(255),
  Nota1 TEXT(255),
  Nota2 TEXT(255),
  Nota3 TEXT(255),
  Nota4 TEXT(255),
  Data DATETIME,
  ResProvincia TEXT(255),
  DomProvincia TEXT(255)
);

CREATE TABLE Dipendenti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  RagioneSociale TEXT(255),
  Cognome TEXT(255),
  Nome TEXT(255),
  CodiceFiscale TEXT(255),
  DataNascita DATETIME,
  Sesso TEXT(255),
  ResCitta TEXT(255),
  ResVia TEXT(255),
  ResN TEXT(255),
  ResCap TEXT(255),
  ResStato TEXT(255),
  DomCitta TEXT(255),
  DomVia TEXT(255),
  DomN TEXT(255),
  DomCap TEXT(255),
  DomStato TEXT(255),
  Piva TEXT(255),
  Mail1 TEXT(255),
  Mail2 TEXT(255),
  Tel1 TEXT(255),
  Tel2 TEXT(255),
  Fax1 TEXT(255),
  Fax2 TEXT(255),
  Cell1 TEXT(255),
  Cell2 TEXT(255),
  Nota1 TEXT(255),
  Nota2 TEXT(255),
  Nota3 TEXT(255),
  Nota4 TEXT(255),
  Data DATETIME,
  ResProvincia TEXT(255),
  DomProvincia TEXT(255)
);

CREATE TABLE Rappresentanti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  RagioneSociale TEXT(255),
  Cognome TEXT(255),
  Nome TEXT(255),
  CodiceFiscale TEXT(255),
  DataNascita DATETIME,
  Sesso TEXT(255),
  ResCitta TEXT(255),
  ResVia TEXT(255),
  ResN TEXT(255),
  ResCap TEXT(255),
  ResStato TEXT(255),
  DomCitta TEXT(255),
  DomVia TEXT(255),
  DomN TEXT(255),
  DomCap TEXT(255),
  DomStato TEXT(255),
  Piva TEXT(255),
  Mail1 TEXT(255),
  Mail2 TEXT(255),
  Tel1 TEXT(255),
  Tel2 TEXT(255),
  Fax1 TEXT(255),
  Fax2 TEXT(255),
  Cell1 TEXT(255),
  Cell2 TEXT(255),
  Nota1 TEXT(255),
  Nota2 TEXT(255),
  Nota3 TEXT(255),
  Nota4 TEXT(255),
  Data DATETIME,
  ResProvincia TEXT(255),
  DomProvincia TEXT(255),
  FornitoreNome TEXT(255)
);

CREATE TABLE Operazioni (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Data DATETIME,
  Ora TEXT(255),
  Testo MEMO,
  Utente TEXT(255)
);

CREATE TABLE Utente (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Nome TEXT(255),
  Cognome TEXT(255),
  Password TEXT(255),
  Ruolo TEXT(255),
  Indirizzo TEXT(255),
  Telefono TEXT(255),
  Cellulare TEXT(255),
  Attivo TEXT(255)
);

CREATE TABLE Utente2 (
  ID LONG PRIMARY KEY,
  Nome TEXT(255)
);

CREATE TABLE DatiSoftware (
  ID LONG PRIMARY KEY,
  DataInstall DATETIME,
  CodiceHD TEXT(255),
  Sblocco TEXT(255),
  Licenza LONG
);

CREATE TABLE DatiHardware (
  ID LONG PRIMARY KEY,
  CodiceHD TEXT(255)
);

CREATE TABLE OpzioniIva (
  ID LONG PRIMARY KEY,
  IVA1 DOUBLE,
  IVA2 DOUBLE,
  IVA3 DOUBLE,
  IVA4 DOUBLE
);

CREATE TABLE TORVALIOPermessi (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Descrizione TEXT(255),
  Stato1 TEXT(255)
);

CREATE TABLE Table19 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table01 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table02 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table03 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table03RF (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table04 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table07 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Table20 (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODICE TEXT(255),
  CampoA1 TEXT(255),
  CampoA2 TEXT(255),
  CampoA3 TEXT(255),
  CampoA4 TEXT(255),
  CampoA5 TEXT(255),
  CampoA6 TEXT(255),
  CampoA7 TEXT(255),
  CampoA8 TEXT(255),
  CampoN1 LONG,
  CampoN2 LONG,
  CampoV1 DOUBLE,
  CampoV2 DOUBLE,
  Note1 MEMO,
  Note2 MEMO,
  Note3 MEMO,
  Data01 DATETIME
);

CREATE TABLE Servizi (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Codice TEXT(255),
  Descrizione TEXT(255),
  Prezzo DOUBLE
);

CREATE TABLE ServiziOLD (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Codice TEXT(255),
  Descrizione TEXT(255),
  Prezzo DOUBLE,
  CodBol TEXT(255)
);

CREATE TABLE ServiziCliente (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDCliente LONG,
  Anno LONG,
  Codice TEXT(255),
  Descrizione TEXT(255),
  Prezzo DOUBLE,
  CodBol TEXT(255),
  IDBollettino LONG
);

CREATE TABLE Pacchetti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Codice TEXT(255),
  Descrizione TEXT(255),
  Tipo TEXT(255),
  Durata LONG,
  IDServizio1 TEXT(255),
  NumeroS1 LONG,
  IDServizio2 TEXT(255),
  NumeroS2 LONG,
  IDServizio3 TEXT(255),
  NumeroS3 LONG,
  IDServizio4 TEXT(255),
  NumeroS4 LONG,
  IDServizio5 TEXT(255),
  NumeroS5 LONG,
  IDProdotto1 TEXT(255),
  NumeroP1 LONG,
  IDProdotto2 TEXT(255),
  NumeroP2 LONG,
  IDProdotto3 TEXT(255),
  NumeroP3 LONG,
  IDProdotto4 TEXT(255),
  NumeroP4 LONG,
  IDProdotto5 TEXT(255),
  NumeroP5 LONG,
  Modo TEXT(255),
  Prezzo DOUBLE,
  Sconto DOUBLE
);

CREATE TABLE Abbonamenti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDPacchetto LONG,
  IDCliente TEXT(255),
  DataInserimento DATETIME,
  Prezzo DOUBLE
);

CREATE TABLE ABBControlS (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDAbbonamento LONG,
  IDPacchetto LONG,
  IDServizio LONG,
  IDCliente LONG,
  Tipo TEXT(255),
  Data1 DATETIME,
  Data2 DATETIME,
  QTA DOUBLE,
  Modo TEXT(255),
  Sconto DOUBLE,
  Usato DOUBLE
);

CREATE TABLE ABBControlP (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDAbbonamento LONG,
  IDPacchetto LONG,
  IDProdotto LONG,
  IDCliente LONG,
  Tipo TEXT(255),
  Data1 DATETIME,
  Data2 DATETIME,
  QTA DOUBLE,
  Modo TEXT(255),
  Sconto DOUBLE,
  Usato DOUBLE
);

CREATE TABLE StatisticheClienti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDCliente TEXT(255),
  DATA DATETIME,
  IDServizio TEXT(255),
  IDProdotto TEXT(255),
  IDOperatore TEXT(255),
  IDPacchetto TEXT(255),
  SchedaLavoro LONG,
  QTA DOUBLE,
  Checkx TEXT(255),
  IVA DOUBLE,
  SCONTO DOUBLE
);

CREATE TABLE StatCli (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDCliente LONG,
  NomeCli TEXT(255),
  NomeMerce TEXT(255),
  IDMerce LONG,
  DATA DATETIME,
  Ora TEXT(255),
  Qta DOUBLE,
  CH TEXT(255),
  ModPagamento TEXT(255),
  PrezzoUni DOUBLE,
  Sconto DOUBLE,
  AliquotaIVA DOUBLE,
  Note MEMO,
  QtaTOT DOUBLE,
  ImportoPagato DOUBLE,
  PrezzoDovuto DOUBLE
);

CREATE TABLE Servito (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  IDCliente TEXT(255),
  Pagato DOUBLE,
  Insoluto DOUBLE,
  ModPagamento TEXT(255),
  Data DATETIME,
  Note1 TEXT(255),
  Note2 TEXT(255),
  Note3 TEXT(255),
  Note4 TEXT(255),
  Checkx TEXT(255)
);

CREATE TABLE SchedeLavoro (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Data TEXT(255),
  FondoCassa DOUBLE,
  Incasso DOUBLE,
  Contanti DOUBLE,
  Carta DOUBLE,
  Assegni DOUBLE
);

CREATE TABLE ContenutoLavoroAttesa (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SchedaLavoro LONG,
  IDCliente LONG
);

CREATE TABLE ContenutoLavoroLavorazione (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SchedaLavoro LONG,
  IDCliente LONG,
  IDServizio LONG,
  IDProdotto LONG,
  IDOperatore LONG
);

CREATE TABLE ContenutoLavoroResoconto (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SchedaLavoro LONG,
  IDCliente LONG,
  IVA DOUBLE,
  SCONTO DOUBLE
);

CREATE TABLE ContenutoLavoroResocontoServizi (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SchedaLavoro LONG,
  IDServizio LONG,
  Checkx TEXT(255),
  Prezzo DOUBLE
);

CREATE TABLE ContenutoLavoroResocontoProdotti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  SchedaLavoro LONG,
  IDProdotto LONG,
  Checkx TEXT(255),
  Prezzo DOUBLE
);

CREATE TABLE Scadenzario (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Data DATETIME,
  Orario LONG,
  Campo1 TEXT(255),
  Campo2 TEXT(255),
  Campo3 TEXT(255),
  Nota1 TEXT(255),
  Nota2 TEXT(255),
  Nota3 TEXT(255),
  Nota4 TEXT(255),
  Datainserimento DATETIME,
  Fatto TEXT(255) DEFAULT 'N',
  DataFatto DATETIME,
  Campo4 TEXT(255),
  Campo5 TEXT(255),
  Campo6 TEXT(255),
  Cliente LONG
);

CREATE TABLE Privacy (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Cliente LONG,
  Data DATETIME
);

CREATE TABLE Comuni (
  Codice TEXT(255),
  Descrizione TEXT(255)
);

CREATE TABLE Merce (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  CODBAR TEXT(255),
  CODINT TEXT(255),
  Campo1 TEXT(255),
  FornitoreID LONG
);

CREATE TABLE Materiale (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Descrizione TEXT(255),
  CodInterno TEXT(255),
  PrezzoV DOUBLE,
  PrezzoA DOUBLE,
  CodEsterno TEXT(255),
  Merce LONG
);

CREATE TABLE Movimenti (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  DATA DATETIME,
  Merce LONG,
  Tipologia TEXT(255),
  Quantita DOUBLE
);

CREATE TABLE Misura (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Nome TEXT(255)
);

CREATE TABLE Pagamento (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Nome TEXT(255)
);

CREATE TABLE ARTIVA (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  ARTIVA TEXT(255),
  Contenuto MEMO
);

CREATE TABLE DatiFatture (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Nome TEXT(255),
  Via TEXT(255),
  N TEXT(255),
  CAP TEXT(255),
  Citta TEXT(255),
  Stato TEXT(255),
  Piva TEXT(255),
  CF TEXT(255),
  Reg TEXT(255),
  Logo TEXT(255)
);

CREATE TABLE DatiDDT (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Nome TEXT(255),
  Via TEXT(255),
  N TEXT(255),
  CAP TEXT(255),
  Citta TEXT(255),
  Stato TEXT(255),
  Piva TEXT(255),
  CF TEXT(255),
  Reg TEXT(255),
  Logo TEXT(255)
);

CREATE TABLE DDT (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Numero LONG,
  Giorno LONG,
  Mese LONG,
  Anno LONG,
  Pagamento TEXT(255),
  ST DOUBLE,
  SIN DOUBLE,
  SIM DOUBLE,
  nota01 MEMO
);

CREATE TABLE ClienteDDT (
  Fattura LONG,
  RagSociale TEXT(255),
  Cognome TEXT(255),
  Nome TEXT(255),
  Via TEXT(255),
  N TEXT(255),
  CAP TEXT(255),
  Città TEXT(255),
  Piva TEXT(255),
  CF TEXT(255),
  Stato TEXT(255),
  Provincia TEXT(255),
  Intestazione TEXT(255)
);

CREATE TABLE ContenutoDDT (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Fattura LONG,
  Descrizione TEXT(255),
  Un TEXT(255),
  Quantità TEXT(255),
  PrezzoUni TEXT(255),
  AliquotaIVA TEXT(255),
  Sconto TEXT(255),
  CODICE TEXT(255)
);

CREATE TABLE RicevuteFiscali (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Numero LONG,
  Giorno LONG,
  Mese LONG,
  Anno LONG,
  Pagamento TEXT(255),
  ST DOUBLE,
  SIN DOUBLE,
  SIM DOUBLE
);

CREATE TABLE ClienteRicevutaFiscale (
  Fattura LONG,
  RagSociale TEXT(255),
  Cognome TEXT(255),
  Nome TEXT(255),
  Via TEXT(255),
  N TEXT(255),
  CAP TEXT(255),
  Città TEXT(255),
  Piva TEXT(255),
  CF TEXT(255),
  Stato TEXT(255),
  Provincia TEXT(255),
  Intestazione TEXT(255)
);

CREATE TABLE ContenutoRicevutaFiscale (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Fattura LONG,
  Descrizione TEXT(255),
  Un TEXT(255),
  Quantità TEXT(255),
  PrezzoUni TEXT(255),
  AliquotaIVA TEXT(255),
  Sconto TEXT(255),
  CODICE TEXT(255),
  Prez3 TEXT(255)
);

CREATE TABLE IntestazioneRicevutaFiscale (
  Fattura LONG,
  Nome TEXT(255),
  Via TEXT(255),
  N TEXT(255),
  CAP TEXT(255),
  Citta TEXT(255),
  Stato TEXT(255),
  Piva TEXT(255),
  CF TEXT(255),
  Reg TEXT(255),
  Logo TEXT(255)
);

CREATE TABLE DatiMail (
  ID LONG PRIMARY KEY,
  Mail TEXT(255),
  Password TEXT(255),
  SMTP TEXT(255),
  Porta LONG,
  SSL TEXT(255)
);

CREATE TABLE Magazzini (
  ID INTEGER PRIMARY KEY AUTOINCREMENT,
  Nome TEXT(255)
);

CREATE TABLE IntestazioneDDT (
  Fattura LONG,
  Nome TEXT(255),
  Via TEXT(255),
  N TEXT(255),
  CAP TEXT(255),
  Citta TEXT(255),
  Stato TEXT(255),
  Piva TEXT(255),
  CF TEXT(255),
  Reg TEXT(255),
  Logo TEXT(255)
);
