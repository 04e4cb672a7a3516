-- Security objects (as the Objekt-Lister records them: form, type, control or strip, item) and the
-- restrictions of role 2 "Benutzer". Employees whose roles all restrict an object lose it; the
-- administrators (role 1 besides role 2) keep everything.
INSERT INTO SecurityObject (SecurityObjectNr, SecurityForm, SecurityObjectType, SecurityObject, SecurityObjectItem,
  SecurityObjectDescriotion, Level, Aktiv, Erstellt_am, Mutiert_am, Mutierer, Mandantnr) VALUES
 (1, 'frmMain', 'ToolStripMenuItem', 'MenuStrip1', 'SystemAdministrationToolStripMenuItem', 'System-Administration', 2, 1, NOW(), NOW(), 1, 1),
 (2, 'frmMain', 'ToolStripMenuItem', 'MenuStrip1', 'ObjektListerToolStripMenuItem', 'Objekt-Lister', 2, 1, NOW(), NOW(), 1, 1),
 (3, 'frmVorgabe', 'ToolStrip', 'ToolStripStruktur', '', 'ToolStripStruktur', 0, 1, NOW(), NOW(), 1, 1),
 (4, 'frmVorgabe', 'ToolStripMenuItem', 'CtxMenuTree', 'EintragBearbeitenToolStripMenuItem', 'Eintrag bearbeiten', 1, 1, NOW(), NOW(), 1, 1);
INSERT INTO Rolle_SecurityObject (rolle_securityobjectnr, rollenr, securityobjectnr, `readonly`, invisible, aktiv,
  erstellt_am, mutiert_am, mutierer, mandantnr) VALUES
 (1, 2, 1, 0, 1, 1, NOW(), NOW(), 1, 1),
 (2, 2, 2, 0, 1, 1, NOW(), NOW(), 1, 1),
 (3, 2, 3, 0, 1, 1, NOW(), NOW(), 1, 1),
 (4, 2, 4, 1, 0, 1, NOW(), NOW(), 1, 1);
