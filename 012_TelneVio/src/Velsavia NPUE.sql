-- The order mailbox that a new project from an e-mail order reads (NieuwProjectUitPDF,
-- frmNieuwProjectFromPDF): one row an e-mailed order, its attachments beside it.
-- The connection is "Velsavia NPUE.ini" [MYSQL] server, database, userid, password in the
-- central config folder. verwerkt is 0 while open, the session id while one takes it, 1 when done.
CREATE TABLE IF NOT EXISTS opdrachtinformatie (
  opdrachtID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  EmailDate DATETIME NULL,
  EmailFrom VARCHAR(255) NULL,
  EmailSubject VARCHAR(255) NULL,
  EmailBody TEXT NULL,
  LocatieAdres VARCHAR(255) NULL,
  LocatiePostcode VARCHAR(20) NULL,
  LocatiePlaats VARCHAR(255) NULL,
  LocatieHuisnummer VARCHAR(20) NULL,
  LocatieLetter VARCHAR(10) NULL,
  LocatieToevoegsel VARCHAR(20) NULL,
  planningStart DATETIME NULL,
  planningEnd DATETIME NULL,
  ContactgegevensBewoner TEXT NULL,
  opdrachtOpmerkingen TEXT NULL,
  bouwjaar VARCHAR(20) NULL,
  opdrachtgeverNaam VARCHAR(255) NULL,
  eigenaarNaam VARCHAR(255) NULL,
  verwerkt INT NOT NULL DEFAULT 0,
  tsverwerkt DATETIME NULL
);

-- typeBijlage: A to Q (not N) an order form in PDF, EML the e-mail itself.
CREATE TABLE IF NOT EXISTS bijlagen (
  bijlagenID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  opdrachtID INT NOT NULL,
  typeBijlage VARCHAR(10) NOT NULL,
  bestandsNaam VARCHAR(255) NULL,
  document LONGBLOB NULL,
  KEY (opdrachtID)
);
