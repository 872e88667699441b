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

-- Receipts (Carta: the customer's card, NULL when none) and their lines (Importo: VAT included).
CREATE TABLE IF NOT EXISTS Scontrini (
  IDScontrino INT AUTO_INCREMENT PRIMARY KEY,
  IDPV INT NOT NULL,
  Cassa INT NOT NULL,
  Operatore VARCHAR(50) NOT NULL,
  DataOra DATETIME NOT NULL,
  Tender VARCHAR(30) NOT NULL,
  Carta VARCHAR(20) NULL
);

CREATE TABLE IF NOT EXISTS ScontriniRighe (
  IDScontrino INT NOT NULL,
  Reparto VARCHAR(50) NOT NULL,
  Articolo VARCHAR(50) NOT NULL,
  Quantita DECIMAL(12,3) NOT NULL,
  Importo DECIMAL(12,2) NOT NULL,
  AliquotaIVA DECIMAL(5,2) NOT NULL,
  KEY (IDScontrino)
);
