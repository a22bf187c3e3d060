-- KISDATA.MDB, the client register (KIS) of KisForm and NieuwProjectUitPDF: table Relaties, one
-- row per relation; the new ID_Relatie is MAX + 1. The build makes it an empty SQLite file for the
-- OleDb stand-in. KisForm reads the first sixteen columns by position, in this order (its search
-- fields and the default VeldenNamen of KisCfg.ini).
CREATE TABLE Relaties (
    ID_Relatie INTEGER PRIMARY KEY,
    Klantnummer TEXT(255),
    Crediteurnummer TEXT(255),
    Bedrijf TEXT(255),
    Correspondentie_adres TEXT(255),
    Postcode TEXT(255),
    Plaats TEXT(255),
    Telefoon_Bedrijf TEXT(255),
    Fax_Bedrijf TEXT(255),
    Land TEXT(255),
    Rechtspersoon TEXT(255),
    Initialen TEXT(255),
    Voorvoegsel TEXT(255),
    Achternaam TEXT(255),
    Geslacht TEXT(255),
    Afdeling TEXT(255),
    Email_bedrijf TEXT(255),
    Bezoek_Adres TEXT(255),
    Bezoek_Postcode TEXT(255),
    Bezoek_Plaats TEXT(255),
    Type_Bedrijf TEXT(255),
    Email_Cont TEXT(255),
    Telefoon_Cont TEXT(255),
    LogoName TEXT(255),
    Logo BLOB
);
