-- The addresses that the e-mail library (RALVORIA.Email) mailed: the template EMailDatabaseAddresses_sjabloon.mdb.
CREATE TABLE Addresses (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Address TEXT NOT NULL,
    LastUsed DATETIME
);
