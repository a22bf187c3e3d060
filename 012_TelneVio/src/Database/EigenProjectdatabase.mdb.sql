-- EigenProjectdatabase.mdb, an example of the own project database from which "Nieuw aanmaken uit
-- eigen projectdatabase" makes a project: table Projecten, one row per project. The build makes
-- it a SQLite file for the OleDb stand-in; sample-config/KoppelEigenProjectdatabase.ini points at it.
CREATE TABLE Projecten (
    Projectnummer TEXT(50),
    Opdrachtgever TEXT(255),
    Straat TEXT(255),
    Huisnummer TEXT(10),
    Postcode TEXT(10),
    Plaats TEXT(255),
    Bouwjaar TEXT(10)
);
INSERT INTO Projecten VALUES ('P-2024-101', 'Woonstede', 'Stationsweg', '4', '6711 PM', 'Ede', '1968');
INSERT INTO Projecten VALUES ('P-2024-102', 'Gemeente Wageningen', 'Markt', '1', '6701 CX', 'Wageningen', '1972');
