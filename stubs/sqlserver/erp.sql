-- Part of the SQL Server stand-in: the ERP database's tables that its stored procedures
-- (procedures/) work on, and the table FMS_Auftrag of the JTLWebAPI database.
-- Load it into the ERP database: --load DATABASE erp.sql

CREATE TABLE tBestellung (
    kBestellung INT IDENTITY(1,1) PRIMARY KEY,
    kRechnung INT, kBenutzer INT, kAdresse INT, kText INT, kKunde INT,
    cBestellNr VARCHAR(40), cTyp CHAR(1), cAnmerkung VARCHAR(4500), dErstellt DATETIME,
    kVersandArt INT, kFirma INT, kSprache INT, cWaehrung VARCHAR(20), cInetBestellnr VARCHAR(50),
    kZahlungsArt INT, kLieferAdresse INT, kRechnungsAdresse INT, cStatus VARCHAR(255),
    cUserName VARCHAR(255), nStorno TINYINT, cKundenauftragsnummer VARCHAR(255),
    fVersandBruttoPreis DECIMAL(28,15), kRueckhalteGrund INT
);

CREATE TABLE tBestellpos (
    kBestellPos INT IDENTITY(1,1) PRIMARY KEY,
    kBestellung INT, kArtikel INT, fVKPreis DECIMAL(28,15), fMwSt DECIMAL(28,15), nAnzahl DECIMAL(28,15),
    fRabatt DECIMAL(28,15), cString VARCHAR(255), fVKNetto DECIMAL(28,15), cArtNr VARCHAR(100),
    nType TINYINT, cHinweis VARCHAR(2000), cUnique VARCHAR(30), fEkNetto DECIMAL(28,15), nSort INT
);

-- Number ranges per company: the next number is cPrefix followed by nNummer + 1.
CREATE TABLE tLaufendeNummer (cName VARCHAR(100), kFirma INT, nNummer INT, cPrefix VARCHAR(20));
INSERT INTO tLaufendeNummer (cName, kFirma, nNummer, cPrefix) VALUES ('Auftrag', 1, 10000, 'AU');

-- Key ranges: kLetzter is the last key given out under cName.
CREATE TABLE tSchluessel (cName VARCHAR(100) PRIMARY KEY, kLetzter INT);

CREATE TABLE tAdresse (
    kAdresse INT IDENTITY(1,1) PRIMARY KEY,
    kInetKunde INT, kKundenKategorie INT, cKundenNr VARCHAR(30), cFirma VARCHAR(255), cAnrede VARCHAR(30),
    cTitel VARCHAR(64), cVorname VARCHAR(255), cName VARCHAR(255), cStrasse VARCHAR(255), cPLZ VARCHAR(24),
    cOrt VARCHAR(255), cLand VARCHAR(255), cTel VARCHAR(255), cFax VARCHAR(255), cEMail VARCHAR(255),
    dLetzteAenderung DATETIME, cMobil VARCHAR(255), fRabatt DECIMAL(28,15), cUSTID VARCHAR(20),
    cNewsletter VARCHAR(1), cZusatz VARCHAR(255), cEbayName VARCHAR(255), kBuyer INT, cAdressZusatz VARCHAR(255),
    cGeburtstag VARCHAR(30), cWWW VARCHAR(255), cSperre VARCHAR(1), cPostID VARCHAR(255), kKundenGruppe INT,
    nDrittland INT, nZahlungsziel INT, kSprache INT, cISO VARCHAR(5), cBundesland VARCHAR(255),
    cHerkunft VARCHAR(255), dErstellt VARCHAR(30), cHRNr VARCHAR(255), kZahlungsart INT, nDebitorennr INT,
    cSteuerNr VARCHAR(255), nKreditlimit INT, kKundenDrucktext INT, nMahnstopp INT, nMahnrhythmus INT,
    kFirma INT, fProvision DECIMAL(28,15), nVertreter INT, fSkonto DECIMAL(28,15), nSkontoInTagen INT
);

-- The web API's repair orders: the users who handle the estimate (teko) and the repair (repko).
CREATE TABLE JTLWebAPI.dbo.FMS_Auftrag (
    kFMS_Auftrag INT IDENTITY(1,1) PRIMARY KEY,
    cAuftragsNr VARCHAR(40), kbenutzer_teko VARCHAR(100), kbenutzer_repko VARCHAR(100)
);
