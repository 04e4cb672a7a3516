' J7-J10: Assessment-Plan, Kontrollplan, Kontrolle und Vorgaben, über die Formulare des Programms.
Imports System.Data.SqlClient
Imports System.Reflection
Imports AssetMgmt

Public Class PlanTests
    Implements IDisposable
    ''' <summary>
    ''' The name is unique per test: "T" plus the tick count Mod 100000000, because Mod binds before
    ''' &amp;. For example, ticks ending in 123456789 give "T23456789". Filters, searches and SQL
    ''' lookups use it to find only this test's rows.
    ''' </summary>
    Private ReadOnly m_sName As String = "T" & Now.Ticks Mod 100000000
    ''' <summary>
    ''' Captured before the constructor changes the culture, and put back in Dispose.
    ''' </summary>
    Private ReadOnly m_Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ' Das Programm rechnet mit deutschem (Schweizer) Datumsformat ("31.12.2099").
    Public Sub New()
        ' The forms parse and format dates in Swiss German form, so every test here runs under
        ' de-CH.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-CH")
        Globals.conn.sConnectionString = Globals.sConnectionString
        Globals.clsmitarbeiter.iMitarbeiternr = 1
        Globals.clsapplication.iApplikationsnr = 1
        ' Loads the employee and the application records through the shared provider. The
        ' connection is opened and closed around each SelectOne, so no connection stays open
        ' between tests.
        For Each o As DB.clsDBInteractionBase In {Globals.clsmitarbeiter, Globals.clsapplication}
            o.cpMainConnectionProvider = Globals.conn
            Globals.conn.OpenConnection()
            o.SelectOne()
            Globals.conn.CloseConnection(True)
        Next
        ' wie frmMain.Load_ImageList aus den Ordnern GueltigImages (4) und StatusImages
        While Globals.GueltigImages.Images.Count < 4 : Globals.GueltigImages.Images.Add(New Bitmap(16, 16)) : End While
        ' Adds blank 16x16 bitmaps until the list reaches the minimum count, so the image indexes
        ' the forms set exist without the image folders.
        While Globals.StatusImages.Images.Count < 10 : Globals.StatusImages.Images.Add(New Bitmap(16, 16)) : End While
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test, which restores the culture captured in m_Kultur.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = m_Kultur
    End Sub

    ' Ruft einen Handler des Formulars auf, wie ein Klick.
    Private Shared Sub K(f As Object, sHandler As String)
        ' Calls a handler by its exact name, passing the form as sender and empty event args. A
        ' misspelt name makes GetMethod return Nothing, and Invoke then throws.
        f.GetType.GetMethod(sHandler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
    End Sub

    ' Führt aktion aus; jeder modale Dialog, der dabei aufgeht, wird mit antwort beantwortet.
    Private Shared Sub Dialog(aktion As Action, Optional antwort As Action(Of Form) = Nothing)
        ' A WinForms timer ticks on the UI thread even while a modal dialog opened by aktion runs
        ' its own message loop. This lets the tick answer the dialog that blocks aktion.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' ToList takes a snapshot, because answering a form closes it and
                               ' changes OpenForms during the loop.
                               For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList
                                   Try
                                       ' With no answer, or for a message box, DialogResult Yes
                                       ' closes the dialog as confirmed; any other modal form is
                                       ' passed to antwort.
                                       If antwort Is Nothing OrElse f.GetType.Name.StartsWith("MessageBox") Then f.DialogResult = DialogResult.Yes Else antwort(f)
                                   Catch
                                       ' If the answer throws (for example a cast to the wrong
                                       ' form type), the form is closed so the action can return
                                       ' instead of hanging.
                                       f.Close()
                                   End Try
                               Next
                           End Sub
        t.Start()
        Try
            aktion()
        Finally
            ' The timer is disposed even when the action throws, so it cannot answer dialogs of
            ' later steps.
            t.Dispose()
        End Try
    End Sub

    Private Shared Function Offen(Of T As Form)() As T
        ' Last returns the most recently opened form of the type, for example the detail form just
        ' opened by an Add or Edit handler.
        Return Application.OpenForms.OfType(Of T).Last
    End Function

    ' Eine Vorgabe mit einer Definition, wie frmVorgabe sie anlegt.
    Private Function Neue_Definition() As Integer
        Dim v As New clsVorgabe
        ' Each object is created with Add_New first and then saved after its fields are filled.
        v.Add_New()
        v.sKapitel = m_sName
        v.Save_Data()
        Dim d As New clsVorgabeDefinition
        d.Add_New()
        ' The definition links to iVorgabeID, which is read after the Vorgabe's Save_Data. Its
        ' name "Def " plus the test name is what the plan tests filter and search for.
        d.iVorgabeNr = v.iVorgabeID
        d.sBezeichnung = "Def " & m_sName
        d.Save_Data()
        Return d.iVorgabeDefinitionNr.Value
    End Function

    ' Antwort im Verbindungsdialog (FrmDefinition_Pruefplan): aktiv oder inaktiv, OK.
    Private Shared Function Verbindung(bAktiv As Boolean) As Action(Of Form)
        Return Sub(f)
                   ' Sets the assignment's active flag and confirms with OK; the plan tests read
                   ' the result from the node image and from Definition_Pruefplan.
                   CType(f, FrmDefinition_Pruefplan).chkAktiv.Checked = bAktiv
                   CType(f, FrmDefinition_Pruefplan).btnOK.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub J7_Assessment_Plan()
        Dim iDef = Neue_Definition()
        Using l As New frmPPlan
            l.Show()
            K(l, "TSBtnAddNew_Click")
            Dim d = Offen(Of frmPruefplanDetail)()
            d.txtBezeichnung.Text = "Plan " & m_sName
            ' Periodicity 4 is checked again when the saved plan is reopened for editing.
            d.cbboxPeriodizitaet.SelectedValue = 4
            ' Opening a new assignment creates the plan record: after this call Pruefplannr is
            ' positive and the documents control is bound to it.
            K(d, "btnNeueZuordnung_Click")
            Dim iPlan = d.Pruefplannr
            Assert.True(iPlan > 0)
            Assert.Equal(iPlan, d.DokumenteAllgemein.ThemaNr)
            ' Filter auf die eigene Vorgabe, Suche nach der Definition, Blättern
            d.tsCbxFilter.Text = m_sName
            K(d, "tsCbxFilter_SelectedIndexChanged")
            ' The filter on the test's own Vorgabe leaves exactly one root node.
            Assert.Equal(1, d.TreeStruktur.Nodes.Count)
            d.tstxtSuche.Text = "Def " & m_sName
            K(d, "TSBtnSuche_Click")
            ' A definition node's Tag is its number times 1000000, for example definition 42 gives
            ' 42000000.
            Assert.Equal(iDef * 1000000, CInt(d.TreeStruktur.SelectedNode.Tag))
            ' With only one definition under the filter, each navigation button, started from the
            ' root, must land on that same definition.
            For Each sKnopf In {"TSBtnFirst_Click", "TSBtnNext_Click", "TSBtnLast_Click", "TSBtnPrevious_Click"}
                d.TreeStruktur.SelectedNode = d.TreeStruktur.Nodes(0)
                K(d, sKnopf)
                Assert.Equal(iDef * 1000000, CInt(d.TreeStruktur.SelectedNode.Tag))
            Next
            ' Double-clicking the definition node assigns it to the plan; the save below stores
            ' the assignment as active.
            d.TreeStruktur.SelectedNode = d.TreeStruktur.Nodes(0).Nodes(0)
            K(d, "TreeStruktur_DoubleClick")
            K(d, "btnSave_Click")
            ' CLng accepts the count whether the driver returns it as Integer or Long; exactly one
            ' active row is expected.
            Assert.Equal(1L, CLng(Wert("SELECT COUNT(*) FROM Definition_Pruefplan WHERE Aktiv = 1 AND PruefplanNr = " & iPlan & " AND DefinitionNr = " & iDef)))
            ' Die Liste zeigt den gespeicherten Plan; Suche und Filter aufheben
            l.tsTxtSearch.Text = m_sName
            ' Searching the list by the test name puts the saved plan and its definition in the
            ' current grid row.
            K(l, "tsBtnSearchStruktur_Definition_Click")
            Assert.Equal(iPlan, CInt(l.C1Daten.Columns("PruefplanNr").Value))
            Assert.Equal(iDef, CInt(l.C1Daten.Columns("VorgabeDefinitionNr").Value))
            Assert.Equal("Plan " & m_sName, l.txtBezeichnung.Text)
            ' Bearbeiten: der Plan wird mit Nachschlagewerten und Verbindung geladen
            K(l, "ToolStripButton2_Click")
            Dim e2 = Offen(Of frmPruefplanDetail)()
            Assert.Equal(4, CInt(e2.cbboxPeriodizitaet.SelectedValue))
            Assert.Equal(1, e2.TreeZuordnung.Nodes.Count)
            e2.txtBeschreibung.Text = "neu"
            K(e2, "btnSave_Click")
            e2.Close()
            Assert.Equal("neu", Wert("SELECT Beschreibung FROM Pruefplan WHERE PruefplanNr = " & iPlan))
            ' Vorgabe anzeigen: der Baum des Plans enthält die Vorgabe
            K(l, "VorgabeAnzeigenToolStripMenuItem_Click")
            Dim v = Offen(Of frmVorgabe)()
            ' Trim allows padding in the node text around the Kapitel.
            Assert.Equal(m_sName, Trim(v.TreeVorgabe.Nodes(0).Text))
            v.Close()
            ' Definition anzeigen
            Dim sDef = ""
            ' The answer reads the definition form's name into sDef and closes the form, so Dialog
            ' can return.
            Dialog(Sub() K(l, "DefinitionAnzeigenToolStripMenuItem_Click"), Sub(f)
                                                                                 sDef = CType(f, frmVorgabeDefinition).txtBezeichnung.Text
                                                                                 f.Close()
                                                                             End Sub)
            Assert.Equal("Def " & m_sName, sDef)
            ' Assessment generieren
            Dialog(Sub() K(l, "PrüfschrittGenerierenToolStripMenuItem_Click"))
            ' Generating creates exactly one step for a plan with one assignment.
            Assert.Equal(1L, CLng(Wert("SELECT COUNT(*) FROM Pruefschritt WHERE PruefplanNr = " & iPlan)))
            ' Verbindung bearbeiten: inaktiv setzen
            d.TreeZuordnung.SelectedNode = d.TreeZuordnung.Nodes(0)
            Dialog(Sub() K(d, "TreeZuordnung_DoubleClick"), Verbindung(False))
            ' ImageIndex 1 marks an inactive assignment, both here and in
            ' Verbindungsregeln_im_Plan.
            Assert.Equal(1, d.TreeZuordnung.Nodes(0).ImageIndex)
            K(d, "btnSave_Click")
            Assert.Equal(0L, CLng(Wert("SELECT COUNT(*) FROM Definition_Pruefplan WHERE Aktiv = 1 AND PruefplanNr = " & iPlan)))
            d.Close()
            ' Löschen (weich) und Filter aufheben
            Dialog(Sub() K(l, "TSBtnDelete_Click"))
            ' The soft delete keeps the plan row and sets Aktiv to 0.
            Assert.Equal(0L, CLng(Wert("SELECT Aktiv FROM Pruefplan WHERE PruefplanNr = " & iPlan)))
            ' ToolStripButton4 clears the search box and reloads the unfiltered list.
            K(l, "ToolStripButton4_Click")
            Assert.Equal("", l.tsTxtSearch.Text)
            Assert.True(CType(l.C1Daten.DataSource, DataTable).Rows.Count >= 1)
        End Using
    End Sub

    <Fact>
    Public Sub J8_Kontrollplan()
        Dim iDef = Neue_Definition()
        Using l As New frmMassnahmeplan
            l.Show()
            K(l, "TSBtnAddNew_Click")
            Dim d = Offen(Of frmMassnahmeplanDetail)()
            d.txtBezeichnung.Text = "KPlan " & m_sName
            ' Same flow as J7 for a control plan; the search below jumps straight to the
            ' definition, whose node then gets the double-click.
            K(d, "btnNeueZuordnung_Click")
            Dim iPlan = d.massnahmeplannr
            d.tstxtSuche.Text = "Def " & m_sName
            K(d, "TSBtnSuche_Click")
            K(d, "TreeStruktur_DoubleClick")
            K(d, "btnSave_Click")
            ' The assignment is stored in Definition_Massnahmeplan with Aktiv 1.
            Assert.Equal(1L, CLng(Wert("SELECT COUNT(*) FROM Definition_Massnahmeplan WHERE Aktiv = 1 AND MassnahmeplanNr = " & iPlan & " AND DefinitionNr = " & iDef)))
            l.tsTxtSearch.Text = m_sName
            K(l, "tsBtnSearchStruktur_Definition_Click")
            Assert.Equal(iPlan, CInt(l.C1Daten.Columns("massnahmeplannr").Value))
            K(l, "ToolStripButton2_Click")
            Dim e2 = Offen(Of frmMassnahmeplanDetail)()
            Assert.Equal(1, e2.TreeZuordnung.Nodes.Count)
            e2.txtBeschreibung.Text = "neu"
            K(e2, "btnSave_Click")
            ' Datei › Beenden schliesst das Fenster
            e2.BeendenToolStripMenuItem.PerformClick()
            ' Datei › Beenden must dispose the form, not just hide it.
            Assert.True(e2.IsDisposed)
            Assert.Equal("neu", Wert("SELECT Beschreibung FROM Massnahmeplan WHERE MassnahmeplanNr = " & iPlan))
            K(l, "VorgabeAnzeigenToolStripMenuItem_Click")
            Dim v = Offen(Of frmVorgabe)()
            Assert.Equal(m_sName, Trim(v.TreeVorgabe.Nodes(0).Text))
            v.BeendenToolStripMenuItem.PerformClick()
            Assert.True(v.IsDisposed)
            Dialog(Sub() K(l, "MassnahmeGenerierenToolStripMenuItem_Click"))
            ' Generating creates exactly one measure for the control plan.
            Assert.Equal(1L, CLng(Wert("SELECT COUNT(*) FROM Massnahme WHERE Massnahmeplannr = " & iPlan)))
            d.TreeZuordnung.SelectedNode = d.TreeZuordnung.Nodes(0)
            Dialog(Sub() K(d, "TreeZuordnung_DoubleClick"), Verbindung(False))
            K(d, "btnSave_Click")
            Assert.Equal(0L, CLng(Wert("SELECT COUNT(*) FROM Definition_Massnahmeplan WHERE Aktiv = 1 AND MassnahmeplanNr = " & iPlan)))
            d.Close()
            Dialog(Sub() K(l, "TSBtnDelete_Click"))
            ' Soft delete again: the row stays and Aktiv becomes 0.
            Assert.Equal(0L, CLng(Wert("SELECT Aktiv FROM Massnahmeplan WHERE MassnahmeplanNr = " & iPlan)))
            l.BeendenToolStripMenuItem.PerformClick()
            Assert.True(l.IsDisposed)
        End Using
    End Sub

    ' Wählt in der Liste (Status-Knoten iStatus) die Zeile der Massnahme iNr; False, wenn sie fehlt.
    Private Shared Function Zeile(l As frmMassnahmenuebersicht, iStatus As Integer, iNr As Integer) As Boolean
        ' Selects the status node whose Tag equals iStatus, which loads that status's rows; First
        ' throws if no such node exists. The row scan then sets Bookmark so the menu handlers act
        ' on the found measure.
        l.TreeUebersicht.SelectedNode = l.TreeUebersicht.Nodes.Cast(Of DevComponents.AdvTree.Node).First(Function(n) CInt(n.Tag) = iStatus)
        For i = 0 To l.C1Daten.Splits(0).Rows.Count - 1
            If CInt(l.C1Daten.Columns("Massnahmenr").CellValue(i)) = iNr Then l.C1Daten.Bookmark = i : Return True
        Next
        Return False
    End Function

    ' Antwort in frmWeitergabe: an Mitarbeiter 2 (sofern wählbar), mit Notiz, OK.
    Private Shared Sub Weitergabe(f As frmWeitergabe)
        ' Employee 2 is chosen only when the combo is enabled; otherwise the form's own value
        ' stays. The note text is checked later in the overview's note field.
        If f.cbboxmitarbeiter.Enabled Then f.cbboxmitarbeiter.SelectedValue = 2
        f.txtNotiz.Text = "weiter"
        f.btnok.PerformClick()
    End Sub

    <Fact>
    Public Sub J9_Kontrolle()
        ' Eine Massnahme für Mitarbeiter 1 aus einem Kontrollplan generieren
        Using d As New frmMassnahmeplanDetail, p As New frmMassnahmeplan
            d.Show()
            d.txtBezeichnung.Text = "KPlan " & m_sName
            ' Responsible employee 1 matches the employee set in the constructor, so the generated
            ' measure shows up in that employee's overview.
            d.cbboxVerantwortlich.SelectedValue = 1
            d.Save_data()
            p.Show()
            p.tsTxtSearch.Text = m_sName
            K(p, "tsBtnSearchStruktur_Definition_Click")
            Dialog(Sub() K(p, "MassnahmeGenerierenToolStripMenuItem_Click"))
        End Using
        ' MAX picks the newest measure of the control plans carrying this test's name.
        Dim iNr = CInt(Wert("SELECT MAX(m.MassnahmeNr) FROM Massnahme m JOIN Massnahmeplan p ON p.MassnahmeplanNr = m.Massnahmeplannr WHERE p.Bezeichnung = 'KPlan " & m_sName & "'"))
        Dim sMassnahme = " FROM Massnahme WHERE MassnahmeNr = " & iNr
        Using l As New frmMassnahmenuebersicht
            l.Show()
            ' A newly generated measure is listed under status 1.
            Assert.True(Zeile(l, 1, iNr))
            ' Resultat erfassen und speichern: Status 2, die Liste lädt neu
            K(l, "BearbeitenToolStripMenuItem_Click")
            Dim b = Offen(Of MassnahmeDetailBearbeitung)()
            b.txtBeschreibung.Text = "Resultat " & m_sName
            K(b, "TSBtnSave_Click")
            Assert.Equal("Resultat " & m_sName, Wert("SELECT MassnahmeResultat" & sMassnahme))
            Assert.True(Zeile(l, 2, iNr))
            ' Prüfung abgeschlossen mit geändertem Resultat: Status 3, das Resultat gespeichert
            b.txtBeschreibung.Text = "geprüft " & m_sName
            ' Completing the check with a changed text must both set status 3 and store the new
            ' text; the confirmation box is answered Yes.
            Dialog(Sub() K(b, "btnPruefungabgeschlossen_Click"))
            Assert.Equal(3, CInt(Wert("SELECT StatusNr" & sMassnahme)))
            Assert.Equal("geprüft " & m_sName, Wert("SELECT MassnahmeResultat" & sMassnahme))
            ' Weiterleiten an Mitarbeiter 2: Status 2, Notiz und History
            Assert.True(Zeile(l, 3, iNr))
            Dialog(Sub() K(l, "WeiterleitenToolStripMenuItem_Click"), AddressOf Weitergabe)
            ' CONCAT joins status and current responsible, so "2 2" means status 2 and employee 2.
            Assert.Equal("2 2", Wert("SELECT CONCAT(StatusNr, ' ', Aktueller_Verantwortlicher)" & sMassnahme))
            Assert.True(Zeile(l, 2, iNr))
            Assert.Equal("weiter", l.txtnotiz.Text)
            Assert.True(l.C1History.Splits(0).Rows.Count > 0)
            ' Anzeigen: nur lesen
            K(l, "AnzeigenToolStripMenuItem_Click")
            b = Offen(Of MassnahmeDetailBearbeitung)()
            ' Show-only mode is accepted with the text box either read-only or disabled.
            Assert.True(b.txtBeschreibung.ReadOnly OrElse Not b.txtBeschreibung.Enabled)
            b.BeendenToolStripMenuItem.PerformClick()
            Assert.True(b.IsDisposed)
            ' Abschliessen: Status 5
            Assert.True(Zeile(l, 2, iNr))
            ' Closing also opens frmWeitergabe, answered the same way, and ends in status 5.
            Dialog(Sub() K(l, "AbschliessenToolStripMenuItem_Click"), AddressOf Weitergabe)
            Assert.Equal(5, CInt(Wert("SELECT StatusNr" & sMassnahme)))
            l.BeendenToolStripMenuItem.PerformClick()
            Assert.True(l.IsDisposed)
        End Using
    End Sub

    ' Antwort in den Dialogen von frmVorgabe: Eintrag (frmNeuerVorgabeEintrag), Definition
    ' (frmVorgabeDefinition) oder Titel (InputBox) mit sText, dann Speichern/OK.
    Private Shared Function Eingabe(sText As String) As Action(Of Form)
        Return Sub(f)
                   ' One answer serves every dialog of frmVorgabe and tells them apart by form
                   ' type.
                   If TypeOf f Is frmNeuerVorgabeEintrag Then
                       CType(f, frmNeuerVorgabeEintrag).txtKapitel.Text = sText
                       CType(f, frmNeuerVorgabeEintrag).btnSave.PerformClick()
                   ElseIf TypeOf f Is frmVorgabeDefinition Then
                       CType(f, frmVorgabeDefinition).txtBezeichnung.Text = sText
                       CType(f, frmVorgabeDefinition).btnSave.PerformClick()
                   Else
                       ' Any other form is taken as an input box: its first text box gets the
                       ' text, and its "OK" button confirms it.
                       f.Controls.OfType(Of TextBox).First.Text = sText
                       f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub J10_Vorgaben()
        Using f As New frmVorgabe
            f.Show()
            ' Neue Vorgabe (Wurzel) anlegen und umbenennen, Filter und Suche im Baum
            Dialog(Sub() K(f, "NeueVorgabeErstellenToolStripMenuItem_Click"), Eingabe("W" & m_sName))
            ' The new root is found by its name and ParentID 0; MAX takes the newest if an earlier
            ' run left the same name.
            Dim iRoot = CInt(Wert("SELECT MAX(VorgabeID) FROM Vorgabe WHERE Kapitel = 'W" & m_sName & "' AND ParentID = 0"))
            Assert.Equal(iRoot, CInt(f.TreeVorgabe.SelectedNode.Tag))
            Dialog(Sub() K(f, "TsBtnEditStruktur_Click"), Eingabe(m_sName))
            Assert.Equal(m_sName, Wert("SELECT Kapitel FROM Vorgabe WHERE VorgabeID = " & iRoot))
            K(f, "ToolStripButton2_Click")
            f.tsCbxFilter.Text = m_sName
            K(f, "tsCbxFilter_SelectedIndexChanged")
            Assert.Equal(1, f.TreeVorgabe.Nodes.Count)
            f.tstxtSuche.Text = m_sName
            K(f, "TSBtnSuche_Click")
            Assert.Equal(iRoot, CInt(f.TreeVorgabe.SelectedNode.Tag))
            ' Neuer Eintrag unter der Wurzel
            Dialog(Sub() K(f, "NeuerEintragToolStripMenuItem_Click"), Eingabe("Kap " & m_sName))
            ' The newest child of the root is the entry the dialog just created.
            Dim iEintrag = CInt(Wert("SELECT MAX(VorgabeID) FROM Vorgabe WHERE ParentID = " & iRoot))
            Assert.Equal(iEintrag, CInt(f.TreeVorgabe.SelectedNode.Tag))
            Assert.Equal(iEintrag, CInt(f.C1Daten.Columns("VorgabeID").Value))
            ' Selecting the entry binds both the grid row and the documents control to its
            ' VorgabeID.
            Assert.Equal(iEintrag, f.DokumenteAllgemein.ThemaNr)
            ' Eintrag bearbeiten
            Dialog(Sub() K(f, "TsBtnEditStruktur_Click"), Eingabe("Kap2 " & m_sName))
            Assert.Equal("Kap2 " & m_sName, Wert("SELECT Kapitel FROM Vorgabe WHERE VorgabeID = " & iEintrag))
            ' Definition neu, bearbeiten, löschen
            Dialog(Sub() K(f, "TSBtnAddNewDefinition_Click"), Eingabe("Def " & m_sName))
            ' The new definition is the current row of the second grid; its number is read from
            ' there.
            Dim iDef = CInt(f.C2Daten.Columns("VorgabeDefinitionNr").Value)
            Assert.Equal(iEintrag, CInt(Wert("SELECT VorgabeNr FROM VorgabeDefinition WHERE VorgabeDefinitionNr = " & iDef)))
            Assert.Equal(iDef, f.DokumenteDefinition.ThemaNr)
            Dialog(Sub() K(f, "TsBtnEditDefinition_Click"), Eingabe("Def2 " & m_sName))
            Assert.Equal("Def2 " & m_sName, Wert("SELECT Bezeichnung FROM VorgabeDefinition WHERE VorgabeDefinitionNr = " & iDef))
            Dialog(Sub() K(f, "TsBtnDeleteDefinition_Click"))
            ' After the soft delete the row stays in the grid with Icon 1, and Aktiv is 0 in the
            ' database.
            Assert.Equal(1, CInt(f.C2Daten.Columns("Icon").Value))
            Assert.Equal(0, CInt(Wert("SELECT Aktiv FROM VorgabeDefinition WHERE VorgabeDefinitionNr = " & iDef)))
            ' Volltextsuche, Eintrag löschen (weich)
            f.tsTxtSearchStruktur_Definition.Text = "Kap2 " & m_sName
            K(f, "tsBtnSearchStruktur_Definition_Click")
            ' The full-text search for the renamed entry leaves a single root in the tree.
            Assert.Equal(1, f.TreeVorgabe.Nodes.Count)
            Dialog(Sub() K(f, "TsBtnDeleteStruktur_Click"))
            Assert.Equal(0, CInt(Wert("SELECT Aktiv FROM Vorgabe WHERE VorgabeID = " & iEintrag)))
            f.BeendenToolStripMenuItem.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    ' Ein Assessment-Plan, wie frmPruefplanDetail ihn speichert.
    Private Function Neuer_Plan(sName As String, bis As Date, Optional iPeriode As Integer = 1) As clspruefplan
        Dim p As New clspruefplan
        ' Add_New's return value is passed to Get_Data, so p holds the new plan's row before its
        ' fields are set and saved.
        p.Get_Data(p.Add_New())
        p.sBezeichnung = sName
        p.daGueltig_Bis = bis
        p.iPeriodizitaetNr = iPeriode
        p.iTerminierungID = 1
        p.iVerantwortlichNr = 1
        p.iVerantwortungISINr = 1
        ' VB date literals are month/day/year, so this is 10 January 2030, the first due date.
        p.daErstmals_am = #1/10/2030#
        p.Save_Data()
        Return p
    End Function

    Private Function Liste() As frmPPlan
        Dim l As New frmPPlan
        l.Show()
        ' Search by the test name, so the list shows only this test's plans.
        l.tsTxtSearch.Text = m_sName
        l.Refresh_List()
        Return l
    End Function

    <Fact>
    Public Sub Gueltigkeit_und_weiches_Loeschen()
        ' Each plan name ends with the Icon value its row is expected to have: 0 valid until 2099,
        ' 1 soft-deleted, 2 expired in 2020, 3 valid until the end of 2030.
        Neuer_Plan(m_sName & " 0", #12/31/2099#)
        Neuer_Plan(m_sName & " 3", #12/31/2030#)
        Neuer_Plan(m_sName & " 2", #1/1/2020#)
        ' Delete_Data(0) soft-deletes the plan, so it still appears in the list.
        Neuer_Plan(m_sName & " 1", #12/31/2099#).Delete_Data(0)
        Using l = Liste()
            Assert.Equal(4, l.C1Daten.Splits(0).Rows.Count)
            For i = 0 To 3
                ' Row i must carry Icon i, which checks both the icon values and the row order.
                Assert.Equal(i, CInt(l.C1Daten.Columns("Icon").CellValue(i)))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Generierung_nach_Periode_und_Gueltigkeit()
        ' Monthly plan (periodicity 1) starting 10 January 2030 and valid until 20 February 2030.
        Dim iPlan = Neuer_Plan(m_sName, #2/20/2030#).iPruefplanNr.Value
        Using l = Liste()
            Dialog(Sub()
                       ' Three generations are run, but only two terms are expected, so the third
                       ' run must add nothing.
                       For i = 1 To 3 : l.Generate_Action() : Next
                   End Sub)
        End Using
        ' Expected open steps at the month ends 31 January and 28 February; 31 March would fall
        ' after the 20 February end of validity.
        Assert.Equal("2030-01-31,2030-02-28", Wert("SELECT GROUP_CONCAT(DATE(Termin) ORDER BY Termin) FROM Pruefschritt WHERE Statusnr = 1 AND PruefplanNr = " & iPlan))
    End Sub

    <Fact>
    Public Sub Verbindungsregeln_im_Plan()
        Dim iDef = Neue_Definition()
        Using d As New frmPruefplanDetail
            d.Show()
            d.txtBezeichnung.Text = "Plan " & m_sName
            K(d, "btnNeueZuordnung_Click")
            d.tsCbxFilter.Text = m_sName
            K(d, "tsCbxFilter_SelectedIndexChanged")
            ' Nur Definitionen (Blätter), jede nur einmal aktiv
            d.TreeStruktur.SelectedNode = d.TreeStruktur.Nodes(0)
            Dialog(Sub() K(d, "TreeStruktur_DoubleClick"))
            Assert.Equal(0, d.TreeZuordnung.Nodes.Count)
            d.TreeStruktur.SelectedNode = d.TreeStruktur.Nodes(0).Nodes(0)
            ' The same definition is double-clicked twice, and the second click must not add a
            ' second active assignment.
            Dialog(Sub()
                       K(d, "TreeStruktur_DoubleClick")
                       K(d, "TreeStruktur_DoubleClick")
                   End Sub)
            Assert.Equal(1, d.TreeZuordnung.Nodes.Count)
            K(d, "btnSave_Click")
            ' Nach dem Inaktivsetzen ist eine neue Verbindung erlaubt; die alte wieder zu aktivieren nicht
            d.TreeZuordnung.SelectedNode = d.TreeZuordnung.Nodes(0)
            ' Once the first assignment is inactive, another double-click on the still-selected
            ' definition adds a second one.
            Dialog(Sub() K(d, "TreeZuordnung_DoubleClick"), Verbindung(False))
            Dialog(Sub() K(d, "TreeStruktur_DoubleClick"))
            Assert.Equal(2, d.TreeZuordnung.Nodes.Count)
            d.TreeZuordnung.SelectedNode = d.TreeZuordnung.Nodes(0)
            ' Trying to reactivate the old assignment leaves its image at 1 (inactive), so the
            ' definition stays active only once.
            Dialog(Sub() K(d, "TreeZuordnung_DoubleClick"), Verbindung(True))
            Assert.Equal(1, d.TreeZuordnung.Nodes(0).ImageIndex)
            K(d, "btnSave_Click")
            ' Ordered by key, the old assignment is stored as 0 and the new one as 1.
            Assert.Equal("0,1", Wert("SELECT GROUP_CONCAT(Aktiv ORDER BY Definition_PruefplanNr) FROM Definition_Pruefplan WHERE PruefplanNr = " & d.Pruefplannr & " AND DefinitionNr = " & iDef))
        End Using
    End Sub
End Class
