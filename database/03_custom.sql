-- Hand-written procedures and functions the program calls by name (lists, trees, actions, reports,
-- documents). Person numbers (Verantwortlich..., Aktueller_Verantwortlicher, Mutierer) are mitarbeiternr.
-- Status numbers are PruefSchrittStatus 1..N; validity icons: 0 open-ended, 1 inactive, 2 expired,
-- 3 ends before 31.12.2099.

DELIMITER //

-- ---------------------------------------------------------------------------------------- helpers
CREATE OR REPLACE FUNCTION get_mitarbeitername(nr INT) RETURNS VARCHAR(255) READS SQL DATA
RETURN COALESCE((SELECT TRIM(CONCAT(COALESCE(m.name, ''), ' ', COALESCE(m.vorname, ''))) FROM mitarbeiter m WHERE m.mitarbeiternr = nr),
                (SELECT TRIM(CONCAT(COALESCE(v.Name, ''), ' ', COALESCE(v.Vorname, ''))) FROM Verantwortung v WHERE v.VerantwortungNr = nr), '')//

CREATE OR REPLACE FUNCTION get_gueltigicon(aktiv INT, bis DATETIME) RETURNS INT NO SQL
RETURN CASE WHEN COALESCE(aktiv, 0) = 0 THEN 1 WHEN bis < NOW() THEN 2 WHEN bis < '2099-12-31' THEN 3 ELSE 0 END//

-- Period date of a plan's entry number n (0 = first): Erstmals_am (else today) plus n periods, the period
-- taken from the Periodizitaet text; NULL when a one-off plan already has its entry.
CREATE OR REPLACE FUNCTION get_periodendatum(periodizitaetnr INT, erstmals DATETIME, n INT) RETURNS DATETIME READS SQL DATA
BEGIN
  DECLARE p VARCHAR(50) DEFAULT LOWER(COALESCE((SELECT z.Bezeichnung FROM Periodizitaet z WHERE z.PeriodizitaetNr = periodizitaetnr), ''));
  DECLARE m INT DEFAULT CASE WHEN p LIKE '%halbj%' THEN 6 WHEN p LIKE '%quartal%' THEN 3 WHEN p LIKE '%monat%' THEN 1
                             WHEN p LIKE '%j_hrlich%' OR p LIKE '%jaehrlich%' THEN 12 ELSE 0 END;
  RETURN IF(n > 0 AND m = 0, NULL, COALESCE(erstmals, CURDATE()) + INTERVAL m * n MONTH);
END//

-- Due date for a period date after the plan's Terminierung (end of month, quarter or year; else the date).
CREATE OR REPLACE FUNCTION get_termin(terminierungid INT, d DATETIME) RETURNS DATETIME READS SQL DATA
BEGIN
  DECLARE t VARCHAR(255) DEFAULT LOWER(COALESCE((SELECT z.Bezeichnung FROM Terminierung z WHERE z.ID = terminierungid), ''));
  RETURN CASE WHEN t LIKE '%monat%' THEN LAST_DAY(d)
              WHEN t LIKE '%quartal%' THEN LAST_DAY(MAKEDATE(YEAR(d), 1) + INTERVAL QUARTER(d) * 3 - 1 MONTH)
              WHEN t LIKE '%jahr%' THEN MAKEDATE(YEAR(d), 1) + INTERVAL 1 YEAR - INTERVAL 1 DAY
              ELSE d END;
END//

-- The report form builds its WHERE text in T-SQL: convert(datetime,'dd.mm.yyyy hh:mm:ss',104),
-- dbo.get_dateperiode(...) and maybe [names]. This turns it into MariaDB text.
CREATE OR REPLACE FUNCTION get_sqlwhere(w VARCHAR(4096)) RETURNS VARCHAR(4096) NO SQL
RETURN REGEXP_REPLACE(REGEXP_REPLACE(REGEXP_REPLACE(COALESCE(w, ''),
         '(?i)convert\\s*\\(\\s*datetime\\s*,\\s*(\'[^\']*\')\\s*,\\s*104\\s*\\)', 'STR_TO_DATE(\\1,\'%d.%m.%Y %H:%i:%s\')'),
         '(?i)\\bdbo\\.', ''), '\\[([^\\]]*)\\]', '`\\1`')//

-- Start (isStart = 1) or last second (isStart = 0) of LastWeek, LastMonth, LastQuarter, LastHalfYear,
-- LastYear, ActWeek, ActMonth, ActQuarter, ActHalfYear, ActYear; weeks start on Monday.
CREATE OR REPLACE FUNCTION get_dateperiode(periode VARCHAR(20), isStart INT) RETURNS DATETIME NO SQL
BEGIN
  DECLARE p VARCHAR(20) DEFAULT LOWER(periode);
  DECLARE d DATE DEFAULT CURDATE();
  DECLARE s DATETIME;
  DECLARE n INT;
  IF p LIKE '%week' THEN SET s = d - INTERVAL WEEKDAY(d) DAY, n = 0;
  ELSEIF p LIKE '%month' THEN SET s = d - INTERVAL DAY(d) - 1 DAY, n = 1;
  ELSEIF p LIKE '%quarter' THEN SET s = MAKEDATE(YEAR(d), 1) + INTERVAL (QUARTER(d) - 1) * 3 MONTH, n = 3;
  ELSEIF p LIKE '%halfyear' THEN SET s = MAKEDATE(YEAR(d), 1) + INTERVAL IF(MONTH(d) > 6, 6, 0) MONTH, n = 6;
  ELSEIF p LIKE '%year' THEN SET s = MAKEDATE(YEAR(d), 1), n = 12;
  ELSE RETURN NULL;
  END IF;
  IF p LIKE 'last%' THEN SET s = IF(n = 0, s - INTERVAL 7 DAY, s - INTERVAL n MONTH); END IF;
  RETURN IF(isStart = 1, s, IF(n = 0, s + INTERVAL 7 DAY, s + INTERVAL n MONTH) - INTERVAL 1 SECOND);
END//

DELIMITER ;

-- One layout for the step grids (sp_get_pruefschritt, sp_get_pruefschritt_massnahmen, sp_get_isi_uebersicht).
CREATE OR REPLACE VIEW v_pruefschritt AS
SELECT COALESCE(s.Statusnr, 1) AS Pruefschrittstatusnr, s.PruefschrittNr AS Pruefschrittnr, s.PruefplanNr AS Pruefplannr,
       s.Aktueller_Verantwortlicher AS Aktuelle_Verantwortungnr, s.VerantwortlichNr AS Verantwortungnr,
       COALESCE(p.Bezeichnung, '') AS Bezeichnung, COALESCE(p.Beschreibung, '') AS Beschreibung,
       COALESCE(p.Pruefgegenstand, '') AS Pruefgegenstand, COALESCE(p.Massnahmen, '') AS Massnahmen,
       COALESCE(p.Ergebnisse, '') AS Ergebnisse, COALESCE(p.Hilfsmittel, '') AS Hilfsmittel,
       get_mitarbeitername(s.VerantwortlichNr) AS Hauptverantwortung, get_mitarbeitername(p.VerantwortungPlanNr) AS VerantwortungPlan,
       get_mitarbeitername(s.Aktueller_Verantwortlicher) AS aktuell_verantwortlich,
       get_mitarbeitername(s.VeramtwortungISINr) AS Verantwortung_isi,
       s.Zugewiesen, s.Termin, s.Erstellt_am AS erstellt_am, s.Mutiert_am AS mutiert_am, get_mitarbeitername(s.Mutierer) AS mutierer
FROM Pruefschritt s LEFT JOIN Pruefplan p ON p.PruefplanNr = s.PruefplanNr
WHERE s.Aktiv = 1;

-- Report data: steps (SP report) and plans (VIEW report).
CREATE OR REPLACE VIEW v_rpt_pruefschritt AS
SELECT s.PruefschrittNr AS Pruefschrittnr, s.Statusnr, COALESCE(st.Bezeichnung, '') AS Status, s.PruefplanNr,
       COALESCE(p.Bezeichnung, '') AS Pruefplan, s.VerantwortlichNr, get_mitarbeitername(s.VerantwortlichNr) AS Verantwortlich,
       get_mitarbeitername(s.Aktueller_Verantwortlicher) AS In_Bearbeitung_bei, s.Termin, s.Zugewiesen, s.Aktiv
FROM Pruefschritt s LEFT JOIN Pruefplan p ON p.PruefplanNr = s.PruefplanNr
LEFT JOIN PruefSchrittStatus st ON st.PruefschrittStatusNr = s.Statusnr;

CREATE OR REPLACE VIEW v_rpt_pruefplan AS
SELECT p.PruefplanNr, COALESCE(p.Bezeichnung, '') AS Bezeichnung, COALESCE(z.Bezeichnung, '') AS Periodizitaet,
       get_mitarbeitername(p.VerantwortlichNr) AS Verantwortlich, get_mitarbeitername(p.VerantwortungISINr) AS Kontrolle,
       p.Erstmals_am, p.Gueltig_Bis, p.Aktiv
FROM Pruefplan p LEFT JOIN Periodizitaet z ON z.PeriodizitaetNr = p.PeriodizitaetNr;

DELIMITER //

-- ---------------------------------------------------------------------------- steps and measures
CREATE OR REPLACE PROCEDURE sp_get_pruefschritt(IN manr INT)
SELECT v.*, CAST(NULL AS INT) AS Pruefschrittfindingnr, CAST(NULL AS INT) AS PruefschrittmassnahmeNr
FROM v_pruefschritt v JOIN Pruefschritt s ON s.PruefschrittNr = v.Pruefschrittnr
WHERE manr IN (s.VerantwortlichNr, s.Aktueller_Verantwortlicher, s.VeramtwortungISINr)
ORDER BY v.Termin, v.Pruefschrittnr//

-- ISI overview: all steps of one status (the node id of sp_get_Isi_Struktur); 0 = all.
CREATE OR REPLACE PROCEDURE sp_get_isi_uebersicht(IN `key` INT)
SELECT v.*, CAST(NULL AS INT) AS Pruefschrittfindingnr, CAST(NULL AS INT) AS PruefschrittmassnahmeNr
FROM v_pruefschritt v WHERE COALESCE(`key`, 0) IN (0, v.Pruefschrittstatusnr)
ORDER BY v.Termin, v.Pruefschrittnr//

-- Measures of findings by category: 0 open, 1 done (result entered), 2 overdue (no result, date passed).
CREATE OR REPLACE PROCEDURE sp_get_pruefschritt_massnahmen(IN manr INT, IN typ INT)
SELECT v.*, f.PruefschrittfindingNr AS Pruefschrittfindingnr, m.PruefschrittmassnahmeNr
FROM PruefSchrittMassnahme m JOIN PruefschrittFinding f ON f.PruefschrittfindingNr = m.Pruefschrittfindingnr
JOIN PruefSchrittResultat r ON r.PruefSchrittResultatNr = f.Pruefschrittresultatnr
JOIN v_pruefschritt v ON v.Pruefschrittnr = r.PruefschrittNr
WHERE m.Aktiv = 1 AND m.VerantwortungNr = manr
  AND CASE WHEN COALESCE(m.MassnahmeResultat, '') <> '' THEN 1 WHEN m.Termin < CURDATE() THEN 2 ELSE 0 END = typ
ORDER BY m.Termin, m.PruefschrittmassnahmeNr//

CREATE OR REPLACE PROCEDURE sp_get_massnahme_tree(IN ma INT, OUT node1 VARCHAR(255), OUT node2 VARCHAR(255), OUT node3 VARCHAR(255))
BEGIN
  DECLARE n0, n1, n2 INT;
  SELECT COUNT(CASE WHEN k = 0 THEN 1 END), COUNT(CASE WHEN k = 1 THEN 1 END), COUNT(CASE WHEN k = 2 THEN 1 END) INTO n0, n1, n2
  FROM (SELECT CASE WHEN COALESCE(m.MassnahmeResultat, '') <> '' THEN 1 WHEN m.Termin < CURDATE() THEN 2 ELSE 0 END AS k
        FROM PruefSchrittMassnahme m JOIN PruefschrittFinding f ON f.PruefschrittfindingNr = m.Pruefschrittfindingnr
        JOIN PruefSchrittResultat r ON r.PruefSchrittResultatNr = f.Pruefschrittresultatnr
        JOIN Pruefschritt s ON s.PruefschrittNr = r.PruefschrittNr AND s.Aktiv = 1
        WHERE m.Aktiv = 1 AND m.VerantwortungNr = ma) x;
  SET node1 = CONCAT('Offene Massnahmen (', n0, ')'), node2 = CONCAT('Erledigte Massnahmen (', n1, ')'),
      node3 = CONCAT('Überfällige Massnahmen (', n2, ')');
END//

CREATE OR REPLACE PROCEDURE sp_get_pruefschritthistory(IN `key` INT)
SELECT h.PruefSchrittHistoryNr, h.Eintragdatum, COALESCE(h.Beschreibung, '') AS Beschreibung, get_mitarbeitername(h.Mutierer) AS Mutierer
FROM PruefSchrittHistory h WHERE h.PruefschrittNr = `key` AND h.Aktiv = 1
ORDER BY h.Eintragdatum DESC, h.PruefSchrittHistoryNr DESC//

CREATE OR REPLACE PROCEDURE sp_get_pruefschrittNotiz(IN `key` INT)
SELECT n.PruefschrittnotizNr, COALESCE(n.Notiz, '') AS Notiz, n.Erstellt_am, get_mitarbeitername(n.Mutierer) AS Mutierer
FROM Pruefschrittnotiz n WHERE n.Pruefschrittnr = `key` AND n.Aktiv = 1
ORDER BY n.Erstellt_am DESC, n.PruefschrittnotizNr DESC//

CREATE OR REPLACE PROCEDURE sp_get_PruefschrittFinding(IN `key` INT)
SELECT f.Auswirkungnr, f.Kritikalitaetnr AS kritikalitaetnr, f.Wichtigkeitnr AS wichtigkeitnr, f.PruefschrittfindingNr AS Pruefschrittfindingnr,
       f.Pruefschrittresultatnr, COALESCE(f.Bezeichnung, '') AS Bezeichnung, COALESCE(f.Beschreibung, '') AS Beschreibung,
       f.Erstellt_am, f.Mutiert_am, get_mitarbeitername(f.Mutierer) AS Mutierer
FROM PruefschrittFinding f WHERE f.Pruefschrittresultatnr = `key` AND f.Aktiv = 1
ORDER BY f.PruefschrittfindingNr//

CREATE OR REPLACE PROCEDURE sp_get_PruefschrittMassnahme(IN `key` INT)
SELECT m.PruefschrittmassnahmeNr, m.Pruefschrittfindingnr, COALESCE(m.Kurzbeschreibung, '') AS Kurzbeschreibung,
       COALESCE(m.Beschreibung, '') AS Beschreibung, COALESCE(m.MassnahmeResultat, '') AS MassnahmeResultat, m.Termin,
       m.VerantwortungNr AS Verantwortungnr, get_mitarbeitername(m.VerantwortungNr) AS Verantwortung,
       m.Erstellt_am, m.Mutiert_am, get_mitarbeitername(m.Mutierer) AS Mutierer
FROM PruefSchrittMassnahme m WHERE m.Pruefschrittfindingnr = `key` AND m.Aktiv = 1
ORDER BY m.PruefschrittmassnahmeNr//

-- Definitions (and their Vorgabe) linked to a plan.
CREATE OR REPLACE PROCEDURE sp_get_vorgabedaten(IN `key` INT)
SELECT TRIM(CONCAT(COALESCE(v.KapitelNr, ''), ' ', COALESCE(v.Kapitel, ''))) AS Struktur, COALESCE(d.Bezeichnung, '') AS Bezeichnung,
       COALESCE(d.Definition, '') AS Definition, COALESCE(d.Bemerkungen, '') AS Bemerkungen, d.VorgabeDefinitionNr, dp.Gueltig_Bis
FROM Definition_Pruefplan dp JOIN VorgabeDefinition d ON d.VorgabeDefinitionNr = dp.DefinitionNr
LEFT JOIN Vorgabe v ON v.VorgabeID = d.VorgabeNr
WHERE dp.PruefplanNr = `key` AND dp.Aktiv = 1
ORDER BY v.KapitelNr, d.Bezeichnung//

CREATE OR REPLACE PROCEDURE sp_get_massnahmen(IN manr INT)
SELECT COALESCE(m.StatusNr, 1) AS StatusNr, m.MassnahmeNr AS Massnahmenr, m.MassnahmeNr AS PruefschrittNr, m.Massnahmeplannr,
       COALESCE(p.Bezeichnung, '') AS Bezeichnung, COALESCE(p.Beschreibung, '') AS Beschreibung,
       COALESCE(p.Pruefgegenstand, '') AS Pruefgegenstand, COALESCE(p.Massnahmen, '') AS Massnahmen,
       COALESCE(p.Ergebnisse, '') AS Ergebnisse, COALESCE(p.Hilfsmittel, '') AS Hilfsmittel,
       get_mitarbeitername(m.VerantwortlichNr) AS Hauptverantwortung, get_mitarbeitername(m.Aktueller_Verantwortlicher) AS aktuell_verantwortlich,
       get_mitarbeitername(m.VerantwortungIsINr) AS Verantwortung_isi, m.Aktueller_Verantwortlicher AS Aktuelle_Verantwortungnr,
       m.VerantwortlichNr AS Verantwortungnr, m.Zugewiesen, m.Termin, m.Erstellt_am AS erstellt_am, m.Mutiert_am AS mutiert_am,
       get_mitarbeitername(m.Mutierer) AS mutierer
FROM Massnahme m LEFT JOIN Massnahmeplan p ON p.MassnahmeplanNr = m.Massnahmeplannr
WHERE m.Aktiv = 1 AND manr IN (m.VerantwortlichNr, m.Aktueller_Verantwortlicher, m.VerantwortungIsINr)
ORDER BY m.Termin, m.MassnahmeNr//

-- Queue a notification (type 1 forwarded/assigned, 3 returned after ISI review).
CREATE OR REPLACE PROCEDURE sp_insert_message(IN type INT, IN pruefschrittnr INT, IN empfaenger INT, IN absender INT, IN Notiz VARCHAR(1024))
INSERT INTO Nachricht (Typ, Pruefschrittnr, Empfaenger, Absender, Notiz, Erstellt_am, Versendet)
VALUES (type, pruefschrittnr, empfaenger, absender, COALESCE(Notiz, ''), NOW(), 0)//

-- ------------------------------------------------------------------------------------------ plans
CREATE OR REPLACE PROCEDURE sp_get_pruefplan(IN `key` INT, IN Searchstring VARCHAR(255))
SELECT get_gueltigicon(p.Aktiv, p.Gueltig_Bis) AS Icon, p.PruefplanNr, COALESCE(p.Bezeichnung, '') AS Bezeichnung,
       COALESCE(p.Beschreibung, '') AS Beschreibung, COALESCE(p.Pruefgegenstand, '') AS Pruefgegenstand,
       COALESCE(pe.Bezeichnung, '') AS Periodizitaet, COALESCE(pr.Bezeichnung, '') AS Prioritaet, COALESCE(z.Bezeichnung, '') AS Zeitpunkt,
       get_mitarbeitername(p.VerantwortlichNr) AS Verantwortung, get_mitarbeitername(p.VerantwortungISINr) AS Verantwortung_ISI,
       get_mitarbeitername(p.VerantwortungPlanNr) AS VerantwortungPlan, p.Gueltig_Bis AS Gueltig_bis, p.Erstmals_am,
       p.Kein_Mailversand, p.Selbstkontrolle, p.Aktiv,
       (SELECT MIN(dp.DefinitionNr) FROM Definition_Pruefplan dp WHERE dp.PruefplanNr = p.PruefplanNr AND dp.Aktiv = 1) AS VorgabeDefinitionNr
FROM Pruefplan p LEFT JOIN Periodizitaet pe ON pe.PeriodizitaetNr = p.PeriodizitaetNr
LEFT JOIN Prioritaet pr ON pr.Prioritaetnr = p.PrioritaetNr LEFT JOIN Zeitpunkt z ON z.Zeitpunktnr = p.ZeitpunktNr
WHERE COALESCE(`key`, 0) IN (0, p.PruefplanNr)
  AND (COALESCE(Searchstring, '') = '' OR CONCAT_WS(' ', p.Bezeichnung, p.Beschreibung, p.Pruefgegenstand) LIKE CONCAT('%', Searchstring, '%'))
ORDER BY p.Bezeichnung, p.PruefplanNr//

-- Column order is read by position: 0 link key .. 8 definition text.
CREATE OR REPLACE PROCEDURE sp_get_definition_pruefplan(IN pruefplannr INT)
SELECT dp.Definition_PruefplanNr, dp.DefinitionNr, dp.PruefplanNr, dp.Gueltig_Bis, dp.Aktiv, dp.Erstellt_am, dp.Mutiert_am,
       dp.Mutierer, COALESCE(d.Bezeichnung, '') AS Bezeichnung
FROM Definition_Pruefplan dp LEFT JOIN VorgabeDefinition d ON d.VorgabeDefinitionNr = dp.DefinitionNr
WHERE dp.PruefplanNr = pruefplannr ORDER BY dp.Definition_PruefplanNr//

CREATE OR REPLACE PROCEDURE sp_get_massnahmeplan(IN `key` INT, IN Searchstring VARCHAR(255))
SELECT get_gueltigicon(p.Aktiv, p.Gueltig_Bis) AS Icon, p.MassnahmeplanNr AS massnahmeplannr, COALESCE(p.Bezeichnung, '') AS Bezeichnung,
       COALESCE(p.Beschreibung, '') AS Beschreibung, COALESCE(p.Pruefgegenstand, '') AS Pruefgegenstand,
       COALESCE(pe.Bezeichnung, '') AS Periodizitaet, COALESCE(pr.Bezeichnung, '') AS Prioritaet, COALESCE(z.Bezeichnung, '') AS Zeitpunkt,
       get_mitarbeitername(p.VerantwortlichNr) AS Verantwortung, get_mitarbeitername(p.VerantwortungISINr) AS Verantwortung_ISI,
       p.Gueltig_Bis AS Gueltig_bis, p.Erstmals_am, p.Aktiv,
       (SELECT MIN(dm.DefinitionNr) FROM Definition_Massnahmeplan dm WHERE dm.MassnahmeplanNr = p.MassnahmeplanNr AND dm.Aktiv = 1) AS VorgabeDefinitionNr
FROM Massnahmeplan p LEFT JOIN Periodizitaet pe ON pe.PeriodizitaetNr = p.PeriodizitaetNr
LEFT JOIN Prioritaet pr ON pr.Prioritaetnr = p.PrioritaetNr LEFT JOIN Zeitpunkt z ON z.Zeitpunktnr = p.ZeitpunktNr
WHERE COALESCE(`key`, 0) IN (0, p.MassnahmeplanNr)
  AND (COALESCE(Searchstring, '') = '' OR CONCAT_WS(' ', p.Bezeichnung, p.Beschreibung, p.Pruefgegenstand) LIKE CONCAT('%', Searchstring, '%'))
ORDER BY p.Bezeichnung, p.MassnahmeplanNr//

CREATE OR REPLACE PROCEDURE sp_get_massnahmenplan(IN `key` INT)
CALL sp_get_massnahmeplan(`key`, '')//

CREATE OR REPLACE PROCEDURE sp_get_definition_Massnahmeplan(IN massnahmeplannr INT)
SELECT dm.Definition_MassnahmeplanNr, dm.DefinitionNr, dm.MassnahmeplanNr, dm.Gueltig_Bis, dm.Aktiv, dm.Erstellt_am, dm.Mutiert_am,
       dm.Mutierer, COALESCE(d.Bezeichnung, '') AS Bezeichnung
FROM Definition_Massnahmeplan dm LEFT JOIN VorgabeDefinition d ON d.VorgabeDefinitionNr = dm.DefinitionNr
WHERE dm.MassnahmeplanNr = massnahmeplannr ORDER BY dm.Definition_MassnahmeplanNr//

-- Creates the plan's next assessment step (status 1) for its responsible people: period date number n
-- (n = steps made so far, get_periodendatum), due after the plan's Terminierung; nothing when the plan is
-- inactive or that date is past its Gueltig_Bis or used up. Queues a message unless Kein_Mailversand.
CREATE OR REPLACE PROCEDURE generate_pruefschritt(IN pruefplannr INT, IN mitarbeiternr INT)
BEGIN
  INSERT INTO Pruefschritt (PruefplanNr, Statusnr, VerantwortlichNr, Aktueller_Verantwortlicher, VeramtwortungISINr, Termin, Aktiv,
                            Erstellt_am, Mutiert_am, Mutierer, Zugewiesen, Assessmenttyp, Durchfuehrung_ISI)
  SELECT p.PruefplanNr, 1, p.VerantwortlichNr, p.VerantwortlichNr, p.VerantwortungISINr, get_termin(p.TerminierungID, x.d), 1,
         NOW(), NOW(), mitarbeiternr, NOW(), COALESCE(p.AssessmentType, 1), COALESCE(p.Durchfuehrung_ISI, 0)
  FROM Pruefplan p JOIN (SELECT q.PruefplanNr, get_periodendatum(q.PeriodizitaetNr, q.Erstmals_am,
                                  (SELECT COUNT(*) FROM Pruefschritt s WHERE s.PruefplanNr = q.PruefplanNr)) AS d
                         FROM Pruefplan q WHERE q.PruefplanNr = pruefplannr) x ON x.PruefplanNr = p.PruefplanNr
  WHERE p.Aktiv = 1 AND x.d <= COALESCE(p.Gueltig_Bis, '2099-12-31');
  IF ROW_COUNT() > 0 AND (SELECT COALESCE(p.Kein_Mailversand, 0) FROM Pruefplan p WHERE p.PruefplanNr = pruefplannr) = 0 THEN
    CALL sp_insert_message(1, LAST_INSERT_ID(), (SELECT p.VerantwortlichNr FROM Pruefplan p WHERE p.PruefplanNr = pruefplannr), mitarbeiternr, '');
  END IF;
END//

CREATE OR REPLACE PROCEDURE generate_massnahme(IN massnahmeplannr INT, IN mitarbeiternr INT)
INSERT INTO Massnahme (Massnahmeplannr, StatusNr, MassnahmeResultat, Termin, Aktiv, Erstellt_am, Mutiert_am, Mutierer,
                       VerantwortlichNr, VerantwortungIsINr, Aktueller_Verantwortlicher, Zugewiesen)
SELECT p.MassnahmeplanNr, 1, '', get_termin(p.TerminierungID, x.d), 1, NOW(), NOW(), mitarbeiternr, p.VerantwortlichNr,
       p.VerantwortungISINr, p.VerantwortlichNr, NOW()
FROM Massnahmeplan p JOIN (SELECT q.MassnahmeplanNr, get_periodendatum(q.PeriodizitaetNr, q.Erstmals_am,
                                    (SELECT COUNT(*) FROM Massnahme m WHERE m.Massnahmeplannr = q.MassnahmeplanNr)) AS d
                           FROM Massnahmeplan q WHERE q.MassnahmeplanNr = massnahmeplannr) x ON x.MassnahmeplanNr = p.MassnahmeplanNr
WHERE p.Aktiv = 1 AND x.d <= COALESCE(p.Gueltig_Bis, '2099-12-31')//

-- ------------------------------------------------------------------------------------------ trees
-- Every tree: hidden top row (id 0, Parentid NULL), then id, Parentid (0 = root), Bezeichnung, ImageIndex,
-- ErweiterteSuche, sortkey.
CREATE OR REPLACE PROCEDURE sp_get_Isi_Struktur(IN Root VARCHAR(255))
SELECT 0 AS id, NULL AS Parentid, '' AS Bezeichnung, 0 AS ImageIndex, '' AS ErweiterteSuche, '' AS sortkey
UNION ALL
SELECT st.PruefschrittStatusNr, 0,
       CONCAT(COALESCE(st.Bezeichnung, ''), ' (', (SELECT COUNT(*) FROM Pruefschritt s WHERE s.Aktiv = 1 AND COALESCE(s.Statusnr, 1) = st.PruefschrittStatusNr), ')'),
       ROW_NUMBER() OVER (ORDER BY st.PruefschrittStatusNr) - 1, COALESCE(st.Beschreibung, ''), LPAD(st.PruefschrittStatusNr, 10, '0')
FROM PruefSchrittStatus st WHERE st.PruefschrittStatusNr <> 0
ORDER BY sortkey//

CREATE OR REPLACE PROCEDURE sp_get_finma_struktur(IN Root VARCHAR(255))
SELECT 0 AS id, NULL AS Parentid, '' AS Bezeichnung, 0 AS ImageIndex, '' AS ErweiterteSuche, '' AS sortkey
UNION ALL
SELECT k.Kategorienr, IF(p.Kategorienr IS NULL, 0, k.parentid),
       TRIM(CONCAT(COALESCE(k.Beschreibung, ''), ' ', COALESCE(k.Bezeichnung, ''))), IF(COALESCE(k.aktiv, 0) = 0, 1, 0),
       COALESCE(k.Beschreibung_Lang, ''), COALESCE(k.Beschreibung, '')
FROM Kategorie k LEFT JOIN Kategorie p ON p.Kategorienr = k.parentid AND p.Kategorienr <> 0 AND p.Kategorienr <> k.Kategorienr
WHERE k.Kategorienr <> 0
ORDER BY sortkey, id//

-- modus 0: Vorgaben matching suche ('' = all); 1: Vorgaben with definitions linked to plan suche;
-- 2: the same for measure plan suche. Ancestors are always added.
CREATE OR REPLACE PROCEDURE vorgabetree_select(IN modus INT, IN suche VARCHAR(255))
WITH RECURSIVE t (id) AS (
  SELECT v.VorgabeID FROM Vorgabe v
  WHERE CASE modus
    WHEN 1 THEN v.VorgabeID IN (SELECT d.VorgabeNr FROM VorgabeDefinition d JOIN Definition_Pruefplan dp ON dp.DefinitionNr = d.VorgabeDefinitionNr
                                WHERE dp.PruefplanNr = suche AND dp.Aktiv = 1)
    WHEN 2 THEN v.VorgabeID IN (SELECT d.VorgabeNr FROM VorgabeDefinition d JOIN Definition_Massnahmeplan dm ON dm.DefinitionNr = d.VorgabeDefinitionNr
                                WHERE dm.MassnahmeplanNr = suche AND dm.Aktiv = 1)
    ELSE COALESCE(suche, '') = '' OR CONCAT_WS(' ', v.KapitelNr, v.Kapitel, v.Bezeichnung, v.Beschreibung, v.Definition) LIKE CONCAT('%', suche, '%')
  END
  UNION
  SELECT v.ParentID FROM Vorgabe v JOIN t ON v.VorgabeID = t.id)
SELECT 0 AS id, NULL AS Parentid, '' AS Bezeichnung, 0 AS ImageIndex, '' AS ErweiterteSuche, '' AS sortkey
UNION ALL
SELECT v.VorgabeID, IF(p.VorgabeID IS NULL, 0, v.ParentID),
       COALESCE(NULLIF(TRIM(CONCAT(COALESCE(v.KapitelNr, ''), ' ', COALESCE(v.Kapitel, ''))), ''), v.Bezeichnung, ''),
       get_gueltigicon(v.Aktiv, v.Gueltig_Bis), CONCAT_WS(' ', v.Bezeichnung, v.Beschreibung, v.Definition), COALESCE(v.KapitelNr, '')
FROM Vorgabe v LEFT JOIN Vorgabe p ON p.VorgabeID = v.ParentID AND p.VorgabeID <> 0 AND p.VorgabeID <> v.VorgabeID
WHERE v.VorgabeID <> 0 AND v.VorgabeID IN (SELECT id FROM t)
ORDER BY sortkey, id//

CREATE OR REPLACE PROCEDURE sp_get_vorgabetree(IN Root VARCHAR(255)) CALL vorgabetree_select(0, Root)//
CREATE OR REPLACE PROCEDURE sp_get_vorgabetree_pruefplan(IN Root VARCHAR(255)) CALL vorgabetree_select(1, Root)//
CREATE OR REPLACE PROCEDURE sp_get_vorgabetree_massnahmeplan(IN Root VARCHAR(255)) CALL vorgabetree_select(2, Root)//

CREATE OR REPLACE PROCEDURE sp_get_Vorgaben(IN `key` INT)
SELECT get_gueltigicon(v.Aktiv, v.Gueltig_Bis) AS Icon, v.VorgabeID, v.ParentID, COALESCE(v.KapitelNr, '') AS KapitelNr,
       COALESCE(v.Kapitel, '') AS Kapitel, COALESCE(v.Bezeichnung, '') AS Bezeichnung, COALESCE(v.Beschreibung, '') AS Beschreibung,
       COALESCE(v.Definition, '') AS Definition, COALESCE(v.Ergaenzungen, '') AS Ergaenzungen, v.Gueltig_Bis, v.Aktiv,
       v.Erstellt_am, v.Mutiert_am, get_mitarbeitername(v.Mutierer) AS Mutierer
FROM Vorgabe v WHERE v.VorgabeID = `key`//

CREATE OR REPLACE PROCEDURE sp_get_VorgabeDefinitionen(IN `key` INT)
SELECT get_gueltigicon(d.Aktiv, d.Gueltig_bis) AS Icon, d.VorgabeDefinitionNr, d.VorgabeNr, COALESCE(d.Bezeichnung, '') AS Bezeichnung,
       COALESCE(d.Definition, '') AS Definition, COALESCE(d.Bemerkungen, '') AS Bemerkungen, d.Gueltig_bis, d.Aktiv,
       d.Erstellt_am, d.Mutiert_am, get_mitarbeitername(d.Mutierer) AS Mutierer
FROM VorgabeDefinition d WHERE d.VorgabeNr = `key` ORDER BY d.Bezeichnung, d.VorgabeDefinitionNr//

-- ------------------------------------------------------------------------- settings and tooltips
CREATE OR REPLACE PROCEDURE SP_Erinnerungsmail(IN fnkt INT, IN param1 INT, IN param2 INT, IN param3 INT)
IF fnkt = 2 THEN
  INSERT INTO Erinnerungsmail (Mitarbeiternr, Mailtyp1, Mailtyp2, Mutiert_am) VALUES (param1, COALESCE(param2, 0), COALESCE(param3, 0), NOW())
  ON DUPLICATE KEY UPDATE Mailtyp1 = VALUES(Mailtyp1), Mailtyp2 = VALUES(Mailtyp2), Mutiert_am = NOW();
ELSE
  SELECT COALESCE(e.Mailtyp1, 0) AS Mailtyp1, COALESCE(e.Mailtyp2, 0) AS Mailtyp2
  FROM (SELECT 1 AS x) x LEFT JOIN Erinnerungsmail e ON e.Mitarbeiternr = param1;
END IF//

CREATE OR REPLACE PROCEDURE my_tooltip_get_data()
SELECT t.* FROM ToolTip t//

-- fnkt 1: read the tooltip of form/control into the out parameters ('' when none); 2: save it.
CREATE OR REPLACE PROCEDURE sp_tooltips(IN fnkt INT, IN formname VARCHAR(50), IN controlname VARCHAR(50), IN Tooltip VARCHAR(1024),
                             IN mitarbeiternr INT, OUT outToolTipNr INT, OUT outformname VARCHAR(50),
                             OUT outcontrolname VARCHAR(50), OUT outtooltip VARCHAR(1024))
BEGIN
  DECLARE nr, e INT;
  SELECT t.ToolTipNr INTO nr FROM ToolTip t WHERE t.FormularName = formname AND t.ControlName = controlname ORDER BY t.ToolTipNr LIMIT 1;
  IF fnkt = 2 THEN
    IF nr IS NULL THEN
      CALL sp_get_dbkey('ToolTip', nr, e);
      INSERT INTO ToolTip (ToolTipNr, FormularName, ControlName, ToolTip, Aktiv, Erstellt_am, Mutiert_am, Mutierer)
      VALUES (nr, formname, controlname, COALESCE(Tooltip, ''), 1, NOW(), NOW(), mitarbeiternr);
    ELSE
      UPDATE ToolTip t SET t.ToolTip = COALESCE(Tooltip, ''), t.Aktiv = 1, t.Mutiert_am = NOW(), t.Mutierer = mitarbeiternr WHERE t.ToolTipNr = nr;
    END IF;
  END IF;
  SELECT COALESCE(nr, 0), COALESCE(formname, ''), COALESCE(controlname, ''),
         COALESCE((SELECT t.ToolTip FROM ToolTip t WHERE t.ToolTipNr = nr), '')
    INTO outToolTipNr, outformname, outcontrolname, outtooltip;
END//

-- "Spaltentitel generieren": a spalten row for every column of the table that has none yet.
CREATE OR REPLACE PROCEDURE sp_update_spalten(IN Tablename VARCHAR(255))
BEGIN
  DECLARE basis, n INT;
  SELECT GREATEST(COALESCE((SELECT MAX(s.eintragnr) FROM spalten s), 0),
                  COALESCE((SELECT MAX(k.key_wert) FROM key_tabelle k WHERE k.beschreibung = 'spalten'), 0)) INTO basis;
  INSERT INTO spalten (eintragnr, tabelle, tabellenspalte, spalte, Readonly, alsHacken, Breite, Reihenfolge, tiptext, aktiv,
                       erstellt_am, mutiert_am, mutierer, mandantnr, NumberFormat)
  SELECT basis + ROW_NUMBER() OVER (ORDER BY c.ORDINAL_POSITION), Tablename, c.COLUMN_NAME, c.COLUMN_NAME, 0,
         c.COLUMN_TYPE = 'tinyint(1)', 100, c.ORDINAL_POSITION, '', 1, NOW(), NOW(), NULL, NULL, ''
  FROM information_schema.COLUMNS c
  WHERE c.TABLE_SCHEMA = DATABASE() AND LOWER(c.TABLE_NAME) = LOWER(Tablename)
    AND NOT EXISTS (SELECT 1 FROM spalten s WHERE s.tabelle = Tablename AND s.tabellenspalte = c.COLUMN_NAME);
  SET n = ROW_COUNT();
  IF n > 0 AND EXISTS (SELECT 1 FROM key_tabelle k WHERE k.beschreibung = 'spalten') THEN
    UPDATE key_tabelle k SET k.key_wert = basis + n, k.mutiert_am = NOW() WHERE k.beschreibung = 'spalten';
  ELSEIF n > 0 THEN
    INSERT INTO key_tabelle (beschreibung, key_wert, aktiv, erstellt_am, mutiert_am) VALUES ('spalten', basis + n, 1, NOW(), NOW());
  END IF;
END//

CREATE OR REPLACE PROCEDURE my_security_check_entry(IN form VARCHAR(255), IN objecttype VARCHAR(255), IN object VARCHAR(255),
                                         IN objectitem VARCHAR(255), OUT objexists INT)
SELECT COUNT(*) INTO objexists FROM SecurityObject o
WHERE o.SecurityForm = form AND o.SecurityObjectType = objecttype AND o.SecurityObject = object
  AND COALESCE(o.SecurityObjectItem, '') = COALESCE(objectitem, '')//

-- ---------------------------------------------------------------------------------------- reports
-- Report tree: groups (auswertungnr 0) and, below them, their reports (ids 1000000 + link key; id and
-- Parentid both BIGINT, as the client relates them).
CREATE OR REPLACE PROCEDURE sp_Auswertung_Get_Auswertungen(IN mitarbeiternr INT)
SELECT 0 AS id, NULL AS Parentid, '' AS Bezeichnung, '' AS Beschreibung, 0 AS auswertungnr
UNION ALL
SELECT g.AuswertungGruppeNr, IF(p.AuswertungGruppeNr IS NULL, 0, g.Parentid), COALESCE(g.Bezeichnung, ''), '', 0
FROM AuswertungGruppe g LEFT JOIN AuswertungGruppe p ON p.AuswertungGruppeNr = g.Parentid AND p.Aktiv = 1
  AND p.AuswertungGruppeNr <> 0 AND p.AuswertungGruppeNr <> g.AuswertungGruppeNr
WHERE g.Aktiv = 1 AND g.AuswertungGruppeNr <> 0
UNION ALL
SELECT 1000000 + ga.AuswertungGruppeAuswertungNr, CAST(ga.AuswertungGruppeNr AS SIGNED), COALESCE(a.Bezeichnung, ''), COALESCE(a.Beschreibung, ''), a.AuswertungNr
FROM AuswertungGruppeAuswertung ga JOIN Auswertung a ON a.AuswertungNr = ga.AuswertungNr AND a.Aktiv = 1
JOIN AuswertungGruppe g ON g.AuswertungGruppeNr = ga.AuswertungGruppeNr AND g.Aktiv = 1 AND g.AuswertungGruppeNr <> 0
WHERE ga.Aktiv = 1
ORDER BY auswertungnr > 0, Bezeichnung//

CREATE OR REPLACE PROCEDURE sp_rpt_get_auswertungparameter(IN Auswertungnr VARCHAR(50))
SELECT COALESCE(p.Bezeichnung, '') AS Bezeichnung, COALESCE(p.Operator, '') AS Operator, COALESCE(p.Feldbezug, '') AS Feldbezug,
       COALESCE(p.ParamType, '') AS Paramtype, COALESCE(ap.DBfeldname, '') AS dbfeldname, ap.Reihenfolge
FROM AuswertungAuswertungParameter ap JOIN Auswertungsparameter p ON p.Auswertungparameternr = ap.Auswertungparameternr
WHERE ap.Auswertungnr = Auswertungnr AND ap.Aktiv = 1
ORDER BY ap.Reihenfolge, ap.AuswertungAuswertungparameternr//

CREATE OR REPLACE PROCEDURE sp_mitarbeiter_auswertungparamter_selectall(IN mitarbeiternr INT, IN Auswertungnr INT)
SELECT m.* FROM Mitarbeiter_Auswertungsparameter m
WHERE m.Mitarbeiternr = mitarbeiternr AND m.Auswertungnr = Auswertungnr
ORDER BY m.Beschreibung//

-- Runs SELECT * FROM basis with the report form's WHERE text (rewritten by get_sqlwhere).
CREATE OR REPLACE PROCEDURE rpt_select(IN basis VARCHAR(255), IN sqlwhere VARCHAR(1024), IN orderby VARCHAR(255))
BEGIN
  SET @rpt_sql = CONCAT('SELECT * FROM ', basis, IF(TRIM(COALESCE(sqlwhere, '')) = '', '', CONCAT(' WHERE ', get_sqlwhere(sqlwhere))),
                        IF(COALESCE(orderby, '') = '', '', CONCAT(' ORDER BY ', orderby)));
  PREPARE rpt_st FROM @rpt_sql;
  EXECUTE rpt_st;
  DEALLOCATE PREPARE rpt_st;
END//

-- SP report "Assessments": the steps (Daten) and, as a second table (Daten_1), the count per status.
CREATE OR REPLACE PROCEDURE rpt_pruefschritte(IN sqlwhere VARCHAR(1024))
BEGIN
  CALL rpt_select('v_rpt_pruefschritt', sqlwhere, 'Termin, Pruefschrittnr');
  CALL rpt_select(CONCAT('(SELECT Status, COUNT(*) AS Anzahl FROM v_rpt_pruefschritt',
                         IF(TRIM(COALESCE(sqlwhere, '')) = '', '', CONCAT(' WHERE ', get_sqlwhere(sqlwhere))), ' GROUP BY Status) x'), '', 'Status');
END//

-- Value lists of report parameters (Auswertungsparameter.Feldbezug); the F1 lookup hides and returns column 0.
-- KeyValue is text: the form maps typed text to it as a string (cbe.Keyvalue).
CREATE OR REPLACE PROCEDURE SP_Mitarbeiter_Liste()
SELECT CAST(m.mitarbeiternr AS CHAR) AS KeyValue, TRIM(CONCAT(COALESCE(m.name, ''), ' ', COALESCE(m.vorname, ''))) AS Bezeichnung,
       COALESCE(m.tgnummer, '') AS Searchvalue1
FROM mitarbeiter m WHERE m.aktiv = 1 ORDER BY Bezeichnung//

CREATE OR REPLACE PROCEDURE SP_Status_Liste()
SELECT CAST(s.PruefschrittStatusNr AS CHAR) AS KeyValue, COALESCE(s.Bezeichnung, '') AS Bezeichnung, COALESCE(s.Beschreibung, '') AS Searchvalue1
FROM PruefSchrittStatus s ORDER BY s.PruefschrittStatusNr//

CREATE OR REPLACE PROCEDURE SP_Pruefplan_Liste()
SELECT CAST(p.PruefplanNr AS CHAR) AS KeyValue, COALESCE(p.Bezeichnung, '') AS Bezeichnung, COALESCE(p.Pruefgegenstand, '') AS Searchvalue1
FROM Pruefplan p WHERE p.Aktiv = 1 ORDER BY Bezeichnung//

-- -------------------------------------------------------------------------------------- documents
-- DokIcon is filled in by the client.
CREATE OR REPLACE PROCEDURE sp_get_dokumente(IN keyvalue VARCHAR(255), IN doktype INT, IN mitarbeiternr INT)
SELECT 0 AS DokIcon, d.DokumentNr AS Dokumentnr, COALESCE(d.Bezeichnung, '') AS Bezeichnung, COALESCE(d.Beschreibung, '') AS Beschreibung,
       COALESCE(d.Filename, '') AS Filename, COALESCE(t.Bezeichnung, '') AS Dokumenttyp, COALESCE(d.Version, '') AS Version,
       d.Versionsdatum, d.Aktiv, d.Erstellt_am, d.Mutiert_am, get_mitarbeitername(d.Mutierer) AS Mutierer
FROM Dokument d LEFT JOIN Dokumenttyp t ON t.Dokumenttypnr = d.DokumenttypNr
WHERE d.KeyValue = TRIM(keyvalue) AND d.DokType = doktype
ORDER BY d.Bezeichnung, d.DokumentNr//

-- Documents a step inherits: its plan's (DokTypeImage 3), its plan's definitions' (2) and their Vorgaben's (1).
CREATE OR REPLACE PROCEDURE sp_get_dokumente_Pruefschritt(IN keyvalue VARCHAR(255), IN doktype INT, IN mitarbeiternr INT)
SELECT 0 AS DokIcon, d.DokType AS DokTypeImage, d.DokumentNr AS Dokumentnr, COALESCE(d.Bezeichnung, '') AS Bezeichnung,
       COALESCE(d.Beschreibung, '') AS Beschreibung, COALESCE(d.Filename, '') AS Filename, COALESCE(t.Bezeichnung, '') AS Dokumenttyp,
       COALESCE(d.Version, '') AS Version, d.Versionsdatum, d.Aktiv, d.Erstellt_am, d.Mutiert_am, get_mitarbeitername(d.Mutierer) AS Mutierer
FROM Dokument d LEFT JOIN Dokumenttyp t ON t.Dokumenttypnr = d.DokumenttypNr
JOIN Pruefschritt s ON s.PruefschrittNr = TRIM(keyvalue)
WHERE (d.DokType = 3 AND d.KeyValue = s.PruefplanNr)
   OR (d.DokType = 2 AND d.KeyValue IN (SELECT dp.DefinitionNr FROM Definition_Pruefplan dp WHERE dp.PruefplanNr = s.PruefplanNr AND dp.Aktiv = 1))
   OR (d.DokType = 1 AND d.KeyValue IN (SELECT vd.VorgabeNr FROM Definition_Pruefplan dp
                                        JOIN VorgabeDefinition vd ON vd.VorgabeDefinitionNr = dp.DefinitionNr
                                        WHERE dp.PruefplanNr = s.PruefplanNr AND dp.Aktiv = 1))
ORDER BY DokTypeImage, d.Bezeichnung, d.DokumentNr//

DELIMITER ;
