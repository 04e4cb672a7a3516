-- Generated procedures of every table: pr_<table>_Insert/_Update/_Delete/_SelectOne/_SelectAll with the
-- parameters the DB classes send (names without @, in their order); each sets iErrorCode to 0.
SET NAMES utf8mb4;
DELIMITER $$
CREATE PROCEDURE pr_Application_Insert(iapplikationsnr INT, sversion VARCHAR(4), bshowlogin TINYINT(1), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, stmp_filepath VARCHAR(255), OUT iErrorCode INT)
BEGIN
  INSERT INTO Application VALUES (iapplikationsnr, sversion, bshowlogin, imandantnr, baktiv, daerstellt_am, damutiert_am, imutierer, stmp_filepath);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Application_Update(iapplikationsnr INT, sversion VARCHAR(4), bshowlogin TINYINT(1), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, stmp_filepath VARCHAR(255), OUT iErrorCode INT)
BEGIN
  UPDATE Application SET version = sversion, showlogin = bshowlogin, mandantnr = imandantnr, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer, tmp_filepath = stmp_filepath
    WHERE applikationsnr = iapplikationsnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Application_Delete(iapplikationsnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Application WHERE applikationsnr = iapplikationsnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Application_SelectOne(iapplikationsnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Application WHERE applikationsnr = iapplikationsnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Application_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Application ORDER BY applikationsnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Massnahmeplan_Insert(iDefinitionNr INT, iMassnahmeplanNr INT, daGueltig_Bis DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iDefinition_MassnahmeplanNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Definition_Massnahmeplan VALUES (NULL, iDefinitionNr, iMassnahmeplanNr, daGueltig_Bis, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iDefinition_MassnahmeplanNr = LAST_INSERT_ID();
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Massnahmeplan_Update(iDefinition_MassnahmeplanNr INT, iDefinitionNr INT, iMassnahmeplanNr INT, daGueltig_Bis DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Definition_Massnahmeplan SET DefinitionNr = iDefinitionNr, MassnahmeplanNr = iMassnahmeplanNr, Gueltig_Bis = daGueltig_Bis, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Definition_MassnahmeplanNr = iDefinition_MassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Massnahmeplan_Delete(iDefinition_MassnahmeplanNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Definition_Massnahmeplan WHERE Definition_MassnahmeplanNr = iDefinition_MassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Massnahmeplan_SelectOne(iDefinition_MassnahmeplanNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Definition_Massnahmeplan WHERE Definition_MassnahmeplanNr = iDefinition_MassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Massnahmeplan_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Definition_Massnahmeplan ORDER BY Definition_MassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Pruefplan_Insert(iDefinitionNr INT, iPruefplanNr INT, daGueltig_Bis DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iDefinition_PruefplanNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Definition_Pruefplan VALUES (NULL, iDefinitionNr, iPruefplanNr, daGueltig_Bis, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iDefinition_PruefplanNr = LAST_INSERT_ID();
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Pruefplan_Update(iDefinition_PruefplanNr INT, iDefinitionNr INT, iPruefplanNr INT, daGueltig_Bis DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Definition_Pruefplan SET DefinitionNr = iDefinitionNr, PruefplanNr = iPruefplanNr, Gueltig_Bis = daGueltig_Bis, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Definition_PruefplanNr = iDefinition_PruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Pruefplan_Delete(iDefinition_PruefplanNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Definition_Pruefplan WHERE Definition_PruefplanNr = iDefinition_PruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Pruefplan_SelectOne(iDefinition_PruefplanNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Definition_Pruefplan WHERE Definition_PruefplanNr = iDefinition_PruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Definition_Pruefplan_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Definition_Pruefplan ORDER BY Definition_PruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Finma_Definition_Insert(iFinmaDefinitionNr INT, iParentID INT, sFinmaRS VARCHAR(50), sISO VARCHAR(50), sRef_Kontrolle VARCHAR(50), sKurzbeschreibung VARCHAR(255), iKategorie INT, iNormaltive_Vorlage INT, sGrundsatz_Finma VARCHAR(1024), sUnterpunkt_FINMA_RS VARCHAR(1024), sDefinition TEXT, sErgänzungen TEXT, daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, baktiv TINYINT(1), OUT iErrorCode INT)
BEGIN
  INSERT INTO Finma_Definition VALUES (iFinmaDefinitionNr, iParentID, sFinmaRS, sISO, sRef_Kontrolle, sKurzbeschreibung, iKategorie, iNormaltive_Vorlage, sGrundsatz_Finma, sUnterpunkt_FINMA_RS, sDefinition, sErgänzungen, daErstellt_am, daMutiert_am, iMutierer, baktiv);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Finma_Definition_Update(iFinmaDefinitionNr INT, iParentID INT, sFinmaRS VARCHAR(50), sISO VARCHAR(50), sRef_Kontrolle VARCHAR(50), sKurzbeschreibung VARCHAR(255), iKategorie INT, iNormaltive_Vorlage INT, sGrundsatz_Finma VARCHAR(1024), sUnterpunkt_FINMA_RS VARCHAR(1024), sDefinition TEXT, sErgänzungen TEXT, daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, baktiv TINYINT(1), OUT iErrorCode INT)
BEGIN
  UPDATE Finma_Definition SET ParentID = iParentID, FinmaRS = sFinmaRS, ISO = sISO, Ref_Kontrolle = sRef_Kontrolle, Kurzbeschreibung = sKurzbeschreibung, Kategorie = iKategorie, Normaltive_Vorlage = iNormaltive_Vorlage, Grundsatz_Finma = sGrundsatz_Finma, Unterpunkt_FINMA_RS = sUnterpunkt_FINMA_RS, Definition = sDefinition, Ergänzungen = sErgänzungen, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, aktiv = baktiv
    WHERE FinmaDefinitionNr = iFinmaDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Finma_Definition_Delete(iFinmaDefinitionNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Finma_Definition WHERE FinmaDefinitionNr = iFinmaDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Finma_Definition_SelectOne(iFinmaDefinitionNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Finma_Definition WHERE FinmaDefinitionNr = iFinmaDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Finma_Definition_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Finma_Definition ORDER BY FinmaDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_Insert(ifunktionsgruppenr INT, sbezeichnung VARCHAR(50), sbeschreibung VARCHAR(50), szugehoerigkeit VARCHAR(255), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO funktionsgruppe VALUES (ifunktionsgruppenr, sbezeichnung, sbeschreibung, szugehoerigkeit, imandantnr, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_Update(ifunktionsgruppenr INT, sbezeichnung VARCHAR(50), sbeschreibung VARCHAR(50), szugehoerigkeit VARCHAR(255), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE funktionsgruppe SET bezeichnung = sbezeichnung, beschreibung = sbeschreibung, zugehoerigkeit = szugehoerigkeit, mandantnr = imandantnr, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE funktionsgruppenr = ifunktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_Delete(ifunktionsgruppenr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM funktionsgruppe WHERE funktionsgruppenr = ifunktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_SelectOne(ifunktionsgruppenr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM funktionsgruppe WHERE funktionsgruppenr = ifunktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM funktionsgruppe ORDER BY funktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_rolle_Insert(iFunktionsgrupperollenr INT, ifunktionsgruppenr INT, irollenr INT, imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO funktionsgruppe_rolle VALUES (iFunktionsgrupperollenr, ifunktionsgruppenr, irollenr, imandantnr, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_rolle_Update(iFunktionsgrupperollenr INT, ifunktionsgruppenr INT, irollenr INT, imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE funktionsgruppe_rolle SET funktionsgruppenr = ifunktionsgruppenr, rollenr = irollenr, mandantnr = imandantnr, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE Funktionsgrupperollenr = iFunktionsgrupperollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_rolle_Delete(iFunktionsgrupperollenr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM funktionsgruppe_rolle WHERE Funktionsgrupperollenr = iFunktionsgrupperollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_rolle_SelectOne(iFunktionsgrupperollenr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM funktionsgruppe_rolle WHERE Funktionsgrupperollenr = iFunktionsgrupperollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_rolle_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM funktionsgruppe_rolle ORDER BY Funktionsgrupperollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kategorie_Insert(iKategorienr INT, iparentid INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(50), sBeschreibung_Lang VARCHAR(1024), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Kategorie VALUES (iKategorienr, iparentid, sBezeichnung, sBeschreibung, sBeschreibung_Lang, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kategorie_Update(iKategorienr INT, iparentid INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(50), sBeschreibung_Lang VARCHAR(1024), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Kategorie SET parentid = iparentid, Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Beschreibung_Lang = sBeschreibung_Lang, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE Kategorienr = iKategorienr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kategorie_Delete(iKategorienr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Kategorie WHERE Kategorienr = iKategorienr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kategorie_SelectOne(iKategorienr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Kategorie WHERE Kategorienr = iKategorienr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kategorie_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Kategorie ORDER BY Kategorienr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_key_tabelle_Insert(sbeschreibung VARCHAR(255), ikey_wert INT, imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT ikeynr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO key_tabelle VALUES (NULL, sbeschreibung, ikey_wert, imandantnr, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET ikeynr = LAST_INSERT_ID();
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_key_tabelle_Update(ikeynr INT, sbeschreibung VARCHAR(255), ikey_wert INT, imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE key_tabelle SET beschreibung = sbeschreibung, key_wert = ikey_wert, mandantnr = imandantnr, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE keynr = ikeynr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_key_tabelle_Delete(ikeynr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM key_tabelle WHERE keynr = ikeynr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_key_tabelle_SelectOne(ikeynr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM key_tabelle WHERE keynr = ikeynr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_key_tabelle_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM key_tabelle ORDER BY keynr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahme_Insert(iMassnahmeplannr INT, iStatusNr INT, sMassnahmeResultat TEXT, daTermin DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iVerantwortlichNr INT, iVerantwortungIsINr INT, iAktueller_Verantwortlicher INT, daZugewiesen DATETIME, OUT iMassnahmeNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Massnahme VALUES (NULL, iMassnahmeplannr, iStatusNr, sMassnahmeResultat, daTermin, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iVerantwortlichNr, iVerantwortungIsINr, iAktueller_Verantwortlicher, daZugewiesen);
  SET iMassnahmeNr = LAST_INSERT_ID();
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahme_Update(iMassnahmeNr INT, iMassnahmeplannr INT, iStatusNr INT, sMassnahmeResultat TEXT, daTermin DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iVerantwortlichNr INT, iVerantwortungIsINr INT, iAktueller_Verantwortlicher INT, daZugewiesen DATETIME, OUT iErrorCode INT)
BEGIN
  UPDATE Massnahme SET Massnahmeplannr = iMassnahmeplannr, StatusNr = iStatusNr, MassnahmeResultat = sMassnahmeResultat, Termin = daTermin, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, VerantwortlichNr = iVerantwortlichNr, VerantwortungIsINr = iVerantwortungIsINr, Aktueller_Verantwortlicher = iAktueller_Verantwortlicher, Zugewiesen = daZugewiesen
    WHERE MassnahmeNr = iMassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahme_Delete(iMassnahmeNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Massnahme WHERE MassnahmeNr = iMassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahme_SelectOne(iMassnahmeNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Massnahme WHERE MassnahmeNr = iMassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahme_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Massnahme ORDER BY MassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahmeplan_Insert(iMassnahmeplanNr INT, sBezeichnung VARCHAR(255), iPrioritaetNr INT, iPeriodizitaetNr INT, iZeitpunktNr INT, daErstmals_am DATETIME, sBeschreibung TEXT, sPruefgegenstand TEXT, sHilfsmittel TEXT, sMassnahmen TEXT, sErgebnisse TEXT, iVerantwortlichNr INT, iVerantwortungISINr INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daGueltig_Bis DATETIME, iTerminierungID INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Massnahmeplan VALUES (iMassnahmeplanNr, sBezeichnung, iPrioritaetNr, iPeriodizitaetNr, iZeitpunktNr, daErstmals_am, sBeschreibung, sPruefgegenstand, sHilfsmittel, sMassnahmen, sErgebnisse, iVerantwortlichNr, iVerantwortungISINr, bAktiv, daErstellt_am, daMutiert_am, iMutierer, daGueltig_Bis, iTerminierungID);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahmeplan_Update(iMassnahmeplanNr INT, sBezeichnung VARCHAR(255), iPrioritaetNr INT, iPeriodizitaetNr INT, iZeitpunktNr INT, daErstmals_am DATETIME, sBeschreibung TEXT, sPruefgegenstand TEXT, sHilfsmittel TEXT, sMassnahmen TEXT, sErgebnisse TEXT, iVerantwortlichNr INT, iVerantwortungISINr INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daGueltig_Bis DATETIME, iTerminierungID INT, OUT iErrorCode INT)
BEGIN
  UPDATE Massnahmeplan SET Bezeichnung = sBezeichnung, PrioritaetNr = iPrioritaetNr, PeriodizitaetNr = iPeriodizitaetNr, ZeitpunktNr = iZeitpunktNr, Erstmals_am = daErstmals_am, Beschreibung = sBeschreibung, Pruefgegenstand = sPruefgegenstand, Hilfsmittel = sHilfsmittel, Massnahmen = sMassnahmen, Ergebnisse = sErgebnisse, VerantwortlichNr = iVerantwortlichNr, VerantwortungISINr = iVerantwortungISINr, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Gueltig_Bis = daGueltig_Bis, TerminierungID = iTerminierungID
    WHERE MassnahmeplanNr = iMassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahmeplan_Delete(iMassnahmeplanNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Massnahmeplan WHERE MassnahmeplanNr = iMassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahmeplan_SelectOne(iMassnahmeplanNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Massnahmeplan WHERE MassnahmeplanNr = iMassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Massnahmeplan_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Massnahmeplan ORDER BY MassnahmeplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_Insert(imeldungstextnr INT, isprache INT, sinhalt VARCHAR(1024), sBeschreibung VARCHAR(255), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, imandantnr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO meldungstexte VALUES (imeldungstextnr, isprache, sinhalt, sBeschreibung, baktiv, daerstellt_am, damutiert_am, imutierer, imandantnr);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_Update(imeldungstextnr INT, isprache INT, sinhalt VARCHAR(1024), sBeschreibung VARCHAR(255), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, imandantnr INT, OUT iErrorCode INT)
BEGIN
  UPDATE meldungstexte SET inhalt = sinhalt, Beschreibung = sBeschreibung, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer, mandantnr = imandantnr
    WHERE meldungstextnr = imeldungstextnr AND sprache = isprache;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_Delete(imeldungstextnr INT, isprache INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM meldungstexte WHERE meldungstextnr = imeldungstextnr AND sprache = isprache;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_SelectOne(imeldungstextnr INT, isprache INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM meldungstexte WHERE meldungstextnr = imeldungstextnr AND sprache = isprache;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM meldungstexte ORDER BY meldungstextnr, sprache;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_DeleteAllWmeldungstextnrLogic(imeldungstextnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM meldungstexte WHERE meldungstextnr = imeldungstextnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_meldungstexte_DeleteAllWspracheLogic(isprache INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM meldungstexte WHERE sprache = isprache;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_Insert(imitarbeiternr INT, svorname VARCHAR(50), sname VARCHAR(50), stgnummer VARCHAR(50), semail VARCHAR(50), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO mitarbeiter VALUES (imitarbeiternr, svorname, sname, stgnummer, semail, imandantnr, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_Update(imitarbeiternr INT, svorname VARCHAR(50), sname VARCHAR(50), stgnummer VARCHAR(50), semail VARCHAR(50), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE mitarbeiter SET vorname = svorname, name = sname, tgnummer = stgnummer, email = semail, mandantnr = imandantnr, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE mitarbeiternr = imitarbeiternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_Delete(imitarbeiternr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM mitarbeiter WHERE mitarbeiternr = imitarbeiternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_SelectOne(imitarbeiternr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM mitarbeiter WHERE mitarbeiternr = imitarbeiternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM mitarbeiter ORDER BY mitarbeiternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_funktionsgruppe_Insert(imitarbeiter_funktionsgruppenr INT, imitarbeiternr INT, ifunktionsgruppenr INT, baktiv TINYINT(1), imandantnr INT, daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO mitarbeiter_funktionsgruppe VALUES (imitarbeiter_funktionsgruppenr, imitarbeiternr, ifunktionsgruppenr, baktiv, imandantnr, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_funktionsgruppe_Update(imitarbeiter_funktionsgruppenr INT, imitarbeiternr INT, ifunktionsgruppenr INT, baktiv TINYINT(1), imandantnr INT, daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE mitarbeiter_funktionsgruppe SET mitarbeiternr = imitarbeiternr, funktionsgruppenr = ifunktionsgruppenr, aktiv = baktiv, mandantnr = imandantnr, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE mitarbeiter_funktionsgruppenr = imitarbeiter_funktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_funktionsgruppe_Delete(imitarbeiter_funktionsgruppenr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM mitarbeiter_funktionsgruppe WHERE mitarbeiter_funktionsgruppenr = imitarbeiter_funktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_funktionsgruppe_SelectOne(imitarbeiter_funktionsgruppenr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM mitarbeiter_funktionsgruppe WHERE mitarbeiter_funktionsgruppenr = imitarbeiter_funktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_mitarbeiter_funktionsgruppe_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM mitarbeiter_funktionsgruppe ORDER BY mitarbeiter_funktionsgruppenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Periodizitaet_Insert(iPeriodizitaetNr INT, sBezeichnung VARCHAR(50), sBeschreibung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Periodizitaet VALUES (iPeriodizitaetNr, sBezeichnung, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Periodizitaet_Update(iPeriodizitaetNr INT, sBezeichnung VARCHAR(50), sBeschreibung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Periodizitaet SET Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE PeriodizitaetNr = iPeriodizitaetNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Periodizitaet_Delete(iPeriodizitaetNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Periodizitaet WHERE PeriodizitaetNr = iPeriodizitaetNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Periodizitaet_SelectOne(iPeriodizitaetNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Periodizitaet WHERE PeriodizitaetNr = iPeriodizitaetNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Periodizitaet_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Periodizitaet ORDER BY PeriodizitaetNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittHistory_Insert(iPruefSchrittHistoryNr INT, iPruefschrittNr INT, daEintragdatum DATETIME, sBeschreibung VARCHAR(1024), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO PruefSchrittHistory VALUES (iPruefSchrittHistoryNr, iPruefschrittNr, daEintragdatum, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittHistory_Update(iPruefSchrittHistoryNr INT, iPruefschrittNr INT, daEintragdatum DATETIME, sBeschreibung VARCHAR(1024), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE PruefSchrittHistory SET PruefschrittNr = iPruefschrittNr, Eintragdatum = daEintragdatum, Beschreibung = sBeschreibung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE PruefSchrittHistoryNr = iPruefSchrittHistoryNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittHistory_Delete(iPruefSchrittHistoryNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM PruefSchrittHistory WHERE PruefSchrittHistoryNr = iPruefSchrittHistoryNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittHistory_SelectOne(iPruefSchrittHistoryNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittHistory WHERE PruefSchrittHistoryNr = iPruefSchrittHistoryNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittHistory_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittHistory ORDER BY PruefSchrittHistoryNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittMassnahme_Insert(iPruefschrittmassnahmeNr INT, iPruefschrittfindingnr INT, sKurzbeschreibung VARCHAR(1024), sBeschreibung TEXT, sMassnahmeResultat TEXT, iMassnahmeStatusNr INT, daTermin DATETIME, iVerantwortungNr INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO PruefSchrittMassnahme VALUES (iPruefschrittmassnahmeNr, iPruefschrittfindingnr, sKurzbeschreibung, sBeschreibung, sMassnahmeResultat, iMassnahmeStatusNr, daTermin, iVerantwortungNr, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittMassnahme_Update(iPruefschrittmassnahmeNr INT, iPruefschrittfindingnr INT, sKurzbeschreibung VARCHAR(1024), sBeschreibung TEXT, sMassnahmeResultat TEXT, iMassnahmeStatusNr INT, daTermin DATETIME, iVerantwortungNr INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE PruefSchrittMassnahme SET Pruefschrittfindingnr = iPruefschrittfindingnr, Kurzbeschreibung = sKurzbeschreibung, Beschreibung = sBeschreibung, MassnahmeResultat = sMassnahmeResultat, MassnahmeStatusNr = iMassnahmeStatusNr, Termin = daTermin, VerantwortungNr = iVerantwortungNr, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE PruefschrittmassnahmeNr = iPruefschrittmassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittMassnahme_Delete(iPruefschrittmassnahmeNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM PruefSchrittMassnahme WHERE PruefschrittmassnahmeNr = iPruefschrittmassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittMassnahme_SelectOne(iPruefschrittmassnahmeNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittMassnahme WHERE PruefschrittmassnahmeNr = iPruefschrittmassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittMassnahme_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittMassnahme ORDER BY PruefschrittmassnahmeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittResultat_Insert(iPruefSchrittResultatNr INT, iPruefschrittNr INT, iPruefschrittResultatStatusNr INT, sKurzbeschreibung VARCHAR(1024), sBeschreibung TEXT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iAnzahl_Pruefungen INT, iFindings_niedrig INT, iFindings_mittel INT, iFindings_hoch INT, iFinding_kein INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO PruefSchrittResultat VALUES (iPruefSchrittResultatNr, iPruefschrittNr, iPruefschrittResultatStatusNr, sKurzbeschreibung, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iAnzahl_Pruefungen, iFindings_niedrig, iFindings_mittel, iFindings_hoch, iFinding_kein);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittResultat_Update(iPruefSchrittResultatNr INT, iPruefschrittNr INT, iPruefschrittResultatStatusNr INT, sKurzbeschreibung VARCHAR(1024), sBeschreibung TEXT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iAnzahl_Pruefungen INT, iFindings_niedrig INT, iFindings_mittel INT, iFindings_hoch INT, iFinding_kein INT, OUT iErrorCode INT)
BEGIN
  UPDATE PruefSchrittResultat SET PruefschrittNr = iPruefschrittNr, PruefschrittResultatStatusNr = iPruefschrittResultatStatusNr, Kurzbeschreibung = sKurzbeschreibung, Beschreibung = sBeschreibung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Anzahl_Pruefungen = iAnzahl_Pruefungen, Findings_niedrig = iFindings_niedrig, Findings_mittel = iFindings_mittel, Findings_hoch = iFindings_hoch, Finding_kein = iFinding_kein
    WHERE PruefSchrittResultatNr = iPruefSchrittResultatNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittResultat_Delete(iPruefSchrittResultatNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM PruefSchrittResultat WHERE PruefSchrittResultatNr = iPruefSchrittResultatNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittResultat_SelectOne(iPruefSchrittResultatNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittResultat WHERE PruefSchrittResultatNr = iPruefSchrittResultatNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittResultat_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittResultat ORDER BY PruefSchrittResultatNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittStatus_Insert(iPruefschrittStatusNr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), baktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO PruefSchrittStatus VALUES (iPruefschrittStatusNr, sBezeichnung, sBeschreibung, baktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittStatus_Update(iPruefschrittStatusNr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), baktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE PruefSchrittStatus SET Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, aktiv = baktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE PruefschrittStatusNr = iPruefschrittStatusNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittStatus_Delete(iPruefschrittStatusNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM PruefSchrittStatus WHERE PruefschrittStatusNr = iPruefschrittStatusNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittStatus_SelectOne(iPruefschrittStatusNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittStatus WHERE PruefschrittStatusNr = iPruefschrittStatusNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefSchrittStatus_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefSchrittStatus ORDER BY PruefschrittStatusNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefplan_Insert(iPruefplanNr INT, sBezeichnung VARCHAR(255), iPrioritaetNr INT, iPeriodizitaetNr INT, iZeitpunktNr INT, daErstmals_am DATETIME, sBeschreibung TEXT, sPruefgegenstand TEXT, sHilfsmittel TEXT, sMassnahmen TEXT, sErgebnisse TEXT, iVerantwortlichNr INT, iVerantwortungISINr INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daGueltig_Bis DATETIME, iTerminierungID INT, iVerantwortungPlanNr INT, bKein_Mailversand TINYINT(1), bSelbstkontrolle TINYINT(1), iAssessmentType INT, bDurchfuehrung_ISI TINYINT(1), OUT iErrorCode INT)
BEGIN
  INSERT INTO Pruefplan VALUES (iPruefplanNr, sBezeichnung, iPrioritaetNr, iPeriodizitaetNr, iZeitpunktNr, daErstmals_am, sBeschreibung, sPruefgegenstand, sHilfsmittel, sMassnahmen, sErgebnisse, iVerantwortlichNr, iVerantwortungISINr, bAktiv, daErstellt_am, daMutiert_am, iMutierer, daGueltig_Bis, iTerminierungID, iVerantwortungPlanNr, bKein_Mailversand, bSelbstkontrolle, iAssessmentType, bDurchfuehrung_ISI);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefplan_Update(iPruefplanNr INT, sBezeichnung VARCHAR(255), iPrioritaetNr INT, iPeriodizitaetNr INT, iZeitpunktNr INT, daErstmals_am DATETIME, sBeschreibung TEXT, sPruefgegenstand TEXT, sHilfsmittel TEXT, sMassnahmen TEXT, sErgebnisse TEXT, iVerantwortlichNr INT, iVerantwortungISINr INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daGueltig_Bis DATETIME, iTerminierungID INT, iVerantwortungPlanNr INT, bKein_Mailversand TINYINT(1), bSelbstkontrolle TINYINT(1), iAssessmentType INT, bDurchfuehrung_ISI TINYINT(1), OUT iErrorCode INT)
BEGIN
  UPDATE Pruefplan SET Bezeichnung = sBezeichnung, PrioritaetNr = iPrioritaetNr, PeriodizitaetNr = iPeriodizitaetNr, ZeitpunktNr = iZeitpunktNr, Erstmals_am = daErstmals_am, Beschreibung = sBeschreibung, Pruefgegenstand = sPruefgegenstand, Hilfsmittel = sHilfsmittel, Massnahmen = sMassnahmen, Ergebnisse = sErgebnisse, VerantwortlichNr = iVerantwortlichNr, VerantwortungISINr = iVerantwortungISINr, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Gueltig_Bis = daGueltig_Bis, TerminierungID = iTerminierungID, VerantwortungPlanNr = iVerantwortungPlanNr, Kein_Mailversand = bKein_Mailversand, Selbstkontrolle = bSelbstkontrolle, AssessmentType = iAssessmentType, Durchfuehrung_ISI = bDurchfuehrung_ISI
    WHERE PruefplanNr = iPruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefplan_Delete(iPruefplanNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Pruefplan WHERE PruefplanNr = iPruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefplan_SelectOne(iPruefplanNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pruefplan WHERE PruefplanNr = iPruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefplan_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pruefplan ORDER BY PruefplanNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschritt_Insert(iPruefplanNr INT, iStatusnr INT, iVerantwortlichNr INT, iAktueller_Verantwortlicher INT, iVeramtwortungISINr INT, daTermin DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daZugewiesen DATETIME, iAssessmenttyp INT, bDurchfuehrung_ISI TINYINT(1), OUT iPruefschrittNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Pruefschritt VALUES (NULL, iPruefplanNr, iStatusnr, iVerantwortlichNr, iAktueller_Verantwortlicher, iVeramtwortungISINr, daTermin, bAktiv, daErstellt_am, daMutiert_am, iMutierer, daZugewiesen, iAssessmenttyp, bDurchfuehrung_ISI);
  SET iPruefschrittNr = LAST_INSERT_ID();
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschritt_Update(iPruefschrittNr INT, iPruefplanNr INT, iStatusnr INT, iVerantwortlichNr INT, iAktueller_Verantwortlicher INT, iVeramtwortungISINr INT, daTermin DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daZugewiesen DATETIME, iAssessmenttyp INT, bDurchfuehrung_ISI TINYINT(1), OUT iErrorCode INT)
BEGIN
  UPDATE Pruefschritt SET PruefplanNr = iPruefplanNr, Statusnr = iStatusnr, VerantwortlichNr = iVerantwortlichNr, Aktueller_Verantwortlicher = iAktueller_Verantwortlicher, VeramtwortungISINr = iVeramtwortungISINr, Termin = daTermin, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Zugewiesen = daZugewiesen, Assessmenttyp = iAssessmenttyp, Durchfuehrung_ISI = bDurchfuehrung_ISI
    WHERE PruefschrittNr = iPruefschrittNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschritt_Delete(iPruefschrittNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Pruefschritt WHERE PruefschrittNr = iPruefschrittNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschritt_SelectOne(iPruefschrittNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pruefschritt WHERE PruefschrittNr = iPruefschrittNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschritt_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pruefschritt ORDER BY PruefschrittNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittFinding_Insert(iPruefschrittfindingNr INT, iPruefschrittresultatnr INT, sBezeichnung VARCHAR(255), sBeschreibung TEXT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iWichtigkeitnr INT, iKritikalitaetnr INT, iAuswirkungnr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO PruefschrittFinding VALUES (iPruefschrittfindingNr, iPruefschrittresultatnr, sBezeichnung, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iWichtigkeitnr, iKritikalitaetnr, iAuswirkungnr);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittFinding_Update(iPruefschrittfindingNr INT, iPruefschrittresultatnr INT, sBezeichnung VARCHAR(255), sBeschreibung TEXT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iWichtigkeitnr INT, iKritikalitaetnr INT, iAuswirkungnr INT, OUT iErrorCode INT)
BEGIN
  UPDATE PruefschrittFinding SET Pruefschrittresultatnr = iPruefschrittresultatnr, Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Wichtigkeitnr = iWichtigkeitnr, Kritikalitaetnr = iKritikalitaetnr, Auswirkungnr = iAuswirkungnr
    WHERE PruefschrittfindingNr = iPruefschrittfindingNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittFinding_Delete(iPruefschrittfindingNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM PruefschrittFinding WHERE PruefschrittfindingNr = iPruefschrittfindingNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittFinding_SelectOne(iPruefschrittfindingNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefschrittFinding WHERE PruefschrittfindingNr = iPruefschrittfindingNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittFinding_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefschrittFinding ORDER BY PruefschrittfindingNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschrittnotiz_Insert(iPruefschrittnotizNr INT, iPruefschrittnr INT, sNotiz TEXT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Pruefschrittnotiz VALUES (iPruefschrittnotizNr, iPruefschrittnr, sNotiz, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschrittnotiz_Update(iPruefschrittnotizNr INT, iPruefschrittnr INT, sNotiz TEXT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Pruefschrittnotiz SET Pruefschrittnr = iPruefschrittnr, Notiz = sNotiz, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE PruefschrittnotizNr = iPruefschrittnotizNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschrittnotiz_Delete(iPruefschrittnotizNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Pruefschrittnotiz WHERE PruefschrittnotizNr = iPruefschrittnotizNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschrittnotiz_SelectOne(iPruefschrittnotizNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pruefschrittnotiz WHERE PruefschrittnotizNr = iPruefschrittnotizNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Pruefschrittnotiz_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Pruefschrittnotiz ORDER BY PruefschrittnotizNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_Insert(irollenr INT, sbezeichnung VARCHAR(255), sbeschreibung VARCHAR(255), bsysadminrolle TINYINT(1), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO rolle VALUES (irollenr, sbezeichnung, sbeschreibung, bsysadminrolle, imandantnr, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_Update(irollenr INT, sbezeichnung VARCHAR(255), sbeschreibung VARCHAR(255), bsysadminrolle TINYINT(1), imandantnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE rolle SET bezeichnung = sbezeichnung, beschreibung = sbeschreibung, sysadminrolle = bsysadminrolle, mandantnr = imandantnr, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE rollenr = irollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_Delete(irollenr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM rolle WHERE rollenr = irollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_SelectOne(irollenr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM rolle WHERE rollenr = irollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM rolle ORDER BY rollenr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Rolle_SecurityObject_Insert(irolle_securityobjectnr INT, irollenr INT, isecurityobjectnr INT, breadonly TINYINT(1), binvisible TINYINT(1), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, imandantnr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Rolle_SecurityObject VALUES (irolle_securityobjectnr, irollenr, isecurityobjectnr, breadonly, binvisible, baktiv, daerstellt_am, damutiert_am, imutierer, imandantnr);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Rolle_SecurityObject_Update(irolle_securityobjectnr INT, irollenr INT, isecurityobjectnr INT, breadonly TINYINT(1), binvisible TINYINT(1), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, imandantnr INT, OUT iErrorCode INT)
BEGIN
  UPDATE Rolle_SecurityObject SET rollenr = irollenr, securityobjectnr = isecurityobjectnr, readonly = breadonly, invisible = binvisible, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer, mandantnr = imandantnr
    WHERE rolle_securityobjectnr = irolle_securityobjectnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Rolle_SecurityObject_Delete(irolle_securityobjectnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Rolle_SecurityObject WHERE rolle_securityobjectnr = irolle_securityobjectnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Rolle_SecurityObject_SelectOne(irolle_securityobjectnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Rolle_SecurityObject WHERE rolle_securityobjectnr = irolle_securityobjectnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Rolle_SecurityObject_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Rolle_SecurityObject ORDER BY rolle_securityobjectnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_sysadminfunktion_Insert(irolle_sysadminfnktnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, isysadminfnktnr INT, irollenr INT, imandant INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO rolle_sysadminfunktion VALUES (irolle_sysadminfnktnr, baktiv, daerstellt_am, damutiert_am, imutierer, isysadminfnktnr, irollenr, imandant);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_sysadminfunktion_Update(irolle_sysadminfnktnr INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, isysadminfnktnr INT, irollenr INT, imandant INT, OUT iErrorCode INT)
BEGIN
  UPDATE rolle_sysadminfunktion SET aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer, sysadminfnktnr = isysadminfnktnr, rollenr = irollenr, mandant = imandant
    WHERE rolle_sysadminfnktnr = irolle_sysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_sysadminfunktion_Delete(irolle_sysadminfnktnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM rolle_sysadminfunktion WHERE rolle_sysadminfnktnr = irolle_sysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_sysadminfunktion_SelectOne(irolle_sysadminfnktnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM rolle_sysadminfunktion WHERE rolle_sysadminfnktnr = irolle_sysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_sysadminfunktion_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM rolle_sysadminfunktion ORDER BY rolle_sysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_spalten_Insert(ieintragnr INT, stabelle VARCHAR(255), stabellenspalte VARCHAR(255), sspalte VARCHAR(255), bReadonly TINYINT(1), balsHacken TINYINT(1), iBreite INT, iReihenfolge INT, stiptext VARCHAR(255), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, imandantnr INT, sNumberFormat VARCHAR(255), OUT iErrorCode INT)
BEGIN
  INSERT INTO spalten VALUES (ieintragnr, stabelle, stabellenspalte, sspalte, bReadonly, balsHacken, iBreite, iReihenfolge, stiptext, baktiv, daerstellt_am, damutiert_am, imutierer, imandantnr, sNumberFormat);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_spalten_Update(ieintragnr INT, stabelle VARCHAR(255), stabellenspalte VARCHAR(255), sspalte VARCHAR(255), bReadonly TINYINT(1), balsHacken TINYINT(1), iBreite INT, iReihenfolge INT, stiptext VARCHAR(255), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, imandantnr INT, sNumberFormat VARCHAR(255), OUT iErrorCode INT)
BEGIN
  UPDATE spalten SET tabelle = stabelle, tabellenspalte = stabellenspalte, spalte = sspalte, Readonly = bReadonly, alsHacken = balsHacken, Breite = iBreite, Reihenfolge = iReihenfolge, tiptext = stiptext, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer, mandantnr = imandantnr, NumberFormat = sNumberFormat
    WHERE eintragnr = ieintragnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_spalten_Delete(ieintragnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM spalten WHERE eintragnr = ieintragnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_spalten_SelectOne(ieintragnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM spalten WHERE eintragnr = ieintragnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_spalten_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM spalten ORDER BY eintragnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_sysadminfunktion_Insert(isysadminfnktnr INT, sbezeichnung VARCHAR(255), iParentID INT, iSort INT, iImageIndex INT, iImageIndexOpen INT, iftop INT, ifleft INT, ifwidth INT, ifheight INT, sbeschreibung VARCHAR(255), imandantnr INT, isprache INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, sDomaintable VARCHAR(255), sKeyFields VARCHAR(255), OUT iErrorCode INT)
BEGIN
  INSERT INTO sysadminfunktion VALUES (isysadminfnktnr, sbezeichnung, iParentID, iSort, iImageIndex, iImageIndexOpen, iftop, ifleft, ifwidth, ifheight, sbeschreibung, imandantnr, isprache, baktiv, daerstellt_am, damutiert_am, imutierer, sDomaintable, sKeyFields);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_sysadminfunktion_Update(isysadminfnktnr INT, sbezeichnung VARCHAR(255), iParentID INT, iSort INT, iImageIndex INT, iImageIndexOpen INT, iftop INT, ifleft INT, ifwidth INT, ifheight INT, sbeschreibung VARCHAR(255), imandantnr INT, isprache INT, baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, sDomaintable VARCHAR(255), sKeyFields VARCHAR(255), OUT iErrorCode INT)
BEGIN
  UPDATE sysadminfunktion SET bezeichnung = sbezeichnung, ParentID = iParentID, Sort = iSort, ImageIndex = iImageIndex, ImageIndexOpen = iImageIndexOpen, ftop = iftop, fleft = ifleft, fwidth = ifwidth, fheight = ifheight, beschreibung = sbeschreibung, mandantnr = imandantnr, sprache = isprache, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer, Domaintable = sDomaintable, KeyFields = sKeyFields
    WHERE sysadminfnktnr = isysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_sysadminfunktion_Delete(isysadminfnktnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM sysadminfunktion WHERE sysadminfnktnr = isysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_sysadminfunktion_SelectOne(isysadminfnktnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM sysadminfunktion WHERE sysadminfnktnr = isysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_sysadminfunktion_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM sysadminfunktion ORDER BY sysadminfnktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Terminierung_Insert(iID INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), baktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Terminierung VALUES (iID, sBezeichnung, sBeschreibung, baktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Terminierung_Update(iID INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), baktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Terminierung SET Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, aktiv = baktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE ID = iID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Terminierung_Delete(iID INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Terminierung WHERE ID = iID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Terminierung_SelectOne(iID INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Terminierung WHERE ID = iID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Terminierung_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Terminierung ORDER BY ID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_ToolTip_Insert(iToolTipNr INT, sFormularName VARCHAR(50), sControlName VARCHAR(50), sToolTip VARCHAR(1024), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO ToolTip VALUES (iToolTipNr, sFormularName, sControlName, sToolTip, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_ToolTip_Update(iToolTipNr INT, sFormularName VARCHAR(50), sControlName VARCHAR(50), sToolTip VARCHAR(1024), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE ToolTip SET FormularName = sFormularName, ControlName = sControlName, ToolTip = sToolTip, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE ToolTipNr = iToolTipNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_ToolTip_Delete(iToolTipNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM ToolTip WHERE ToolTipNr = iToolTipNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_ToolTip_SelectOne(iToolTipNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM ToolTip WHERE ToolTipNr = iToolTipNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_ToolTip_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM ToolTip ORDER BY ToolTipNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Verantwortung_Insert(iVerantwortungNr INT, sName VARCHAR(50), sVorname VARCHAR(255), sEMail VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Verantwortung VALUES (iVerantwortungNr, sName, sVorname, sEMail, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Verantwortung_Update(iVerantwortungNr INT, sName VARCHAR(50), sVorname VARCHAR(255), sEMail VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Verantwortung SET Name = sName, Vorname = sVorname, EMail = sEMail, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE VerantwortungNr = iVerantwortungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Verantwortung_Delete(iVerantwortungNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Verantwortung WHERE VerantwortungNr = iVerantwortungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Verantwortung_SelectOne(iVerantwortungNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Verantwortung WHERE VerantwortungNr = iVerantwortungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Verantwortung_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Verantwortung ORDER BY VerantwortungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Vorgabe_Insert(iVorgabeID INT, iParentID INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), sKapitelNr VARCHAR(255), sKapitel VARCHAR(255), sDefinition VARCHAR(1024), sErgaenzungen VARCHAR(1024), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daGueltig_Bis DATETIME, OUT iErrorCode INT)
BEGIN
  INSERT INTO Vorgabe VALUES (iVorgabeID, iParentID, sBezeichnung, sBeschreibung, sKapitelNr, sKapitel, sDefinition, sErgaenzungen, bAktiv, daErstellt_am, daMutiert_am, iMutierer, daGueltig_Bis);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Vorgabe_Update(iVorgabeID INT, iParentID INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), sKapitelNr VARCHAR(255), sKapitel VARCHAR(255), sDefinition VARCHAR(1024), sErgaenzungen VARCHAR(1024), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, daGueltig_Bis DATETIME, OUT iErrorCode INT)
BEGIN
  UPDATE Vorgabe SET ParentID = iParentID, Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, KapitelNr = sKapitelNr, Kapitel = sKapitel, Definition = sDefinition, Ergaenzungen = sErgaenzungen, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Gueltig_Bis = daGueltig_Bis
    WHERE VorgabeID = iVorgabeID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Vorgabe_Delete(iVorgabeID INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Vorgabe WHERE VorgabeID = iVorgabeID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Vorgabe_SelectOne(iVorgabeID INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Vorgabe WHERE VorgabeID = iVorgabeID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Vorgabe_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Vorgabe ORDER BY VorgabeID;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VorgabeDefinition_Insert(iVorgabeDefinitionNr INT, iVorgabeNr INT, sBezeichnung VARCHAR(255), sDefinition TEXT, sBemerkungen TEXT, daGueltig_bis DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO VorgabeDefinition VALUES (iVorgabeDefinitionNr, iVorgabeNr, sBezeichnung, sDefinition, sBemerkungen, daGueltig_bis, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VorgabeDefinition_Update(iVorgabeDefinitionNr INT, iVorgabeNr INT, sBezeichnung VARCHAR(255), sDefinition TEXT, sBemerkungen TEXT, daGueltig_bis DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE VorgabeDefinition SET VorgabeNr = iVorgabeNr, Bezeichnung = sBezeichnung, Definition = sDefinition, Bemerkungen = sBemerkungen, Gueltig_bis = daGueltig_bis, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE VorgabeDefinitionNr = iVorgabeDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VorgabeDefinition_Delete(iVorgabeDefinitionNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM VorgabeDefinition WHERE VorgabeDefinitionNr = iVorgabeDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VorgabeDefinition_SelectOne(iVorgabeDefinitionNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM VorgabeDefinition WHERE VorgabeDefinitionNr = iVorgabeDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VorgabeDefinition_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM VorgabeDefinition ORDER BY VorgabeDefinitionNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertung_Insert(iAuswertungNr INT, sBezeichnung VARCHAR(50), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bReport TINYINT(1), sFilename VARCHAR(255), bExcel_Report TINYINT(1), sSQL VARCHAR(1024), sSQLType VARCHAR(50), sBeschreibung VARCHAR(1024), sConnectionstring_Subreport VARCHAR(255), sCR_Filename VARCHAR(255), OUT iErrorCode INT)
BEGIN
  INSERT INTO Auswertung VALUES (iAuswertungNr, sBezeichnung, bAktiv, daErstellt_am, daMutiert_am, iMutierer, bReport, sFilename, bExcel_Report, sSQL, sSQLType, sBeschreibung, sConnectionstring_Subreport, sCR_Filename);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertung_Update(iAuswertungNr INT, sBezeichnung VARCHAR(50), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bReport TINYINT(1), sFilename VARCHAR(255), bExcel_Report TINYINT(1), sSQL VARCHAR(1024), sSQLType VARCHAR(50), sBeschreibung VARCHAR(1024), sConnectionstring_Subreport VARCHAR(255), sCR_Filename VARCHAR(255), OUT iErrorCode INT)
BEGIN
  UPDATE Auswertung SET Bezeichnung = sBezeichnung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Report = bReport, Filename = sFilename, Excel_Report = bExcel_Report, `SQL` = sSQL, SQLType = sSQLType, Beschreibung = sBeschreibung, Connectionstring_Subreport = sConnectionstring_Subreport, CR_Filename = COALESCE(sCR_Filename, CR_Filename)
    WHERE AuswertungNr = iAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertung_Delete(iAuswertungNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Auswertung WHERE AuswertungNr = iAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertung_SelectOne(iAuswertungNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Auswertung WHERE AuswertungNr = iAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertung_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Auswertung ORDER BY AuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungAuswertungParameter_Insert(iAuswertungAuswertungparameternr INT, iAuswertungnr INT, iAuswertungparameternr INT, sDBfeldname VARCHAR(255), iReihenfolge INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO AuswertungAuswertungParameter VALUES (iAuswertungAuswertungparameternr, iAuswertungnr, iAuswertungparameternr, sDBfeldname, iReihenfolge, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungAuswertungParameter_Update(iAuswertungAuswertungparameternr INT, iAuswertungnr INT, iAuswertungparameternr INT, sDBfeldname VARCHAR(255), iReihenfolge INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE AuswertungAuswertungParameter SET Auswertungnr = iAuswertungnr, Auswertungparameternr = iAuswertungparameternr, DBfeldname = sDBfeldname, Reihenfolge = iReihenfolge, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE AuswertungAuswertungparameternr = iAuswertungAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungAuswertungParameter_Delete(iAuswertungAuswertungparameternr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM AuswertungAuswertungParameter WHERE AuswertungAuswertungparameternr = iAuswertungAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungAuswertungParameter_SelectOne(iAuswertungAuswertungparameternr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungAuswertungParameter WHERE AuswertungAuswertungparameternr = iAuswertungAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungAuswertungParameter_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungAuswertungParameter ORDER BY AuswertungAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppe_Insert(iAuswertungGruppeNr INT, sBezeichnung VARCHAR(50), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iParentid INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO AuswertungGruppe VALUES (iAuswertungGruppeNr, sBezeichnung, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iParentid);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppe_Update(iAuswertungGruppeNr INT, sBezeichnung VARCHAR(50), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iParentid INT, OUT iErrorCode INT)
BEGIN
  UPDATE AuswertungGruppe SET Bezeichnung = sBezeichnung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Parentid = iParentid
    WHERE AuswertungGruppeNr = iAuswertungGruppeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppe_Delete(iAuswertungGruppeNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM AuswertungGruppe WHERE AuswertungGruppeNr = iAuswertungGruppeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppe_SelectOne(iAuswertungGruppeNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungGruppe WHERE AuswertungGruppeNr = iAuswertungGruppeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppe_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungGruppe ORDER BY AuswertungGruppeNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppeAuswertung_Insert(iAuswertungGruppeAuswertungNr INT, iAuswertungGruppeNr INT, iAuswertungNr INT, bAktiv TINYINT(1), daErstllt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO AuswertungGruppeAuswertung VALUES (iAuswertungGruppeAuswertungNr, iAuswertungGruppeNr, iAuswertungNr, bAktiv, daErstllt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppeAuswertung_Update(iAuswertungGruppeAuswertungNr INT, iAuswertungGruppeNr INT, iAuswertungNr INT, bAktiv TINYINT(1), daErstllt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE AuswertungGruppeAuswertung SET AuswertungGruppeNr = iAuswertungGruppeNr, AuswertungNr = iAuswertungNr, Aktiv = bAktiv, Erstllt_am = daErstllt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE AuswertungGruppeAuswertungNr = iAuswertungGruppeAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppeAuswertung_Delete(iAuswertungGruppeAuswertungNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM AuswertungGruppeAuswertung WHERE AuswertungGruppeAuswertungNr = iAuswertungGruppeAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppeAuswertung_SelectOne(iAuswertungGruppeAuswertungNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungGruppeAuswertung WHERE AuswertungGruppeAuswertungNr = iAuswertungGruppeAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppeAuswertung_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungGruppeAuswertung ORDER BY AuswertungGruppeAuswertungNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungRptDatei_Insert(iAuswertungDateiNr INT, sFilename VARCHAR(255), sReportname VARCHAR(50), blobReportfile LONGBLOB, daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO AuswertungRptDatei VALUES (iAuswertungDateiNr, sFilename, sReportname, blobReportfile, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungRptDatei_Update(iAuswertungDateiNr INT, sFilename VARCHAR(255), sReportname VARCHAR(50), blobReportfile LONGBLOB, daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE AuswertungRptDatei SET Filename = sFilename, Reportname = sReportname, Reportfile = blobReportfile, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE AuswertungDateiNr = iAuswertungDateiNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungRptDatei_Delete(iAuswertungDateiNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM AuswertungRptDatei WHERE AuswertungDateiNr = iAuswertungDateiNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungRptDatei_SelectOne(iAuswertungDateiNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungRptDatei WHERE AuswertungDateiNr = iAuswertungDateiNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungRptDatei_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM AuswertungRptDatei ORDER BY AuswertungDateiNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertungsparameter_Insert(iAuswertungparameternr INT, sBezeichnung VARCHAR(50), sOperator VARCHAR(50), sFeldbezug VARCHAR(200), sWert VARCHAR(50), sParamName VARCHAR(50), sParamType VARCHAR(50), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Auswertungsparameter VALUES (iAuswertungparameternr, sBezeichnung, sOperator, sFeldbezug, sWert, sParamName, sParamType, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertungsparameter_Update(iAuswertungparameternr INT, sBezeichnung VARCHAR(50), sOperator VARCHAR(50), sFeldbezug VARCHAR(200), sWert VARCHAR(50), sParamName VARCHAR(50), sParamType VARCHAR(50), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Auswertungsparameter SET Bezeichnung = sBezeichnung, Operator = sOperator, Feldbezug = sFeldbezug, Wert = sWert, ParamName = sParamName, ParamType = sParamType, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Auswertungparameternr = iAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertungsparameter_Delete(iAuswertungparameternr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Auswertungsparameter WHERE Auswertungparameternr = iAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertungsparameter_SelectOne(iAuswertungparameternr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Auswertungsparameter WHERE Auswertungparameternr = iAuswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswertungsparameter_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Auswertungsparameter ORDER BY Auswertungparameternr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Mitarbeiter_Auswertungsparameter_Insert(iMitarbeiternr INT, iAuswertungnr INT, sBeschreibung VARCHAR(255), sParameterdaten VARCHAR(1024), sTitelzeile1 VARCHAR(255), sTitelzeile2 VARCHAR(255), bParamPrint TINYINT(1), sSQLWhere VARCHAR(1024), OUT iMitarbeiter_AuswertungsparameterNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Mitarbeiter_Auswertungsparameter VALUES (NULL, iMitarbeiternr, iAuswertungnr, sBeschreibung, sParameterdaten, sTitelzeile1, sTitelzeile2, bParamPrint, sSQLWhere);
  SET iMitarbeiter_AuswertungsparameterNr = LAST_INSERT_ID();
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Mitarbeiter_Auswertungsparameter_Update(iMitarbeiter_AuswertungsparameterNr INT, iMitarbeiternr INT, iAuswertungnr INT, sBeschreibung VARCHAR(255), sParameterdaten VARCHAR(1024), sTitelzeile1 VARCHAR(255), sTitelzeile2 VARCHAR(255), bParamPrint TINYINT(1), sSQLWhere VARCHAR(1024), OUT iErrorCode INT)
BEGIN
  UPDATE Mitarbeiter_Auswertungsparameter SET Mitarbeiternr = iMitarbeiternr, Auswertungnr = iAuswertungnr, Beschreibung = sBeschreibung, Parameterdaten = sParameterdaten, Titelzeile1 = sTitelzeile1, Titelzeile2 = sTitelzeile2, ParamPrint = bParamPrint, SQLWhere = sSQLWhere
    WHERE Mitarbeiter_AuswertungsparameterNr = iMitarbeiter_AuswertungsparameterNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Mitarbeiter_Auswertungsparameter_Delete(iMitarbeiter_AuswertungsparameterNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Mitarbeiter_Auswertungsparameter WHERE Mitarbeiter_AuswertungsparameterNr = iMitarbeiter_AuswertungsparameterNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Mitarbeiter_Auswertungsparameter_SelectOne(iMitarbeiter_AuswertungsparameterNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Mitarbeiter_Auswertungsparameter WHERE Mitarbeiter_AuswertungsparameterNr = iMitarbeiter_AuswertungsparameterNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Mitarbeiter_Auswertungsparameter_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Mitarbeiter_Auswertungsparameter ORDER BY Mitarbeiter_AuswertungsparameterNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SecurityObject_Insert(iSecurityObjectNr INT, sSecurityForm VARCHAR(50), sSecurityObjectType VARCHAR(50), sSecurityObject VARCHAR(50), sSecurityObjectItem VARCHAR(50), sSecurityObjectDescriotion VARCHAR(50), iLevel INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iMandantnr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO SecurityObject VALUES (iSecurityObjectNr, sSecurityForm, sSecurityObjectType, sSecurityObject, sSecurityObjectItem, sSecurityObjectDescriotion, iLevel, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iMandantnr);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SecurityObject_Update(iSecurityObjectNr INT, sSecurityForm VARCHAR(50), sSecurityObjectType VARCHAR(50), sSecurityObject VARCHAR(50), sSecurityObjectItem VARCHAR(50), sSecurityObjectDescriotion VARCHAR(50), iLevel INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iMandantnr INT, OUT iErrorCode INT)
BEGIN
  UPDATE SecurityObject SET SecurityForm = sSecurityForm, SecurityObjectType = sSecurityObjectType, SecurityObject = sSecurityObject, SecurityObjectItem = sSecurityObjectItem, SecurityObjectDescriotion = sSecurityObjectDescriotion, Level = iLevel, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Mandantnr = iMandantnr
    WHERE SecurityObjectNr = iSecurityObjectNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SecurityObject_Delete(iSecurityObjectNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM SecurityObject WHERE SecurityObjectNr = iSecurityObjectNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SecurityObject_SelectOne(iSecurityObjectNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM SecurityObject WHERE SecurityObjectNr = iSecurityObjectNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SecurityObject_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM SecurityObject ORDER BY SecurityObjectNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageTyp_Insert(iDokumentAblageTypNr INT, sBezeichnung VARCHAR(255), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bAktiv TINYINT(1), iMandantNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO DokumentAblageTyp VALUES (iDokumentAblageTypNr, sBezeichnung, daErstellt_am, daMutiert_am, iMutierer, bAktiv, iMandantNr);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageTyp_Update(iDokumentAblageTypNr INT, sBezeichnung VARCHAR(255), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bAktiv TINYINT(1), iMandantNr INT, OUT iErrorCode INT)
BEGIN
  UPDATE DokumentAblageTyp SET Bezeichnung = sBezeichnung, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Aktiv = bAktiv, MandantNr = iMandantNr
    WHERE DokumentAblageTypNr = iDokumentAblageTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageTyp_Delete(iDokumentAblageTypNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM DokumentAblageTyp WHERE DokumentAblageTypNr = iDokumentAblageTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageTyp_SelectOne(iDokumentAblageTypNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM DokumentAblageTyp WHERE DokumentAblageTypNr = iDokumentAblageTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageTyp_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM DokumentAblageTyp ORDER BY DokumentAblageTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageort_Insert(iDokumentablageortNr INT, iDokumentablagetypNr INT, iDokumentNr INT, sAblageort VARCHAR(255), sBeschreibung VARCHAR(255), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bAktiv TINYINT(1), iMandantNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO DokumentAblageort VALUES (iDokumentablageortNr, iDokumentablagetypNr, iDokumentNr, sAblageort, sBeschreibung, daErstellt_am, daMutiert_am, iMutierer, bAktiv, iMandantNr);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageort_Update(iDokumentablageortNr INT, iDokumentablagetypNr INT, iDokumentNr INT, sAblageort VARCHAR(255), sBeschreibung VARCHAR(255), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bAktiv TINYINT(1), iMandantNr INT, OUT iErrorCode INT)
BEGIN
  UPDATE DokumentAblageort SET DokumentablagetypNr = iDokumentablagetypNr, DokumentNr = iDokumentNr, Ablageort = sAblageort, Beschreibung = sBeschreibung, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Aktiv = bAktiv, MandantNr = iMandantNr
    WHERE DokumentablageortNr = iDokumentablageortNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageort_Delete(iDokumentablageortNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM DokumentAblageort WHERE DokumentablageortNr = iDokumentablageortNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageort_SelectOne(iDokumentablageortNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM DokumentAblageort WHERE DokumentablageortNr = iDokumentablageortNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageort_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM DokumentAblageort ORDER BY DokumentablageortNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokumenttyp_Insert(iDokumenttypnr INT, sBezeichnung VARCHAR(255), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bAktiv TINYINT(1), OUT iErrorCode INT)
BEGIN
  INSERT INTO Dokumenttyp VALUES (iDokumenttypnr, sBezeichnung, daErstellt_am, daMutiert_am, iMutierer, bAktiv);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokumenttyp_Update(iDokumenttypnr INT, sBezeichnung VARCHAR(255), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, bAktiv TINYINT(1), OUT iErrorCode INT)
BEGIN
  UPDATE Dokumenttyp SET Bezeichnung = sBezeichnung, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, Aktiv = bAktiv
    WHERE Dokumenttypnr = iDokumenttypnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokumenttyp_Delete(iDokumenttypnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Dokumenttyp WHERE Dokumenttypnr = iDokumenttypnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokumenttyp_SelectOne(iDokumenttypnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Dokumenttyp WHERE Dokumenttypnr = iDokumenttypnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokumenttyp_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Dokumenttyp ORDER BY Dokumenttypnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SpeicherTyp_Insert(iSpeicherTypNr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(1024), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO SpeicherTyp VALUES (iSpeicherTypNr, sBezeichnung, sBeschreibung, baktiv, daerstellt_am, damutiert_am, imutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SpeicherTyp_Update(iSpeicherTypNr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(1024), baktiv TINYINT(1), daerstellt_am DATETIME, damutiert_am DATETIME, imutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE SpeicherTyp SET Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, aktiv = baktiv, erstellt_am = daerstellt_am, mutiert_am = damutiert_am, mutierer = imutierer
    WHERE SpeicherTypNr = iSpeicherTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SpeicherTyp_Delete(iSpeicherTypNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM SpeicherTyp WHERE SpeicherTypNr = iSpeicherTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SpeicherTyp_SelectOne(iSpeicherTypNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM SpeicherTyp WHERE SpeicherTypNr = iSpeicherTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_SpeicherTyp_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM SpeicherTyp ORDER BY SpeicherTypNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VerantwortungIsi_Insert(iVerantwortungISINr INT, sBezeichnung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO VerantwortungIsi VALUES (iVerantwortungISINr, sBezeichnung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VerantwortungIsi_Update(iVerantwortungISINr INT, sBezeichnung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE VerantwortungIsi SET Bezeichnung = sBezeichnung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE VerantwortungISINr = iVerantwortungISINr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VerantwortungIsi_Delete(iVerantwortungISINr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM VerantwortungIsi WHERE VerantwortungISINr = iVerantwortungISINr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VerantwortungIsi_SelectOne(iVerantwortungISINr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM VerantwortungIsi WHERE VerantwortungISINr = iVerantwortungISINr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_VerantwortungIsi_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM VerantwortungIsi ORDER BY VerantwortungISINr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Zeitpunkt_Insert(iZeitpunktnr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Zeitpunkt VALUES (iZeitpunktnr, sBezeichnung, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Zeitpunkt_Update(iZeitpunktnr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Zeitpunkt SET Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Zeitpunktnr = iZeitpunktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Zeitpunkt_Delete(iZeitpunktnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Zeitpunkt WHERE Zeitpunktnr = iZeitpunktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Zeitpunkt_SelectOne(iZeitpunktnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Zeitpunkt WHERE Zeitpunktnr = iZeitpunktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Zeitpunkt_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Zeitpunkt ORDER BY Zeitpunktnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Prioritaet_Insert(iPrioritaetnr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Prioritaet VALUES (iPrioritaetnr, sBezeichnung, sBeschreibung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Prioritaet_Update(iPrioritaetnr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Prioritaet SET Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Prioritaetnr = iPrioritaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Prioritaet_Delete(iPrioritaetnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Prioritaet WHERE Prioritaetnr = iPrioritaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Prioritaet_SelectOne(iPrioritaetnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Prioritaet WHERE Prioritaetnr = iPrioritaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Prioritaet_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Prioritaet ORDER BY Prioritaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittResultatText_Insert(iPruefschrittTextnr INT, sBezeichnung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO PruefschrittResultatText VALUES (iPruefschrittTextnr, sBezeichnung, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittResultatText_Update(iPruefschrittTextnr INT, sBezeichnung VARCHAR(255), bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE PruefschrittResultatText SET Bezeichnung = sBezeichnung, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE PruefschrittTextnr = iPruefschrittTextnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittResultatText_Delete(iPruefschrittTextnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM PruefschrittResultatText WHERE PruefschrittTextnr = iPruefschrittTextnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittResultatText_SelectOne(iPruefschrittTextnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefschrittResultatText WHERE PruefschrittTextnr = iPruefschrittTextnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_PruefschrittResultatText_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM PruefschrittResultatText ORDER BY PruefschrittTextnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswirkung_Insert(iAuswirkungnr INT, sBezeichnung VARCHAR(255), iSort INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Auswirkung VALUES (iAuswirkungnr, sBezeichnung, iSort, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswirkung_Update(iAuswirkungnr INT, sBezeichnung VARCHAR(255), iSort INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Auswirkung SET Bezeichnung = sBezeichnung, Sort = iSort, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Auswirkungnr = iAuswirkungnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswirkung_Delete(iAuswirkungnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Auswirkung WHERE Auswirkungnr = iAuswirkungnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswirkung_SelectOne(iAuswirkungnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Auswirkung WHERE Auswirkungnr = iAuswirkungnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Auswirkung_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Auswirkung ORDER BY Auswirkungnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kritikalitaet_Insert(iKritikalitaetnr INT, sBezeichnung VARCHAR(255), iSort INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Kritikalitaet VALUES (iKritikalitaetnr, sBezeichnung, iSort, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kritikalitaet_Update(iKritikalitaetnr INT, sBezeichnung VARCHAR(255), iSort INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Kritikalitaet SET Bezeichnung = sBezeichnung, Sort = iSort, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE Kritikalitaetnr = iKritikalitaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kritikalitaet_Delete(iKritikalitaetnr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Kritikalitaet WHERE Kritikalitaetnr = iKritikalitaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kritikalitaet_SelectOne(iKritikalitaetnr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Kritikalitaet WHERE Kritikalitaetnr = iKritikalitaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Kritikalitaet_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Kritikalitaet ORDER BY Kritikalitaetnr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Wichtigkeit_Insert(iWichtigkeitNr INT, sBezeichnung VARCHAR(255), iSort INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Wichtigkeit VALUES (iWichtigkeitNr, sBezeichnung, iSort, bAktiv, daErstellt_am, daMutiert_am, iMutierer);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Wichtigkeit_Update(iWichtigkeitNr INT, sBezeichnung VARCHAR(255), iSort INT, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, OUT iErrorCode INT)
BEGIN
  UPDATE Wichtigkeit SET Bezeichnung = sBezeichnung, Sort = iSort, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer
    WHERE WichtigkeitNr = iWichtigkeitNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Wichtigkeit_Delete(iWichtigkeitNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Wichtigkeit WHERE WichtigkeitNr = iWichtigkeitNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Wichtigkeit_SelectOne(iWichtigkeitNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Wichtigkeit WHERE WichtigkeitNr = iWichtigkeitNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Wichtigkeit_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Wichtigkeit ORDER BY WichtigkeitNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokument_Insert(iDokumentNr INT, iKeyValue INT, iDokType INT, iDokumenttypNr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(1024), sFilename VARCHAR(255), sOriginalFilename_incl_Path VARCHAR(1024), sVersion VARCHAR(50), daVersionsdatum DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iSpeichertypNr INT, iMandantNr INT, OUT iErrorCode INT)
BEGIN
  INSERT INTO Dokument VALUES (iDokumentNr, iKeyValue, iDokType, iDokumenttypNr, sBezeichnung, sBeschreibung, sFilename, sOriginalFilename_incl_Path, sVersion, daVersionsdatum, bAktiv, daErstellt_am, daMutiert_am, iMutierer, iSpeichertypNr, iMandantNr, NULL);
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokument_Update(iDokumentNr INT, iKeyValue INT, iDokType INT, iDokumenttypNr INT, sBezeichnung VARCHAR(255), sBeschreibung VARCHAR(1024), sFilename VARCHAR(255), sOriginalFilename_incl_Path VARCHAR(1024), sVersion VARCHAR(50), daVersionsdatum DATETIME, bAktiv TINYINT(1), daErstellt_am DATETIME, daMutiert_am DATETIME, iMutierer INT, iSpeichertypNr INT, iMandantNr INT, OUT iErrorCode INT)
BEGIN
  UPDATE Dokument SET KeyValue = iKeyValue, DokType = iDokType, DokumenttypNr = iDokumenttypNr, Bezeichnung = sBezeichnung, Beschreibung = sBeschreibung, Filename = sFilename, OriginalFilename_incl_Path = sOriginalFilename_incl_Path, Version = sVersion, Versionsdatum = daVersionsdatum, Aktiv = bAktiv, Erstellt_am = daErstellt_am, Mutiert_am = daMutiert_am, Mutierer = iMutierer, SpeichertypNr = iSpeichertypNr, MandantNr = iMandantNr
    WHERE DokumentNr = iDokumentNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokument_Delete(iDokumentNr INT, OUT iErrorCode INT)
BEGIN
  DELETE FROM Dokument WHERE DokumentNr = iDokumentNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokument_SelectOne(iDokumentNr INT, OUT iErrorCode INT)
BEGIN
  SELECT * FROM Dokument WHERE DokumentNr = iDokumentNr;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Dokument_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT * FROM Dokument ORDER BY DokumentNr;
  SET iErrorCode = 0;
END$$

-- Procedures of the DB folders besides the generated set.
-- Next key of a table (key_tabelle.beschreibung = table name, any case); a name without a counter gets one.
CREATE PROCEDURE sp_get_dbkey(IN Tablename VARCHAR(255), OUT dbkey INT, OUT iErrorCode INT)
BEGIN
  UPDATE key_tabelle SET key_wert = LAST_INSERT_ID(key_wert + 1), mutiert_am = NOW() WHERE beschreibung = Tablename;
  IF ROW_COUNT() = 0 THEN
    INSERT INTO key_tabelle (beschreibung, key_wert, aktiv, erstellt_am, mutiert_am) VALUES (Tablename, 1, 1, NOW(), NOW());
    SET dbkey = 1;
  ELSE
    SET dbkey = LAST_INSERT_ID();
  END IF;
  SET iErrorCode = 0;
END$$
-- Employee list of the login dialog (Fullname shown, Mitarbeiternr kept).
CREATE PROCEDURE my_mitarbeiter_SelectAll(OUT iErrorCode INT)
BEGIN
  SELECT m.*, CONCAT(m.name, ' ', m.vorname) AS Fullname FROM mitarbeiter m
    WHERE COALESCE(m.aktiv, 1) <> 0 ORDER BY m.name, m.vorname;
  SET iErrorCode = 0;
END$$
-- The employee whose TG number is the operating-system user name.
CREATE PROCEDURE my_mitarbeiter_SelectWithTGNummer(IN stgnummer VARCHAR(255), OUT iErrorCode INT)
BEGIN
  SELECT m.* FROM mitarbeiter m WHERE m.tgnummer = stgnummer AND COALESCE(m.aktiv, 1) <> 0;
  SET iErrorCode = 0;
END$$
-- Admin menu below iroot that the employee may use (a role with sysadminrolle grants all, otherwise
-- rolle_sysadminfunktion), parents before children, siblings by Sort.
CREATE PROCEDURE sp_get_sysadmin_tree(IN imitarbeiternr INT, IN iroot INT, IN isprache INT, IN imandant INT, OUT iErrorCode INT)
BEGIN
  WITH RECURSIVE rollen AS (
    SELECT r.rollenr, r.sysadminrolle FROM mitarbeiter_funktionsgruppe mf
      JOIN funktionsgruppe_rolle fr ON fr.funktionsgruppenr = mf.funktionsgruppenr AND COALESCE(fr.aktiv, 1) <> 0
      JOIN rolle r ON r.rollenr = fr.rollenr AND COALESCE(r.aktiv, 1) <> 0
      WHERE mf.mitarbeiternr = imitarbeiternr AND COALESCE(mf.aktiv, 1) <> 0),
  erlaubt AS (
    SELECT s.* FROM sysadminfunktion s
      WHERE COALESCE(s.aktiv, 1) <> 0 AND (isprache IS NULL OR s.sprache = isprache)
        AND (imandant IS NULL OR s.mandantnr = imandant)
        AND (EXISTS (SELECT 1 FROM rollen WHERE rollen.sysadminrolle = 1)
          OR EXISTS (SELECT 1 FROM rolle_sysadminfunktion rs JOIN rollen ON rollen.rollenr = rs.rollenr
                     WHERE rs.sysadminfnktnr = s.sysadminfnktnr AND COALESCE(rs.aktiv, 1) <> 0))),
  baum AS (
    SELECT e.*, CAST(CONCAT(LPAD(COALESCE(e.Sort, 0), 6, '0'), LPAD(e.sysadminfnktnr, 10, '0')) AS CHAR(2000)) AS pfad
      FROM erlaubt e WHERE e.ParentID = COALESCE(iroot, 0)
    UNION ALL
    SELECT e.*, CONCAT(b.pfad, '/', LPAD(COALESCE(e.Sort, 0), 6, '0'), LPAD(e.sysadminfnktnr, 10, '0'))
      FROM erlaubt e JOIN baum b ON e.ParentID = b.sysadminfnktnr)
  SELECT * FROM baum ORDER BY pfad;
  SET iErrorCode = 0;
END$$
-- Lookup list of any table, ordered by Orderby (column 0 when empty); mitarbeiter and Verantwortung get a
-- computed Bezeichnung (name and first name).
CREATE PROCEDURE sp_get_stammdaten(IN Mitarbeiternr INT, IN Tabelle VARCHAR(255), IN Orderby VARCHAR(255))
BEGIN
  DECLARE t VARCHAR(64);
  DECLARE spalten VARCHAR(200) DEFAULT '*';
  SELECT TABLE_NAME INTO t FROM information_schema.TABLES
    WHERE TABLE_SCHEMA = DATABASE() AND LOWER(TABLE_NAME) = LOWER(Tabelle);
  IF t IS NULL THEN
    SIGNAL SQLSTATE '42S02' SET MESSAGE_TEXT = 'sp_get_stammdaten: Tabelle unbekannt';
  END IF;
  IF t IN ('mitarbeiter', 'verantwortung') THEN
    SET spalten = 'x.*, CONCAT(x.name, '' '', x.vorname) AS Bezeichnung';
  END IF;
  SET @sql = CONCAT('SELECT ', spalten, ' FROM `', t, '` x ORDER BY ',
    IF(COALESCE(Orderby, '') = '', '1', CONCAT('`', REPLACE(Orderby, '`', ''), '`')));
  PREPARE stmt FROM @sql;
  EXECUTE stmt;
  DEALLOCATE PREPARE stmt;
END$$

-- Link rows for the link editor (DomainTable): Fokus 2 filters on the right table's key, otherwise on
-- the left one's; KeyValue is the key as text.
CREATE PROCEDURE pr_mitarbeiter_funktionsgruppe_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM mitarbeiter_funktionsgruppe x WHERE IF(Fokus = 2, x.funktionsgruppenr, x.mitarbeiternr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_funktionsgruppe_rolle_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM funktionsgruppe_rolle x WHERE IF(Fokus = 2, x.rollenr, x.funktionsgruppenr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_rolle_sysadminfunktion_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM rolle_sysadminfunktion x WHERE IF(Fokus = 2, x.sysadminfnktnr, x.rollenr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_Rolle_SecurityObject_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM Rolle_SecurityObject x WHERE IF(Fokus = 2, x.securityobjectnr, x.rollenr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungGruppeAuswertung_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM AuswertungGruppeAuswertung x WHERE IF(Fokus = 2, x.AuswertungNr, x.AuswertungGruppeNr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_AuswertungAuswertungParameter_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM AuswertungAuswertungParameter x WHERE IF(Fokus = 2, x.Auswertungparameternr, x.Auswertungnr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
CREATE PROCEDURE pr_DokumentAblageort_selectall_bottomtable(OUT iErrorCode INT, IN Fokus INT, IN KeyValue VARCHAR(255), IN mitarbeiternr VARCHAR(255))
BEGIN
  SELECT x.* FROM DokumentAblageort x WHERE IF(Fokus = 2, x.DokumentablagetypNr, x.DokumentNr) = CAST(TRIM(KeyValue) AS INT) ORDER BY 1;
  SET iErrorCode = 0;
END$$
DELIMITER ;
