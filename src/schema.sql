-- The tables and columns that the plug-in's SQL reads and writes (SQLite). Column names keep the
-- case in which the code reads them.
CREATE TABLE T_PM_EMAIL (
    ID INTEGER PRIMARY KEY,
    WFID VARCHAR(50),
    EventID INTEGER,
    SendMail BIT,
    IgnoreMail BIT,
    EMailTO VARCHAR(1000),
    EMailCC VARCHAR(1000),
    EMailBCC VARCHAR(1000),
    Subject VARCHAR(500),
    Template VARCHAR(500),
    CRDATE DATETIME,
    SendDate DATETIME,
    IgnoreDate DATETIME,
    ErrorMessage VARCHAR(4000)
);

CREATE TABLE T_PM_EMAIL_PARAM (
    EMailRowId INTEGER,
    Name VARCHAR(100),
    Value VARCHAR(4000)
);

CREATE TABLE T_PM_EVROOT (
    WFID VARCHAR(50),
    Bereich VARCHAR(100),
    SubBereich VARCHAR(100),
    EventSenderId VARCHAR(50)
);

CREATE TABLE T_BRANDSCHUTZ (
    Auto_Id INTEGER PRIMARY KEY,
    LiegId VARCHAR(50)
);

CREATE TABLE T_AUFZUG (
    Auto_Id INTEGER PRIMARY KEY,
    Lieg_Id VARCHAR(50)
);

CREATE TABLE T_PM_EVROOT_MAP (
    ID INTEGER PRIMARY KEY,
    Bereich VARCHAR(100),
    SubBereich VARCHAR(100),
    AutoSend BIT
);

CREATE TABLE T_PM_EMAIL_SUBSTITUTE (
    AutoUID INTEGER PRIMARY KEY AUTOINCREMENT,
    PNRFrom VARCHAR(50),
    EmailFrom VARCHAR(200),
    PNRVertretung VARCHAR(50),
    EmailVertretung VARCHAR(200),
    DateFrom DATETIME,
    DateTo DATETIME,
    GrundVertretung VARCHAR(500),
    Inaktiv BIT,
    EmailSendToUrsprungEMail BIT,
    CRUID INTEGER,
    CRDAT DATETIME,
    ChUID INTEGER,
    ChDAT DATETIME
);

CREATE TABLE T_FMS_Person (
    PNR VARCHAR(50) PRIMARY KEY,
    IDENT VARCHAR(100),
    EMAIL VARCHAR(200)
);
