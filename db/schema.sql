-- MariaDB schema of DB__TPPos (stands in for the SQL Server database): only what the site and its reports read.
CREATE TABLE IF NOT EXISTS Utenti (
  ID INT AUTO_INCREMENT PRIMARY KEY,
  UserName VARCHAR(50) NOT NULL UNIQUE,
  Password VARCHAR(50) NOT NULL
);
