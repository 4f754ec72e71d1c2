-- The tables that kobra's own SQL reads and writes. The ERP's tables and JTLWebAPI.dbo.FMS_Auftrag
-- belong to the ERP (stubs/sqlserver/erp.sql).

-- Orders: AuftragsID is the order number, Bestellnummer keys its positions, Kundenauftrag is the
-- ERP order key, Status a Reparaturstatus id, ReparaturArt 0 = repair, 1 to 6 = estimate.
CREATE TABLE AuftragsID (
    AuftragsID VARCHAR(40) PRIMARY KEY, KundenID INT, Kundenauftrag INT, erstellt DATETIME,
    Bestellnummer VARCHAR(40), Status INT, Geraet INT, ReparaturArt VARCHAR(2),
    Zubehoer VARCHAR(255), Zustand VARCHAR(255), Fehler VARCHAR(1000), Intern VARCHAR(1000), Reklamation VARCHAR(1000),
    Zubehoer1 VARCHAR(5), Zubehoer2 VARCHAR(5), Zubehoer3 VARCHAR(5), Zubehoer4 VARCHAR(5), Zubehoer5 VARCHAR(5),
    Zubehoer6 VARCHAR(5), Zubehoer7 VARCHAR(5), eingang VARCHAR(100), pakadats VARCHAR(100)
);
CREATE TABLE Reparaturstatus (id INT PRIMARY KEY, Status VARCHAR(50), ArtErsatzteil VARCHAR(50), Farbe VARCHAR(20));
CREATE TABLE Status (id INT IDENTITY(1,1) PRIMARY KEY, cName VARCHAR(50));
CREATE TABLE Kundenkontakt (Nummer INT PRIMARY KEY, Kundennr INT);
CREATE TABLE EBR_Auftrag_Positionen (
    PositionsID INT IDENTITY(1,1) PRIMARY KEY, AuftragsID VARCHAR(40), temp VARCHAR(20),
    RefNr VARCHAR(100), Anmerkung VARCHAR(1000), Lieferadresse INT, Lieferadresse2 INT
);
CREATE TABLE KVA_Positionen_final (
    PositionsID INT IDENTITY(1,1) PRIMARY KEY, AuftragsID VARCHAR(40), temp VARCHAR(20),
    RefNr VARCHAR(100), Anmerkung VARCHAR(1000), Lieferadresse INT, Lieferadresse2 INT
);
CREATE TABLE ComputerPfad (IP VARCHAR(100), [User] VARCHAR(100), Pfad VARCHAR(255));
CREATE TABLE Pfad (id INT PRIMARY KEY, ServerPfad VARCHAR(255));
CREATE TABLE mitarbeiter (id INT IDENTITY(1,1) PRIMARY KEY, vorname VARCHAR(100), nachname VARCHAR(100));
-- Customers, and their billing and delivery addresses (kKunde is the address key there).
CREATE TABLE kunde (
    kKunde INT PRIMARY KEY, cFirma VARCHAR(255), cAnrede VARCHAR(30), cVorname VARCHAR(100), cName VARCHAR(100),
    cStrasse VARCHAR(255), cPLZ VARCHAR(20), cOrt VARCHAR(100), cLand VARCHAR(100), cTel VARCHAR(50), cMobil VARCHAR(50), cMail VARCHAR(255)
);
CREATE TABLE adressen (
    kKunde INT IDENTITY(1,1) PRIMARY KEY, kKundennummer INT, cFirma VARCHAR(255), cAnrede VARCHAR(30), cVorname VARCHAR(100), cName VARCHAR(100),
    cStrasse VARCHAR(255), cPLZ VARCHAR(20), cOrt VARCHAR(100), cLand VARCHAR(100), cTel VARCHAR(50), cMobil VARCHAR(50), cMail VARCHAR(255)
);
CREATE TABLE Geraet (kgeraet INT IDENTITY(1,1) PRIMARY KEY, kKunde INT, cMarke VARCHAR(100), cModell VARCHAR(100), cSeriennr VARCHAR(100), cTyp VARCHAR(100));
CREATE TABLE auftragsart (id INT IDENTITY(1,1) PRIMARY KEY, cName VARCHAR(100), cVorgabe VARCHAR(1000));
-- The labels of the seven accessory boxes; an empty label hides its box.
CREATE TABLE Zusatzleistung (
    id INT PRIMARY KEY, cZubehoer1 VARCHAR(50), cZubehoer2 VARCHAR(50), cZubehoer3 VARCHAR(50), cZubehoer4 VARCHAR(50),
    cZubehoer5 VARCHAR(50), cZubehoer6 VARCHAR(50), cZubehoer7 VARCHAR(50)
);
CREATE TABLE Auftrag (kAuftrag INT IDENTITY(1,1) PRIMARY KEY, cAuftragsNr VARCHAR(40), kAuftragStatus INT, cTechniker VARCHAR(100));
-- The entries of an order (status tab).
CREATE TABLE Kommentar (
    kKommentar INT IDENTITY(1,1) PRIMARY KEY, cAuftragsNummer VARCHAR(40), cKundenNummer VARCHAR(40),
    dErstellt DATETIME, kBenutzer VARCHAR(100), Kommentar VARCHAR(4000)
);
CREATE TABLE Benutzer (kBenutzer INT IDENTITY(1,1) PRIMARY KEY, cName VARCHAR(100), nLoginName VARCHAR(100));
CREATE TABLE tblLizenzserver (cEmail VARCHAR(255), APIKey VARCHAR(100));
CREATE TABLE tblAblauf (HWC2 VARCHAR(100));
