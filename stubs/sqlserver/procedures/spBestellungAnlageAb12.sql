-- Part of the SQL Server stand-in: the ERP's procedure that creates an order (from version 1.2) and gives back its key.
-- parameters: @kBestellung OUTPUT, @kRechnung, @kBenutzer, @kAdresse, @kText, @kKunde, @cBestellNr
-- parameters: @cTyp, @cAnmerkung, @dErstellt, @nZahlungsziel, @kVersandArt, @fVersandBruttoPreis
-- parameters: @fRabatt, @kInetBestellung, @cVersandInfo, @dVersandt, @cIdentCode, @cBeschreibung
-- parameters: @cInet, @dLieferdatum, @kBestellHinweis, @cErloeskonto, @cWaehrung, @fFaktor, @kShop
-- parameters: @kFirma, @kLogistik, @nPlatform, @kSprache, @fGutschein, @dGedruckt, @dMailVersandt
-- parameters: @cInetBestellnr, @kZahlungsArt, @kLieferAdresse, @kRechnungsAdresse, @nIGL, @nUSTFrei
-- parameters: @cStatus, @dVersandMail, @dZahlungsMail, @cUserName, @cVerwendungszweck, @fSkonto
-- parameters: @kColor, @nStorno, @cModulID, @nZahlungsTyp, @nHatUpload, @fZusatzGewicht
-- parameters: @nKomplettAusgeliefert, @dBezahlt, @kSplitBestellung, @cPUIZahlungsdaten, @nPrio
-- parameters: @kRueckhalteGrund, @kSteueridentifikat, @kKundenGruppe, @kvonBestellung, @cJfoid
-- parameters: @kFulfillmentLieferant, @cKundenauftragsnummer, @hasPriority
INSERT INTO tBestellung (kRechnung, kBenutzer, kAdresse, kText, kKunde, cBestellNr, cTyp, cAnmerkung, dErstellt, kVersandArt, kFirma, kSprache, cWaehrung, cInetBestellnr, kZahlungsArt, kLieferAdresse, kRechnungsAdresse, cStatus, cUserName, nStorno, cKundenauftragsnummer, fVersandBruttoPreis, kRueckhalteGrund)
VALUES (@kRechnung, @kBenutzer, @kAdresse, @kText, @kKunde, @cBestellNr, @cTyp, @cAnmerkung, @dErstellt, @kVersandArt, @kFirma, @kSprache, @cWaehrung, @cInetBestellnr, @kZahlungsArt, @kLieferAdresse, @kRechnungsAdresse, @cStatus, @cUserName, @nStorno, @cKundenauftragsnummer, @fVersandBruttoPreis, @kRueckhalteGrund);
SELECT last_insert_rowid() AS kBestellung;
