-- MariaDB schema of DB__TPPos (stands in for the SQL Server database): only what the site and its reports read.
CREATE TABLE IF NOT EXISTS Utenti (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  UserName VARCHAR(50) NOT NULL UNIQUE,
  Password VARCHAR(50) NOT NULL
);

CREATE TABLE IF NOT EXISTS PuntiVendita (
  IDPV INT PRIMARY KEY,
  Codice VARCHAR(10) NOT NULL,
  Descrizione VARCHAR(100) NOT NULL,
  FLMagEsterno TINYINT NOT NULL DEFAULT 0,
  DataDisattivazione DATE NOT NULL DEFAULT '1900-01-01'
);
