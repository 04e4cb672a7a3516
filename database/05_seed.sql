-- Seed rows that a start and the jobs need and that no screen creates. Mandant 1, language 1.
SET NAMES utf8mb4;

-- Application 1: login dialog shown, temp folder created by the program at start.
INSERT INTO Application (applikationsnr, version, showlogin, mandantnr, aktiv, erstellt_am, mutiert_am, mutierer, tmp_filepath)
VALUES (1, '1.0', 1, 1, 1, NOW(), NOW(), 1, '/tmp/assetmgmt');

-- Employees; tgnummer 'root' is the operating-system user name that MyMitarbeiter.Get_Username returns here.
INSERT INTO mitarbeiter (mitarbeiternr, vorname, name, tgnummer, email, mandantnr, aktiv, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 'System', 'Admin', 'root', 'admin@example.com', 1, 1, NOW(), NOW(), 1),
 (2, 'Hans', 'Muster', 'hmuster', 'hans.muster@example.com', 1, 1, NOW(), NOW(), 1),
 (3, 'Anna', 'Meier', 'ameier', 'anna.meier@example.com', 1, 1, NOW(), NOW(), 1),
 (4, 'Peter', 'Keller', 'pkeller', 'peter.keller@example.com', 1, 1, NOW(), NOW(), 1);

-- Responsible persons (numbers are employee numbers) and ISI staff.
INSERT INTO Verantwortung (VerantwortungNr, Name, Vorname, EMail, Aktiv, Erstellt_am, Mutiert_am, Mutierer)
SELECT mitarbeiternr, name, vorname, email, 1, NOW(), NOW(), 1 FROM mitarbeiter;
INSERT INTO VerantwortungIsi (VerantwortungISINr, Bezeichnung, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Admin System', 1, NOW(), NOW(), 1),
 (3, 'Meier Anna', 1, NOW(), NOW(), 1);

-- Status of assessment steps and measures, in number order (row position = image index).
INSERT INTO PruefSchrittStatus (PruefschrittStatusNr, Bezeichnung, Beschreibung, aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Offen', '1 Offen', 1, NOW(), NOW(), 1),
 (2, 'In Bearbeitung', '2 In Bearbeitung', 1, NOW(), NOW(), 1),
 (3, 'Zurück an Verantwortlichen', '3 Zurück an Verantwortlichen', 1, NOW(), NOW(), 1),
 (4, 'Zurückgestellt', '4 Zurückgestellt', 1, NOW(), NOW(), 1),
 (5, 'In Prüfung ISI', '5 In Prüfung ISI', 1, NOW(), NOW(), 1),
 (6, 'Abgeschlossen', '6 Abgeschlossen', 1, NOW(), NOW(), 1),
 (7, '(nicht verwendet)', '7 nicht verwendet: die Status laufen lückenlos von 1 bis 8', 1, NOW(), NOW(), 1),
 (8, 'Resultat in Arbeit', '8 Resultat in Arbeit', 1, NOW(), NOW(), 1);

INSERT INTO PruefschrittResultatText (PruefschrittTextnr, Bezeichnung, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (0, '(bitte wählen)', 1, NOW(), NOW(), 1),
 (1, 'Keine Findings', 1, NOW(), NOW(), 1),
 (2, 'Findings mit geringer Bedeutung', 1, NOW(), NOW(), 1),
 (3, 'Wesentliche Findings', 1, NOW(), NOW(), 1),
 (4, 'Nicht durchgeführt', 1, NOW(), NOW(), 1);

INSERT INTO Auswirkung (Auswirkungnr, Bezeichnung, Sort, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Gering', 1, 1, NOW(), NOW(), 1), (2, 'Mittel', 2, 1, NOW(), NOW(), 1),
 (3, 'Hoch', 3, 1, NOW(), NOW(), 1), (4, 'Sehr hoch', 4, 1, NOW(), NOW(), 1);
INSERT INTO Kritikalitaet (Kritikalitaetnr, Bezeichnung, Sort, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Gering', 1, 1, NOW(), NOW(), 1), (2, 'Mittel', 2, 1, NOW(), NOW(), 1),
 (3, 'Hoch', 3, 1, NOW(), NOW(), 1), (4, 'Kritisch', 4, 1, NOW(), NOW(), 1);
INSERT INTO Wichtigkeit (WichtigkeitNr, Bezeichnung, Sort, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Gering', 1, 1, NOW(), NOW(), 1), (2, 'Mittel', 2, 1, NOW(), NOW(), 1),
 (3, 'Hoch', 3, 1, NOW(), NOW(), 1), (4, 'Sehr hoch', 4, 1, NOW(), NOW(), 1);

INSERT INTO Zeitpunkt (Zeitpunktnr, Bezeichnung, Beschreibung, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Anfang Periode', '1', 1, NOW(), NOW(), 1),
 (2, 'Mitte Periode', '2', 1, NOW(), NOW(), 1),
 (3, 'Ende Periode', '3', 1, NOW(), NOW(), 1);
INSERT INTO Periodizitaet (PeriodizitaetNr, Bezeichnung, Beschreibung, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Monatlich', 'Jeden Monat', 1, NOW(), NOW(), 1),
 (2, 'Quartalsweise', 'Jedes Quartal', 1, NOW(), NOW(), 1),
 (3, 'Halbjährlich', 'Jedes Halbjahr', 1, NOW(), NOW(), 1),
 (4, 'Jährlich', 'Jedes Jahr', 1, NOW(), NOW(), 1),
 (5, 'Einmalig', 'Nur einmal', 1, NOW(), NOW(), 1);
INSERT INTO Prioritaet (Prioritaetnr, Bezeichnung, Beschreibung, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Hoch', 'Hohe Priorität', 1, NOW(), NOW(), 1),
 (2, 'Mittel', 'Mittlere Priorität', 1, NOW(), NOW(), 1),
 (3, 'Niedrig', 'Niedrige Priorität', 1, NOW(), NOW(), 1);
INSERT INTO Terminierung (ID, Bezeichnung, Beschreibung, aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Ende Monat', 'Termin am Monatsende', 1, NOW(), NOW(), 1),
 (2, 'Ende Quartal', 'Termin am Quartalsende', 1, NOW(), NOW(), 1),
 (3, 'Ende Jahr', 'Termin am Jahresende', 1, NOW(), NOW(), 1);

-- Documents: type 2 is the default of a new document, "Hyperlink" switches the dialog to a link.
INSERT INTO Dokumenttyp (Dokumenttypnr, Bezeichnung, Erstellt_am, Mutiert_am, Mutierer, Aktiv) VALUES
 (1, 'Vorgabe', NOW(), NOW(), 1, 1), (2, 'Dokument', NOW(), NOW(), 1, 1),
 (3, 'Hyperlink', NOW(), NOW(), 1, 1), (4, 'Protokoll', NOW(), NOW(), 1, 1);
INSERT INTO SpeicherTyp (SpeicherTypNr, Bezeichnung, Beschreibung, aktiv, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 'Datenbank', 'Inhalt in der Datenbank', 1, NOW(), NOW(), 1),
 (2, 'Dateisystem', 'Pfad im Dateisystem', 1, NOW(), NOW(), 1),
 (3, 'Hyperlink', 'Verweis (URL)', 1, NOW(), NOW(), 1);

-- Message texts (MyMessage reads column 2, inhalt).
INSERT INTO meldungstexte (meldungstextnr, sprache, inhalt, Beschreibung, aktiv, erstellt_am, mutiert_am, mutierer, mandantnr) VALUES
 (2, 1, 'Sie sind als Benutzer nicht erfasst. Das Programm wird beendet.', 'Unbekannter Benutzer', 1, NOW(), NOW(), 1, 1),
 (3, 1, 'Sollen die Änderungen gespeichert werden?', 'Änderungen speichern', 1, NOW(), NOW(), 1, 1),
 (4, 1, 'Auf der fokussierten Seite darf nur eine Zeile ausgewählt sein.', 'Verbinden: Auswahl', 1, NOW(), NOW(), 1, 1),
 (100, 1, 'Bezeichnung des neuen Eintrags:', 'Neuer Menüeintrag', 1, NOW(), NOW(), 1, 1),
 (101, 1, 'Soll der Eintrag gelöscht werden?', 'Menüeintrag löschen', 1, NOW(), NOW(), 1, 1),
 (103, 1, 'Die Spaltentitel konnten nicht generiert werden.', 'Spaltentitel generieren', 1, NOW(), NOW(), 1, 1);

-- Security: role 1 may do everything (sysadminrolle), role 2 is the ordinary user.
INSERT INTO rolle (rollenr, bezeichnung, beschreibung, sysadminrolle, mandantnr, aktiv, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 'Administrator', 'Alle Rechte', 1, 1, 1, NOW(), NOW(), 1),
 (2, 'Benutzer', 'Assessments bearbeiten', 0, 1, 1, NOW(), NOW(), 1);
INSERT INTO funktionsgruppe (funktionsgruppenr, bezeichnung, beschreibung, zugehoerigkeit, mandantnr, aktiv, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 'Administration', 'Systemverwaltung', 'ISI', 1, 1, NOW(), NOW(), 1),
 (2, 'Assessment', 'Assessments und Kontrollen', 'Linie', 1, 1, NOW(), NOW(), 1);
INSERT INTO funktionsgruppe_rolle (Funktionsgrupperollenr, funktionsgruppenr, rollenr, mandantnr, aktiv, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 1, 1, 1, 1, NOW(), NOW(), 1), (2, 2, 2, 1, 1, NOW(), NOW(), 1);
INSERT INTO mitarbeiter_funktionsgruppe (mitarbeiter_funktionsgruppenr, mitarbeiternr, funktionsgruppenr, aktiv, mandantnr, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 1, 1, 1, 1, NOW(), NOW(), 1), (2, 1, 2, 1, 1, NOW(), NOW(), 1), (3, 2, 2, 1, 1, NOW(), NOW(), 1),
 (4, 3, 1, 1, 1, NOW(), NOW(), 1), (5, 4, 2, 1, 1, NOW(), NOW(), 1);

-- Admin menu. One root (ParentID 0); a double-click on a row opens the editor that KeyFields names:
--   KeyFields = editor form [;key column(s)], Domaintable = its table, or for frmVerbindungEditor
--   "left,right,bottom" (the link table's columns are named after column 0 of the left and right
--   tables); ftop/fleft/fwidth/fheight = position and size of the editor window.
INSERT INTO sysadminfunktion (sysadminfnktnr, bezeichnung, ParentID, Sort, ImageIndex, ImageIndexOpen, ftop, fleft, fwidth, fheight,
  beschreibung, mandantnr, sprache, aktiv, erstellt_am, mutiert_am, mutierer, Domaintable, KeyFields) VALUES
 (1, 'System-Administration', 0, 1, 1, 2, 0, 0, 0, 0, '', 1, 1, 1, NOW(), NOW(), 1, '', ''),
 (2, 'Stammdaten', 1, 2, 1, 2, 0, 0, 0, 0, '', 1, 1, 1, NOW(), NOW(), 1, '', ''),
 (3, 'Mitarbeiter', 2, 3, 3, 3, 20, 20, 800, 500, '', 1, 1, 1, NOW(), NOW(), 1, 'mitarbeiter', 'frmDomainEditor;mitarbeiternr'),
 (4, 'Verantwortung', 2, 4, 3, 3, 20, 20, 800, 500, '', 1, 1, 1, NOW(), NOW(), 1, 'Verantwortung', 'frmDomainEditor;VerantwortungNr'),
 (5, 'Verantwortung ISI', 2, 5, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'VerantwortungIsi', 'frmDomainEditor;VerantwortungISINr'),
 (6, 'Periodizität', 2, 6, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'Periodizitaet', 'frmDomainEditor;PeriodizitaetNr'),
 (7, 'Priorität', 2, 7, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'Prioritaet', 'frmDomainEditor;Prioritaetnr'),
 (8, 'Zeitpunkt', 2, 8, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'Zeitpunkt', 'frmDomainEditor;Zeitpunktnr'),
 (9, 'Terminierung', 2, 9, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'Terminierung', 'frmDomainEditor;ID'),
 (10, 'Meldungstexte', 2, 10, 3, 3, 20, 20, 800, 500, '', 1, 1, 1, NOW(), NOW(), 1, 'meldungstexte', 'frmDomainEditor;meldungstextnr,sprache'),
 (11, 'Spaltentitel', 2, 11, 3, 3, 20, 20, 900, 500, '', 1, 1, 1, NOW(), NOW(), 1, 'spalten', 'frmDomainEditor;eintragnr'),
 (12, 'Auswertungen', 2, 12, 3, 3, 20, 20, 900, 500, '', 1, 1, 1, NOW(), NOW(), 1, 'Auswertung', 'frmDomainEditor;AuswertungNr'),
 (13, 'Schlüsseltabelle', 2, 13, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'key_tabelle', 'frmDomainEditorExtTables;keynr'),
 (14, 'Berechtigungen', 1, 14, 1, 2, 0, 0, 0, 0, '', 1, 1, 1, NOW(), NOW(), 1, '', ''),
 (15, 'Rollen', 14, 15, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'rolle', 'frmDomainEditor;rollenr'),
 (16, 'Funktionsgruppen', 14, 16, 3, 3, 20, 20, 700, 400, '', 1, 1, 1, NOW(), NOW(), 1, 'funktionsgruppe', 'frmDomainEditor;funktionsgruppenr'),
 (17, 'Mitarbeiter - Funktionsgruppen', 14, 17, 3, 3, 20, 20, 1000, 650, '', 1, 1, 1, NOW(), NOW(), 1,
  'mitarbeiter,funktionsgruppe,mitarbeiter_funktionsgruppe', 'frmVerbindungEditor;mitarbeiternr,funktionsgruppenr'),
 (18, 'Funktionsgruppen - Rollen', 14, 18, 3, 3, 20, 20, 1000, 650, '', 1, 1, 1, NOW(), NOW(), 1,
  'funktionsgruppe,rolle,funktionsgruppe_rolle', 'frmVerbindungEditor;funktionsgruppenr,rollenr'),
 (19, 'Rollen - Menü', 14, 19, 3, 3, 20, 20, 1000, 650, '', 1, 1, 1, NOW(), NOW(), 1,
  'rolle,sysadminfunktion,rolle_sysadminfunktion', 'frmVerbindungEditor;rollenr,sysadminfnktnr'),
 (20, 'Rollen - Sicherheitsobjekte', 14, 20, 3, 3, 20, 20, 1000, 650, '', 1, 1, 1, NOW(), NOW(), 1,
  'rolle,SecurityObject,Rolle_SecurityObject', 'frmVerbindungEditor;rollenr,securityobjectnr'),
 (21, 'Tooltips', 1, 21, 3, 3, 20, 20, 500, 300, '', 1, 1, 1, NOW(), NOW(), 1, 'ToolTip', 'FrmToolTipEditor'),
 (22, 'FINMA-Kategorien', 1, 22, 3, 3, 20, 20, 900, 680, '', 1, 1, 1, NOW(), NOW(), 1, 'Kategorie', 'frmKategorie');
INSERT INTO rolle_sysadminfunktion (rolle_sysadminfnktnr, aktiv, erstellt_am, mutiert_am, mutierer, sysadminfnktnr, rollenr, mandant)
SELECT sysadminfnktnr, 1, NOW(), NOW(), 1, sysadminfnktnr, 1, 1 FROM sysadminfunktion;

-- Column titles of a few grids (tabelle = grid key, tabellenspalte = result column, spalte = title).
INSERT INTO spalten (eintragnr, tabelle, tabellenspalte, spalte, Readonly, alsHacken, Breite, Reihenfolge, tiptext, aktiv, erstellt_am, mutiert_am, mutierer, mandantnr, NumberFormat) VALUES
 (1, 'mitarbeiter', 'mitarbeiternr', 'Nr.', 1, 0, 50, 1, 'Mitarbeiternummer', 1, NOW(), NOW(), 1, 1, ''),
 (2, 'mitarbeiter', 'name', 'Name', 0, 0, 120, 2, 'Nachname', 1, NOW(), NOW(), 1, 1, ''),
 (3, 'mitarbeiter', 'vorname', 'Vorname', 0, 0, 120, 3, 'Vorname', 1, NOW(), NOW(), 1, 1, ''),
 (4, 'mitarbeiter', 'tgnummer', 'TG-Nummer', 0, 0, 80, 4, 'Anmeldename', 1, NOW(), NOW(), 1, 1, ''),
 (5, 'mitarbeiter', 'aktiv', 'Aktiv', 0, 1, 50, 5, 'Aktiver Mitarbeiter', 1, NOW(), NOW(), 1, 1, ''),
 (6, 'Pruefschritt', 'Pruefschrittnr', 'Nr.', 1, 0, 50, 1, 'Assessment-Nummer', 1, NOW(), NOW(), 1, 1, ''),
 (7, 'Pruefschritt', 'Bezeichnung', 'Bezeichnung', 1, 0, 250, 2, 'Bezeichnung des Assessment-Plans', 1, NOW(), NOW(), 1, 1, ''),
 (8, 'Pruefschritt', 'Termin', 'Termin', 1, 0, 80, 3, 'Fälligkeit', 1, NOW(), NOW(), 1, 1, 'dd.MM.yyyy'),
 (9, 'Dokument', 'Bezeichnung', 'Bezeichnung', 1, 0, 200, 1, 'Bezeichnung des Dokuments', 1, NOW(), NOW(), 1, 1, ''),
 (10, 'Dokument', 'Filename', 'Datei', 1, 0, 200, 2, 'Dateiname', 1, NOW(), NOW(), 1, 1, ''),
 (11, 'Dokument', 'Aktiv', 'Aktiv', 1, 1, 50, 3, 'Aktives Dokument', 1, NOW(), NOW(), 1, 1, '');

-- FINMA categories (Stammdaten › FINMA-Definitionen, admin menu "FINMA-Kategorien"): Beschreibung = structure number.
INSERT INTO Kategorie (Kategorienr, parentid, Bezeichnung, Beschreibung, Beschreibung_Lang, aktiv, erstellt_am, mutiert_am, mutierer) VALUES
 (1, 0, 'Governance', '1', 'Organisation und Verantwortlichkeiten', 1, NOW(), NOW(), 1),
 (2, 1, 'Interne Kontrolle', '1.1', 'Internes Kontrollsystem', 1, NOW(), NOW(), 1),
 (3, 0, 'Informatik', '2', 'Informations- und Kommunikationstechnik', 1, NOW(), NOW(), 1);

INSERT INTO ToolTip (ToolTipNr, FormularName, ControlName, ToolTip, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Allgemein', 'TSBtnQuit', 'Fenster schliessen', 1, NOW(), NOW(), 1);

-- One requirement (Vorgabe) with an entry and a definition: the Vorgaben window selects the first root node.
INSERT INTO Vorgabe VALUES
 (1, 0, 'ISMS', 'Informationssicherheit', '1', 'ISMS', '', '', 1, NOW(), NOW(), 1, '2099-12-31'),
 (2, 1, 'Zugriffe', 'Zugriffsschutz', '1.1', 'Zugriffe', '', '', 1, NOW(), NOW(), 1, '2099-12-31');
INSERT INTO VorgabeDefinition VALUES
 (1, 2, 'Berechtigungen prüfen', 'Berechtigungen werden jährlich geprüft.', '', '2099-12-31', 1, NOW(), NOW(), 1);

-- Key counters (sp_get_dbkey): one per table, above the seeded keys. Vorgabe and VorgabeDefinition get
-- separate ranges.
INSERT INTO key_tabelle (beschreibung, key_wert, mandantnr, aktiv, erstellt_am, mutiert_am, mutierer)
SELECT TABLE_NAME, IF(TABLE_NAME = 'vorgabedefinition', 1000, 100), 1, 1, NOW(), NOW(), 1
FROM information_schema.TABLES WHERE TABLE_SCHEMA = DATABASE();
