-- Report definitions for 002 (report selection): groups, one report of each SQL type (SP, VIEW, SQL),
-- their filter parameters, and a report template per report in AuswertungRptDatei (key = AuswertungNr).
-- The template reader writes all bytes but the last, so each stored file has one extra trailing byte.
-- SQL and VIEW texts get the form's WHERE appended (" where ..."), so they end without WHERE or ORDER BY;
-- SP reports get the WHERE text as @sqlwhere.

INSERT INTO AuswertungGruppe (AuswertungGruppeNr, Bezeichnung, Aktiv, Erstellt_am, Mutiert_am, Mutierer, Parentid) VALUES
 (1, 'Assessments', 1, NOW(), NOW(), 1, 0),
 (2, 'Pläne und Kontrollen', 1, NOW(), NOW(), 1, 0);

INSERT INTO Auswertung (AuswertungNr, Bezeichnung, Aktiv, Erstellt_am, Mutiert_am, Mutierer, Report, Filename, Excel_Report,
                        `SQL`, SQLType, Beschreibung, Connectionstring_Subreport, CR_Filename) VALUES
 (1, 'Assessments', 1, NOW(), NOW(), 1, 1, 'Assessments.frx', 1, 'rpt_pruefschritte', 'SP',
  'Assessment-Schritte mit Status, Plan, Verantwortung und Termin; dazu die Anzahl je Status', '', 'Assessments.frx'),
 (2, 'Assessment-Pläne', 1, NOW(), NOW(), 1, 1, 'Pruefplaene.frx', 1, 'select * from v_rpt_pruefplan', 'VIEW',
  'Alle Assessment-Pläne mit Periodizität, Verantwortung und Gültigkeit', '', 'Pruefplaene.frx'),
 (3, 'Kontrollen', 1, NOW(), NOW(), 1, 1, 'Kontrollen.frx', 1,
  'select m.MassnahmeNr, p.Bezeichnung as Kontrollplan, get_mitarbeitername(m.VerantwortlichNr) as Verantwortlich, m.Termin, m.MassnahmeResultat as Resultat, m.Aktiv from Massnahme m left join Massnahmeplan p on p.MassnahmeplanNr = m.Massnahmeplannr',
  'SQL', 'Kontrollen (Massnahmen) mit Plan, Verantwortung, Termin, Resultat und Aktiv', '', 'Kontrollen.frx');

INSERT INTO AuswertungGruppeAuswertung (AuswertungGruppeAuswertungNr, AuswertungGruppeNr, AuswertungNr, Aktiv, Erstllt_am, Mutiert_am, Mutierer) VALUES
 (1, 1, 1, 1, NOW(), NOW(), 1), (2, 2, 2, 1, NOW(), NOW(), 1), (3, 2, 3, 1, NOW(), NOW(), 1);

-- Feldbezug: SP_... = value-list procedure, else a ;-list of values. Two ParamTypes/DB fields: the first
-- for a value picked from the list, the second for typed text.
INSERT INTO Auswertungsparameter (Auswertungparameternr, Bezeichnung, Operator, Feldbezug, Wert, ParamName, ParamType, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 'Status', '=;<>', 'SP_Status_Liste', '', 'Status', 'Integer;Varchar', 1, NOW(), NOW(), 1),
 (2, 'Verantwortlich', '=;<>;like', 'SP_Mitarbeiter_Liste', '', 'Verantwortlich', 'Integer;Varchar', 1, NOW(), NOW(), 1),
 (3, 'Assessment-Plan', '=;<>;like', 'SP_Pruefplan_Liste', '', 'Pruefplan', 'Integer;Varchar', 1, NOW(), NOW(), 1),
 (4, 'Termin', '=;>=;<=;>;<', '', '', 'Termin', 'Datum', 1, NOW(), NOW(), 1),
 (5, 'Termin im Zeitraum', '=',
  'letzte Woche;letzter Monat;letztes Quartal;letztes Halbjahr;letztes Jahr;aktuelle Woche;aktueller Monat;aktuelles Quartal;aktuelles Halbjahr;aktuelles Jahr',
  '', 'Zeitraum', 'Datepart', 1, NOW(), NOW(), 1),
 (6, 'Aktiv', '=;<>', 'Ja;Nein', '', 'Aktiv', 'Boolean', 1, NOW(), NOW(), 1);

INSERT INTO AuswertungAuswertungParameter (AuswertungAuswertungparameternr, Auswertungnr, Auswertungparameternr, DBfeldname, Reihenfolge, Aktiv, Erstellt_am, Mutiert_am, Mutierer) VALUES
 (1, 1, 1, 'Statusnr;Status', 1, 1, NOW(), NOW(), 1),
 (2, 1, 2, 'VerantwortlichNr;Verantwortlich', 2, 1, NOW(), NOW(), 1),
 (3, 1, 3, 'PruefplanNr;Pruefplan', 3, 1, NOW(), NOW(), 1),
 (4, 1, 4, 'Termin', 4, 1, NOW(), NOW(), 1),
 (5, 1, 5, 'Termin', 5, 1, NOW(), NOW(), 1),
 (6, 1, 6, 'Aktiv', 6, 1, NOW(), NOW(), 1),
 (7, 2, 6, 'Aktiv', 1, 1, NOW(), NOW(), 1),
 (8, 3, 4, 'm.Termin', 1, 1, NOW(), NOW(), 1),
 (9, 3, 6, 'm.Aktiv', 2, 1, NOW(), NOW(), 1);

INSERT INTO AuswertungRptDatei (AuswertungDateiNr, Filename, Reportname, Reportfile, Erstellt_am, Mutiert_am, Mutierer)
SELECT a.AuswertungNr, CONCAT('Reports\\', a.Filename), a.Filename,
       CONCAT('<?xml version="1.0" encoding="utf-8"?>\n<Report ReportInfo.Name="', a.Bezeichnung,
              '"><Dictionary/><ReportPage Name="Page1"><DataBand Name="Data1" DataSource="Daten"/></ReportPage></Report>\n', x'00'),
       NOW(), NOW(), 1
FROM Auswertung a WHERE a.AuswertungNr IN (1, 2, 3);

-- Key counters above the seeded keys, for rows added later through sp_get_dbkey.
INSERT INTO key_tabelle (beschreibung, key_wert, aktiv, erstellt_am, mutiert_am, mutierer)
SELECT t.n, 100, 1, NOW(), NOW(), 1
FROM (SELECT 'Auswertung' AS n UNION SELECT 'AuswertungGruppe' UNION SELECT 'AuswertungGruppeAuswertung'
      UNION SELECT 'Auswertungsparameter' UNION SELECT 'AuswertungAuswertungParameter' UNION SELECT 'AuswertungRptDatei') t
WHERE NOT EXISTS (SELECT 1 FROM key_tabelle k WHERE k.beschreibung = t.n);
UPDATE key_tabelle SET key_wert = GREATEST(key_wert, 100)
WHERE beschreibung IN ('Auswertung', 'AuswertungGruppe', 'AuswertungGruppeAuswertung', 'Auswertungsparameter',
                       'AuswertungAuswertungParameter', 'AuswertungRptDatei');
