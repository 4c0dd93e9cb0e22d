-- MySQL/MariaDB schema of the shared stock network server (Ricerca On Line): the tables SelROL,
-- CercaROL, SincronizzaROL, CaricoMerceConFattura.sincronizza and SchedaLavoro read and write,
-- with the columns they name. TABRete holds one row per shop of a network (its name, password,
-- shop name and the network's number IDRete); each network keeps its shops' stock in its own
-- table TAB<IDRete>, made like TAB1 when the network is set up.
CREATE DATABASE IF NOT EXISTS ReteOnLine CHARACTER SET utf8mb4;
USE ReteOnLine;

CREATE TABLE IF NOT EXISTS TABRete (
  IDRete INT NOT NULL,
  Nome VARCHAR(255) NOT NULL,
  PasswordX VARCHAR(255) NOT NULL,
  NomeLocale VARCHAR(255) NOT NULL,
  PRIMARY KEY (IDRete, NomeLocale)
);

CREATE TABLE IF NOT EXISTS TAB1 (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  Qt INT,
  CodBar VARCHAR(255),
  `Desc` VARCHAR(255),
  NomeLocale VARCHAR(255),
  Data DATE
);
