-- Sample data for a run of kobra: employees, customers with billing and delivery addresses,
-- devices, statuses with colours, order types, accessory labels, the file root, the licence rows
-- and three orders (a new estimate, a repair, a repaired one).

INSERT INTO mitarbeiter (vorname, nachname) VALUES ('Anna', 'Berg');
INSERT INTO mitarbeiter (vorname, nachname) VALUES ('Jonas', 'Keller');
INSERT INTO mitarbeiter (vorname, nachname) VALUES ('Mia', 'Schulz');
INSERT INTO Benutzer (cName, nLoginName) VALUES ('Anna Berg', 'aberg');
INSERT INTO Benutzer (cName, nLoginName) VALUES ('Jonas Keller', 'jkeller');
INSERT INTO Benutzer (cName, nLoginName) VALUES ('Mia Schulz', 'mschulz');

INSERT INTO kunde VALUES (1001, 'Fahrradhaus Wendt', 'Herr', 'Peter', 'Wendt', 'Hauptstr. 12', '50667', 'Köln', 'Deutschland', '0221 123456', '0170 1234567', 'peter.wendt@kunde.example');
INSERT INTO kunde VALUES (1002, '', 'Frau', 'Lena', 'Vogel', 'Lindenweg 3', '40210', 'Düsseldorf', 'Deutschland', '0211 987654', '0171 7654321', 'lena.vogel@kunde.example');
INSERT INTO adressen (kKundennummer, cFirma, cAnrede, cVorname, cName, cStrasse, cPLZ, cOrt, cLand, cTel, cMobil, cMail)
    VALUES (1001, 'Fahrradhaus Wendt Lager', 'Herr', 'Tom', 'Wendt', 'Industriestr. 7', '50829', 'Köln', 'Deutschland', '0221 123499', '', 'lager@kunde.example');
INSERT INTO adressen (kKundennummer, cFirma, cAnrede, cVorname, cName, cStrasse, cPLZ, cOrt, cLand, cTel, cMobil, cMail)
    VALUES (1001, 'Fahrradhaus Wendt', 'Herr', 'Peter', 'Wendt', 'Hauptstr. 12', '50667', 'Köln', 'Deutschland', '0221 123456', '0170 1234567', 'peter.wendt@kunde.example');
INSERT INTO adressen (kKundennummer, cFirma, cAnrede, cVorname, cName, cStrasse, cPLZ, cOrt, cLand, cTel, cMobil, cMail)
    VALUES (1002, '', 'Frau', 'Lena', 'Vogel', 'Lindenweg 3', '40210', 'Düsseldorf', 'Deutschland', '0211 987654', '0171 7654321', 'lena.vogel@kunde.example');
INSERT INTO Kundenkontakt VALUES (501, 1001);
INSERT INTO Kundenkontakt VALUES (502, 1002);

INSERT INTO Geraet (kKunde, cMarke, cModell, cSeriennr, cTyp) VALUES (1001, 'Apple', 'iPhone 12', 'F2LXK1001', 'Smartphone');
INSERT INTO Geraet (kKunde, cMarke, cModell, cSeriennr, cTyp) VALUES (1001, 'Samsung', 'Galaxy Tab S7', 'R52N1002', 'Tablet');
INSERT INTO Geraet (kKunde, cMarke, cModell, cSeriennr, cTyp) VALUES (1002, 'Lenovo', 'ThinkPad T14', 'PF2X2001', 'Notebook');

INSERT INTO Reparaturstatus VALUES (1, 'Kostenvoranschlag', 'KVA', 'Yellow');
INSERT INTO Reparaturstatus VALUES (2, 'KVA angenommen', 'Freigabe', 'Green');
INSERT INTO Reparaturstatus VALUES (3, 'In Reparatur', 'Reparatur', 'Orange');
INSERT INTO Reparaturstatus VALUES (4, 'Repariert', 'Repariert', 'Cyan');
INSERT INTO Reparaturstatus VALUES (5, 'KVA abgelehnt', 'Abgelehnt', 'Red');
INSERT INTO Status (cName) VALUES ('Kostenvoranschlag');
INSERT INTO Status (cName) VALUES ('KVA angenommen');
INSERT INTO Status (cName) VALUES ('In Reparatur');
INSERT INTO Status (cName) VALUES ('Repariert');
INSERT INTO Status (cName) VALUES ('KVA abgelehnt');

INSERT INTO auftragsart (cName, cVorgabe) VALUES ('Reparatur', 'Bitte Gerät reparieren und Funktion prüfen.');
INSERT INTO auftragsart (cName, cVorgabe) VALUES ('Kostenvoranschlag', 'Vor der Reparatur bitte Kostenvoranschlag erstellen.');
INSERT INTO auftragsart (cName, cVorgabe) VALUES ('Garantie', 'Garantiefall, Kaufbeleg liegt bei.');
INSERT INTO Zusatzleistung VALUES (1, 'Netzteil', 'Akku', 'Tasche', 'Kabel', 'Speicherkarte', '', '');

INSERT INTO Pfad VALUES (1, '/tmp/kobra-dateien');
INSERT INTO tblLizenzserver VALUES ('werkstatt@kunde.example', 'API-7F3A-2291-KOBRA');
INSERT INTO tblAblauf VALUES ('HWC-4711-0815-2026');

INSERT INTO AuftragsID VALUES ('A-1001', 501, 1, '2026-12-01 09:30:00', 'B-1001', 1, 1, '1', 'Netzteil', 'Displayglas gesprungen', 'Display defekt', '', NULL, 'True', 'False', 'False', 'False', 'False', NULL, NULL, 'Theke', '');
INSERT INTO AuftragsID VALUES ('A-1002', 502, 2, '2026-12-03 14:10:00', 'B-1002', 3, 3, '0', '', 'gebraucht', 'Akku lädt nicht', 'Akku bestellt', NULL, 'False', 'True', 'False', 'False', 'False', NULL, NULL, 'Post', 'PK-4411');
INSERT INTO AuftragsID VALUES ('A-1003', 501, 3, '2026-11-20 11:00:00', 'B-1003', 4, 2, '0', 'Tasche', 'gut', 'Ladebuchse locker', '', NULL, 'False', 'False', 'True', 'False', 'False', NULL, NULL, 'Theke', '');
INSERT INTO KVA_Positionen_final (AuftragsID, temp, RefNr, Anmerkung, Lieferadresse, Lieferadresse2) VALUES ('B-1001', 'Auftrag', 'REF-1001', 'Vor der Reparatur bitte Kostenvoranschlag erstellen.', 2, 1);
INSERT INTO EBR_Auftrag_Positionen (AuftragsID, temp, RefNr, Anmerkung, Lieferadresse, Lieferadresse2) VALUES ('B-1002', 'Auftrag', 'REF-1002', 'Bitte Gerät reparieren und Funktion prüfen.', 3, 3);
INSERT INTO EBR_Auftrag_Positionen (AuftragsID, temp, RefNr, Anmerkung, Lieferadresse, Lieferadresse2) VALUES ('B-1003', 'Auftrag', 'REF-1003', 'Ladebuchse getauscht.', 2, 2);
INSERT INTO Auftrag (cAuftragsNr, kAuftragStatus, cTechniker) VALUES ('A-1001', 1, '');
INSERT INTO Auftrag (cAuftragsNr, kAuftragStatus, cTechniker) VALUES ('A-1002', 2, 'jkeller');
INSERT INTO Auftrag (cAuftragsNr, kAuftragStatus, cTechniker) VALUES ('A-1003', 2, 'jkeller');
INSERT INTO Kommentar (cAuftragsNummer, cKundenNummer, dErstellt, kBenutzer, Kommentar) VALUES ('A-1002', '502', '2026-12-03 14:12:00', 'Anna Berg', 'Gerät angenommen, Akku bestellt.');
INSERT INTO Kommentar (cAuftragsNummer, cKundenNummer, dErstellt, kBenutzer, Kommentar) VALUES ('A-1002', '502', '2026-12-04 09:05:00', 'Jonas Keller', 'Akku eingetroffen.');
INSERT INTO JTLWebAPI.dbo.FMS_Auftrag (cAuftragsNr, kbenutzer_teko, kbenutzer_repko) VALUES ('A-1001', 'Anna Berg', 'Jonas Keller');
