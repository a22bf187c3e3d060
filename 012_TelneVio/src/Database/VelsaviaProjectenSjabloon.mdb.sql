-- VelsaviaProjectenSjabloon.mdb, the template that CreateProjectDatabase (Database.2.vb) copies to the project
-- index VelsaviaProjecten.mdb. The build makes it a SQLite file for the OleDb stand-in.
CREATE TABLE Inventarisaties (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ProjectCode TEXT(50),
    Type TEXT(20),
    Status TEXT(50),
    Inspecteur TEXT(50),
    Opdrachtgever TEXT(50),
    Locatie TEXT(50),
    Plaatsnaam TEXT(50),
    InvPlan TEXT(255),
    InvPlanCode TEXT(255),
    Complex TEXT(10),
    Pre2017 TEXT(1),
    Archief TEXT(1),
    ArchiefFolder TEXT,
    AsbFile TEXT(255),
    AsbFileLocation TEXT(255),
    LAVSZaaknummer TEXT(50),
    LAVSProjectcode TEXT(50),
    NEN2991 TEXT(1),
    VerzondenOp TEXT(20),
    VerzondenAan TEXT(255)
);
