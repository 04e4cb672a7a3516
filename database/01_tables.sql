-- Tables: one per generated DB class (DB/ folders of 001, 002, 003), columns in the order of the
-- classes' parameters, then the tables the code reads without a class.
-- Massnahme keys start above the Pruefschritt keys: notes, history and documents of both share one key column.
SET NAMES utf8mb4;

CREATE TABLE `Application` (
  `applikationsnr` INT NOT NULL,
  `version` VARCHAR(4),
  `showlogin` TINYINT(1),
  `mandantnr` INT,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  `tmp_filepath` VARCHAR(255),
  PRIMARY KEY (`applikationsnr`)
);
CREATE TABLE `Definition_Massnahmeplan` (
  `Definition_MassnahmeplanNr` INT NOT NULL AUTO_INCREMENT,
  `DefinitionNr` INT,
  `MassnahmeplanNr` INT,
  `Gueltig_Bis` DATETIME,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Definition_MassnahmeplanNr`)
);
CREATE TABLE `Definition_Pruefplan` (
  `Definition_PruefplanNr` INT NOT NULL AUTO_INCREMENT,
  `DefinitionNr` INT,
  `PruefplanNr` INT,
  `Gueltig_Bis` DATETIME,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Definition_PruefplanNr`)
);
CREATE TABLE `Finma_Definition` (
  `FinmaDefinitionNr` INT NOT NULL,
  `ParentID` INT,
  `FinmaRS` VARCHAR(50),
  `ISO` VARCHAR(50),
  `Ref_Kontrolle` VARCHAR(50),
  `Kurzbeschreibung` VARCHAR(255),
  `Kategorie` INT,
  `Normaltive_Vorlage` INT,
  `Grundsatz_Finma` VARCHAR(1024),
  `Unterpunkt_FINMA_RS` VARCHAR(1024),
  `Definition` TEXT,
  `Ergänzungen` TEXT,
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `aktiv` TINYINT(1),
  PRIMARY KEY (`FinmaDefinitionNr`)
);
CREATE TABLE `funktionsgruppe` (
  `funktionsgruppenr` INT NOT NULL,
  `bezeichnung` VARCHAR(50),
  `beschreibung` VARCHAR(50),
  `zugehoerigkeit` VARCHAR(255),
  `mandantnr` INT,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`funktionsgruppenr`)
);
CREATE TABLE `funktionsgruppe_rolle` (
  `Funktionsgrupperollenr` INT NOT NULL,
  `funktionsgruppenr` INT,
  `rollenr` INT,
  `mandantnr` INT,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`Funktionsgrupperollenr`)
);
CREATE TABLE `Kategorie` (
  `Kategorienr` INT NOT NULL,
  `parentid` INT,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(50),
  `Beschreibung_Lang` VARCHAR(1024),
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`Kategorienr`)
);
CREATE TABLE `key_tabelle` (
  `keynr` INT NOT NULL AUTO_INCREMENT,
  `beschreibung` VARCHAR(255) NOT NULL,
  `key_wert` INT NOT NULL,
  `mandantnr` INT,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`keynr`)
);
CREATE TABLE `Massnahme` (
  `MassnahmeNr` INT NOT NULL AUTO_INCREMENT,
  `Massnahmeplannr` INT,
  `StatusNr` INT,
  `MassnahmeResultat` TEXT,
  `Termin` DATETIME,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `VerantwortlichNr` INT,
  `VerantwortungIsINr` INT,
  `Aktueller_Verantwortlicher` INT,
  `Zugewiesen` DATETIME,
  PRIMARY KEY (`MassnahmeNr`)
) AUTO_INCREMENT=100001;
CREATE TABLE `Massnahmeplan` (
  `MassnahmeplanNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `PrioritaetNr` INT,
  `PeriodizitaetNr` INT,
  `ZeitpunktNr` INT,
  `Erstmals_am` DATETIME,
  `Beschreibung` TEXT,
  `Pruefgegenstand` TEXT,
  `Hilfsmittel` TEXT,
  `Massnahmen` TEXT,
  `Ergebnisse` TEXT,
  `VerantwortlichNr` INT,
  `VerantwortungISINr` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Gueltig_Bis` DATETIME,
  `TerminierungID` INT,
  PRIMARY KEY (`MassnahmeplanNr`)
);
CREATE TABLE `meldungstexte` (
  `meldungstextnr` INT NOT NULL,
  `sprache` INT NOT NULL,
  `inhalt` VARCHAR(1024),
  `Beschreibung` VARCHAR(255),
  `aktiv` TINYINT(1) NOT NULL,
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  `mandantnr` INT,
  PRIMARY KEY (`meldungstextnr`, `sprache`)
);
CREATE TABLE `mitarbeiter` (
  `mitarbeiternr` INT NOT NULL,
  `vorname` VARCHAR(50),
  `name` VARCHAR(50),
  `tgnummer` VARCHAR(50),
  `email` VARCHAR(50),
  `mandantnr` INT,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`mitarbeiternr`)
);
CREATE TABLE `mitarbeiter_funktionsgruppe` (
  `mitarbeiter_funktionsgruppenr` INT NOT NULL,
  `mitarbeiternr` INT,
  `funktionsgruppenr` INT,
  `aktiv` TINYINT(1),
  `mandantnr` INT,
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`mitarbeiter_funktionsgruppenr`)
);
CREATE TABLE `Periodizitaet` (
  `PeriodizitaetNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(50),
  `Beschreibung` VARCHAR(255),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`PeriodizitaetNr`)
);
CREATE TABLE `PruefSchrittHistory` (
  `PruefSchrittHistoryNr` INT NOT NULL,
  `PruefschrittNr` INT,
  `Eintragdatum` DATETIME,
  `Beschreibung` VARCHAR(1024),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`PruefSchrittHistoryNr`)
);
CREATE TABLE `PruefSchrittMassnahme` (
  `PruefschrittmassnahmeNr` INT NOT NULL,
  `Pruefschrittfindingnr` INT,
  `Kurzbeschreibung` VARCHAR(1024),
  `Beschreibung` TEXT,
  `MassnahmeResultat` TEXT,
  `MassnahmeStatusNr` INT,
  `Termin` DATETIME,
  `VerantwortungNr` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`PruefschrittmassnahmeNr`)
);
CREATE TABLE `PruefSchrittResultat` (
  `PruefSchrittResultatNr` INT NOT NULL,
  `PruefschrittNr` INT,
  `PruefschrittResultatStatusNr` INT,
  `Kurzbeschreibung` VARCHAR(1024),
  `Beschreibung` TEXT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Anzahl_Pruefungen` INT,
  `Findings_niedrig` INT,
  `Findings_mittel` INT,
  `Findings_hoch` INT,
  `Finding_kein` INT,
  PRIMARY KEY (`PruefSchrittResultatNr`)
);
CREATE TABLE `PruefSchrittStatus` (
  `PruefschrittStatusNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(255),
  `aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`PruefschrittStatusNr`)
);
CREATE TABLE `Pruefplan` (
  `PruefplanNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `PrioritaetNr` INT,
  `PeriodizitaetNr` INT,
  `ZeitpunktNr` INT,
  `Erstmals_am` DATETIME,
  `Beschreibung` TEXT,
  `Pruefgegenstand` TEXT,
  `Hilfsmittel` TEXT,
  `Massnahmen` TEXT,
  `Ergebnisse` TEXT,
  `VerantwortlichNr` INT,
  `VerantwortungISINr` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Gueltig_Bis` DATETIME,
  `TerminierungID` INT,
  `VerantwortungPlanNr` INT,
  `Kein_Mailversand` TINYINT(1),
  `Selbstkontrolle` TINYINT(1),
  `AssessmentType` INT,
  `Durchfuehrung_ISI` TINYINT(1),
  PRIMARY KEY (`PruefplanNr`)
);
CREATE TABLE `Pruefschritt` (
  `PruefschrittNr` INT NOT NULL AUTO_INCREMENT,
  `PruefplanNr` INT,
  `Statusnr` INT,
  `VerantwortlichNr` INT,
  `Aktueller_Verantwortlicher` INT,
  `VeramtwortungISINr` INT,
  `Termin` DATETIME,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Zugewiesen` DATETIME,
  `Assessmenttyp` INT,
  `Durchfuehrung_ISI` TINYINT(1),
  PRIMARY KEY (`PruefschrittNr`)
);
CREATE TABLE `PruefschrittFinding` (
  `PruefschrittfindingNr` INT NOT NULL,
  `Pruefschrittresultatnr` INT,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` TEXT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Wichtigkeitnr` INT,
  `Kritikalitaetnr` INT,
  `Auswirkungnr` INT,
  PRIMARY KEY (`PruefschrittfindingNr`)
);
CREATE TABLE `Pruefschrittnotiz` (
  `PruefschrittnotizNr` INT NOT NULL,
  `Pruefschrittnr` INT,
  `Notiz` TEXT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`PruefschrittnotizNr`)
);
CREATE TABLE `rolle` (
  `rollenr` INT NOT NULL,
  `bezeichnung` VARCHAR(255),
  `beschreibung` VARCHAR(255),
  `sysadminrolle` TINYINT(1),
  `mandantnr` INT,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`rollenr`)
);
CREATE TABLE `Rolle_SecurityObject` (
  `rolle_securityobjectnr` INT NOT NULL,
  `rollenr` INT,
  `securityobjectnr` INT,
  `readonly` TINYINT(1),
  `invisible` TINYINT(1),
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  `mandantnr` INT,
  PRIMARY KEY (`rolle_securityobjectnr`)
);
CREATE TABLE `rolle_sysadminfunktion` (
  `rolle_sysadminfnktnr` INT NOT NULL,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  `sysadminfnktnr` INT,
  `rollenr` INT,
  `mandant` INT,
  PRIMARY KEY (`rolle_sysadminfnktnr`)
);
CREATE TABLE `spalten` (
  `eintragnr` INT NOT NULL,
  `tabelle` VARCHAR(255),
  `tabellenspalte` VARCHAR(255),
  `spalte` VARCHAR(255),
  `Readonly` TINYINT(1) NOT NULL,
  `alsHacken` TINYINT(1) NOT NULL,
  `Breite` INT,
  `Reihenfolge` INT,
  `tiptext` VARCHAR(255),
  `aktiv` TINYINT(1) NOT NULL,
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  `mandantnr` INT,
  `NumberFormat` VARCHAR(255),
  PRIMARY KEY (`eintragnr`)
);
CREATE TABLE `sysadminfunktion` (
  `sysadminfnktnr` INT NOT NULL,
  `bezeichnung` VARCHAR(255),
  `ParentID` INT,
  `Sort` INT,
  `ImageIndex` INT,
  `ImageIndexOpen` INT,
  `ftop` INT,
  `fleft` INT,
  `fwidth` INT,
  `fheight` INT,
  `beschreibung` VARCHAR(255),
  `mandantnr` INT NOT NULL,
  `sprache` INT NOT NULL,
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  `Domaintable` VARCHAR(255),
  `KeyFields` VARCHAR(255),
  PRIMARY KEY (`sysadminfnktnr`)
);
CREATE TABLE `Terminierung` (
  `ID` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(255),
  `aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`ID`)
);
CREATE TABLE `ToolTip` (
  `ToolTipNr` INT NOT NULL,
  `FormularName` VARCHAR(50),
  `ControlName` VARCHAR(50),
  `ToolTip` VARCHAR(1024),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`ToolTipNr`)
);
CREATE TABLE `Verantwortung` (
  `VerantwortungNr` INT NOT NULL,
  `Name` VARCHAR(50),
  `Vorname` VARCHAR(255),
  `EMail` VARCHAR(255),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`VerantwortungNr`)
);
CREATE TABLE `Vorgabe` (
  `VorgabeID` INT NOT NULL,
  `ParentID` INT,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(255),
  `KapitelNr` VARCHAR(255),
  `Kapitel` VARCHAR(255),
  `Definition` VARCHAR(1024),
  `Ergaenzungen` VARCHAR(1024),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Gueltig_Bis` DATETIME,
  PRIMARY KEY (`VorgabeID`)
);
CREATE TABLE `VorgabeDefinition` (
  `VorgabeDefinitionNr` INT NOT NULL,
  `VorgabeNr` INT,
  `Bezeichnung` VARCHAR(255),
  `Definition` TEXT,
  `Bemerkungen` TEXT,
  `Gueltig_bis` DATETIME,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`VorgabeDefinitionNr`)
);
CREATE TABLE `Auswertung` (
  `AuswertungNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(50),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Report` TINYINT(1),
  `Filename` VARCHAR(255),
  `Excel_Report` TINYINT(1),
  `SQL` VARCHAR(1024),
  `SQLType` VARCHAR(50),
  `Beschreibung` VARCHAR(1024),
  `Connectionstring_Subreport` VARCHAR(255),
  `CR_Filename` VARCHAR(255),
  PRIMARY KEY (`AuswertungNr`)
);
CREATE TABLE `AuswertungAuswertungParameter` (
  `AuswertungAuswertungparameternr` INT NOT NULL,
  `Auswertungnr` INT,
  `Auswertungparameternr` INT,
  `DBfeldname` VARCHAR(255),
  `Reihenfolge` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`AuswertungAuswertungparameternr`)
);
CREATE TABLE `AuswertungGruppe` (
  `AuswertungGruppeNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(50),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Parentid` INT,
  PRIMARY KEY (`AuswertungGruppeNr`)
);
CREATE TABLE `AuswertungGruppeAuswertung` (
  `AuswertungGruppeAuswertungNr` INT NOT NULL,
  `AuswertungGruppeNr` INT,
  `AuswertungNr` INT,
  `Aktiv` TINYINT(1),
  `Erstllt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`AuswertungGruppeAuswertungNr`)
);
CREATE TABLE `AuswertungRptDatei` (
  `AuswertungDateiNr` INT NOT NULL,
  `Filename` VARCHAR(255),
  `Reportname` VARCHAR(50),
  `Reportfile` LONGBLOB,
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`AuswertungDateiNr`)
);
CREATE TABLE `Auswertungsparameter` (
  `Auswertungparameternr` INT NOT NULL,
  `Bezeichnung` VARCHAR(50),
  `Operator` VARCHAR(50),
  `Feldbezug` VARCHAR(200),
  `Wert` VARCHAR(50),
  `ParamName` VARCHAR(50),
  `ParamType` VARCHAR(50),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Auswertungparameternr`)
);
CREATE TABLE `Mitarbeiter_Auswertungsparameter` (
  `Mitarbeiter_AuswertungsparameterNr` INT NOT NULL AUTO_INCREMENT,
  `Mitarbeiternr` INT,
  `Auswertungnr` INT,
  `Beschreibung` VARCHAR(255),
  `Parameterdaten` VARCHAR(1024),
  `Titelzeile1` VARCHAR(255),
  `Titelzeile2` VARCHAR(255),
  `ParamPrint` TINYINT(1),
  `SQLWhere` VARCHAR(1024),
  PRIMARY KEY (`Mitarbeiter_AuswertungsparameterNr`)
);
CREATE TABLE `SecurityObject` (
  `SecurityObjectNr` INT NOT NULL,
  `SecurityForm` VARCHAR(50),
  `SecurityObjectType` VARCHAR(50),
  `SecurityObject` VARCHAR(50),
  `SecurityObjectItem` VARCHAR(50),
  `SecurityObjectDescriotion` VARCHAR(50),
  `Level` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Mandantnr` INT,
  PRIMARY KEY (`SecurityObjectNr`)
);
CREATE TABLE `DokumentAblageTyp` (
  `DokumentAblageTypNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Aktiv` TINYINT(1),
  `MandantNr` INT,
  PRIMARY KEY (`DokumentAblageTypNr`)
);
CREATE TABLE `DokumentAblageort` (
  `DokumentablageortNr` INT NOT NULL,
  `DokumentablagetypNr` INT,
  `DokumentNr` INT,
  `Ablageort` VARCHAR(255),
  `Beschreibung` VARCHAR(255),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Aktiv` TINYINT(1),
  `MandantNr` INT,
  PRIMARY KEY (`DokumentablageortNr`)
);
CREATE TABLE `Dokumenttyp` (
  `Dokumenttypnr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `Aktiv` TINYINT(1),
  PRIMARY KEY (`Dokumenttypnr`)
);
CREATE TABLE `SpeicherTyp` (
  `SpeicherTypNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(1024),
  `aktiv` TINYINT(1),
  `erstellt_am` DATETIME,
  `mutiert_am` DATETIME,
  `mutierer` INT,
  PRIMARY KEY (`SpeicherTypNr`)
);

-- Tables the code reads without a generated class (lookup lists of sp_get_stammdaten, inline SQL of
-- MyDocMgmt, the message queue of sp_insert_message, the reminder settings of SP_Erinnerungsmail).
-- ISI staff: VerantwortungISINr is a mitarbeiternr and must stay column 0.
CREATE TABLE `VerantwortungIsi` (
  `VerantwortungISINr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`VerantwortungISINr`)
);
CREATE TABLE `Zeitpunkt` (
  `Zeitpunktnr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(255),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Zeitpunktnr`)
);
CREATE TABLE `Prioritaet` (
  `Prioritaetnr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(255),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Prioritaetnr`)
);
-- Result texts 0..4; PruefschrittTextnr must stay column 0.
CREATE TABLE `PruefschrittResultatText` (
  `PruefschrittTextnr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`PruefschrittTextnr`)
);
CREATE TABLE `Auswirkung` (
  `Auswirkungnr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Sort` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Auswirkungnr`)
);
CREATE TABLE `Kritikalitaet` (
  `Kritikalitaetnr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Sort` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`Kritikalitaetnr`)
);
CREATE TABLE `Wichtigkeit` (
  `WichtigkeitNr` INT NOT NULL,
  `Bezeichnung` VARCHAR(255),
  `Sort` INT,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  PRIMARY KEY (`WichtigkeitNr`)
);
-- Documents of 003 (class DB.clsDokument): columns 0..14 in the order of clsDok.Add_New, column 6 the
-- file name, column 16 the content (MyDocMgmt reads and writes both by position).
CREATE TABLE `Dokument` (
  `DokumentNr` INT NOT NULL,
  `KeyValue` INT,
  `DokType` INT,
  `DokumenttypNr` INT,
  `Bezeichnung` VARCHAR(255),
  `Beschreibung` VARCHAR(1024),
  `Filename` VARCHAR(255),
  `OriginalFilename_incl_Path` VARCHAR(1024),
  `Version` VARCHAR(50),
  `Versionsdatum` DATETIME,
  `Aktiv` TINYINT(1),
  `Erstellt_am` DATETIME,
  `Mutiert_am` DATETIME,
  `Mutierer` INT,
  `SpeichertypNr` INT,
  `MandantNr` INT,
  `Dokument` LONGBLOB,
  PRIMARY KEY (`DokumentNr`)
);
-- Grid layouts (MyDocMgmt): 0 key (the profile number given), 1 mitarbeiternr, 2 text, 3 layout bytes.
CREATE TABLE `profil` (
  `profilnr` INT NOT NULL,
  `mitarbeiternr` INT,
  `bezeichnung` VARCHAR(255),
  `layout` LONGBLOB,
  PRIMARY KEY (`profilnr`)
);
-- Architecture picture of an application (MyDocMgmt): 0 key, 1 bytes.
CREATE TABLE `ApplikationArchitektur` (
  `applikationnr` INT NOT NULL,
  `architektur` LONGBLOB,
  PRIMARY KEY (`applikationnr`)
);
-- Message queue of sp_insert_message (type 1 forwarded, 3 returned after ISI review).
CREATE TABLE `Nachricht` (
  `Nachrichtnr` INT NOT NULL AUTO_INCREMENT,
  `Typ` INT,
  `Pruefschrittnr` INT,
  `Empfaenger` INT,
  `Absender` INT,
  `Notiz` VARCHAR(1024),
  `Erstellt_am` DATETIME,
  `Versendet` TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (`Nachrichtnr`)
);
-- Reminder lead times (days) per employee, SP_Erinnerungsmail: Mailtyp1 forwarded, Mailtyp2 own assessments.
CREATE TABLE `Erinnerungsmail` (
  `Mitarbeiternr` INT NOT NULL,
  `Mailtyp1` INT,
  `Mailtyp2` INT,
  `Mutiert_am` DATETIME,
  PRIMARY KEY (`Mitarbeiternr`)
);
