-- MySQL/MariaDB schema of the on-line invoices server (Fatture Plus, "Fatture On Line"): the
-- tables InsFattura.UpFatturaOnLine, DelFattura.UpFatturaOnLine and SbloccaFattureOnline write
-- and read, with the columns they name. Every row carries the Circuito of the shop network;
-- Fatture has one Negozio<n> column per shop (Principale.TextBoxNMaxFatture, here up to 10).
CREATE DATABASE IF NOT EXISTS FattureOnLine CHARACTER SET utf8mb4;
USE FattureOnLine;

CREATE TABLE IF NOT EXISTS Fatture (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  Numero INT,
  Giorno INT,
  Mese INT,
  Anno INT,
  Pagamento VARCHAR(255),
  ST DOUBLE,
  SIN DOUBLE,
  SIM DOUBLE,
  ARTIVA VARCHAR(255),
  Numerazione VARCHAR(255),
  Circuito VARCHAR(255),
  Operazione VARCHAR(3),
  Negozio1 VARCHAR(10) DEFAULT '0',
  Negozio2 VARCHAR(10) DEFAULT '0',
  Negozio3 VARCHAR(10) DEFAULT '0',
  Negozio4 VARCHAR(10) DEFAULT '0',
  Negozio5 VARCHAR(10) DEFAULT '0',
  Negozio6 VARCHAR(10) DEFAULT '0',
  Negozio7 VARCHAR(10) DEFAULT '0',
  Negozio8 VARCHAR(10) DEFAULT '0',
  Negozio9 VARCHAR(10) DEFAULT '0',
  Negozio10 VARCHAR(10) DEFAULT '0',
  iva1 DOUBLE,
  iva2 DOUBLE,
  iva3 DOUBLE,
  iva4 DOUBLE
);

CREATE TABLE IF NOT EXISTS ClienteFattura (
  Fattura INT,
  RagSociale VARCHAR(255),
  Cognome VARCHAR(255),
  Nome VARCHAR(255),
  Via VARCHAR(255),
  N VARCHAR(255),
  CAP VARCHAR(255),
  Città VARCHAR(255),
  Piva VARCHAR(255),
  CF VARCHAR(255),
  Stato VARCHAR(255),
  Provincia VARCHAR(255),
  Intestazione VARCHAR(255),
  Circuito VARCHAR(255)
);

CREATE TABLE IF NOT EXISTS ContenutoFattura (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  Fattura INT,
  Descrizione VARCHAR(255),
  Un VARCHAR(255),
  Quantità DOUBLE,
  PrezzoUni DOUBLE,
  AliquotaIVA DOUBLE,
  Sconto DOUBLE,
  CODICE VARCHAR(255),
  Circuito VARCHAR(255),
  Prez3 DOUBLE
);

CREATE TABLE IF NOT EXISTS Table01 (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  CampoA1 VARCHAR(255),
  CampoA2 VARCHAR(255),
  Circuito VARCHAR(255)
);

CREATE TABLE IF NOT EXISTS Table03 (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  Codice VARCHAR(255),
  CampoA1 VARCHAR(255),
  Note1 TEXT,
  Circuito VARCHAR(255)
);

CREATE TABLE IF NOT EXISTS TABBloccoFatture (
  Circuito VARCHAR(255),
  Blocco VARCHAR(1)
);
