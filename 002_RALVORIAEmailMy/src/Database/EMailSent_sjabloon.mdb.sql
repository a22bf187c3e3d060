-- The mails of the e-mail library (RALVORIA.Email), sent or not: the template EMailSent_sjabloon.mdb.
CREATE TABLE EmailSent (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DateCreated DATETIME,
    DateSent DATETIME,
    Sent INTEGER NOT NULL DEFAULT 0,
    FromAddress TEXT,
    FromName TEXT,
    ToAddress TEXT,
    Subject TEXT,
    Body MEMO,
    Attachments MEMO,
    ErrorMessage MEMO
);
