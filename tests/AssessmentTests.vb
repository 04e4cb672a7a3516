' Assessment jobs J1-J6 (frmMain, frmPruefschrittUebersicht, PruefschrittDetailsBearbeitung, frmWeitergabe,
' frmISI) through the program's own forms and classes, on steps generated from a new plan.
Imports AssetMgmt

''' <summary>
''' Implements IDisposable so that each test instance, once finished, disposes the last dialog timer
''' and restores the culture it found at construction.
''' </summary>
Public Class AssessmentTests
    Implements IDisposable

    ''' <summary>
    ''' Loads application record 1 and the given employee into the shared Globals objects that the
    ''' forms read. The number and connection provider have to be set before each SelectOne, because
    ''' SelectOne loads by them.
    ''' </summary>
    Private Shared Sub Anmelden(nr As Integer)
        ' Changes the thread culture for the whole thread; Dispose puts back the value that
        ' m_Kultur captured when the instance was created.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-CH")
        Globals.clsapplication.iApplikationsnr = 1
        Globals.clsapplication.cpMainConnectionProvider = Globals.conn
        Globals.clsapplication.SelectOne()
        Globals.clsmitarbeiter.iMitarbeiternr = nr
        Globals.clsmitarbeiter.cpMainConnectionProvider = Globals.conn
        Globals.clsmitarbeiter.SelectOne()
    End Sub

    ' Neuer Plan (clspruefplan) und sein erster Prüfschritt, wie frmPPlan "generieren": verantwortlich
    ' Mitarbeiter 2, ISI Mitarbeiter 3.
    Private Shared Function Neuer_Pruefschritt(Optional bIsi As Boolean = False, Optional bSelbst As Boolean = False, Optional iTyp As Integer = 1) As Integer
        ' The optional flags go straight onto the plan before it is saved, so that the stored
        ' procedure generates the step from these settings.
        Dim plan As New clspruefplan
        ' Add_New returns the new plan number. Get_Data reloads that row so that Save_Data writes
        ' the fields below onto it.
        Dim nr = plan.Add_New()
        plan.Get_Data(nr)
        plan.sBezeichnung = "Testplan " & nr
        plan.iVerantwortlichNr = 2
        plan.iVerantwortungISINr = 3
        plan.bKein_Mailversand = True
        plan.bSelbstkontrolle = bSelbst
        plan.bDurchfuehrung_ISI = bIsi
        plan.iAssessmentType = iTyp
        plan.Save_Data()
        ' Uses its own connection from the connection string rather than the shared Globals.conn.
        Using con As New SqlClient.SqlConnection(Globals.sConnectionString)
            con.Open()
            Dim cmd As New SqlClient.SqlCommand("generate_pruefschritt", con) With {.CommandType = CommandType.StoredProcedure}
            cmd.Parameters.AddWithValue("@pruefplannr", nr)
            cmd.Parameters.AddWithValue("@mitarbeiternr", 1)
            cmd.ExecuteNonQuery()
            ' The plan was created just above, so only steps generated by this call can match. MAX
            ' returns the highest of them, and CInt fails if the procedure produced none.
            Return CInt(New SqlClient.SqlCommand("SELECT MAX(PruefschrittNr) FROM Pruefschritt WHERE PruefplanNr = " & nr, con).ExecuteScalar())
        End Using
    End Function

    ' Beantwortet die nächsten modalen Dialoge der Reihe nach (Meldungen, frmLogin, frmWeitergabe ...);
    ' unerwartete schliesst es, damit kein Test hängen bleibt.
    Private Shared s_timer As Timer

    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, so its ticks still run while a PerformClick blocks
    ''' inside a modal dialog's message loop. Each tick finds the dialog and applies the next step.
    ''' Call this before the click that opens the dialog. With Dialoge(A, B), the first modal form
    ''' gets A, the second gets B, and every later one is closed. s_timer is shared so that a newer
    ''' call, or Dispose, can stop the previous script.
    ''' </summary>
    Private Shared Sub Dialoge(ParamArray schritte() As Action(Of Form))
        ' Disposing the earlier timer keeps any leftover steps from a previous script off the new
        ' dialogs.
        If s_timer IsNot Nothing Then s_timer.Dispose()
        Dim i = 0
        Dim t As New Timer With {.Interval = 150}
        s_timer = t
        AddHandler t.Tick, Sub()
                               ' Only visible modal forms count, so frmMain, MDI children and
                               ' other non-modal forms are never touched.
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If f Is Nothing Then Return
                               ' Stopped while a step runs because a step's clicks can pump
                               ' messages, and a tick arriving in between would apply a step to
                               ' the same dialog again.
                               t.Stop()
                               Try
                                   ' i counts dialogs handled. Once the steps run out, each
                                   ' further dialog is simply closed.
                                   If i < schritte.Length Then schritte(i)(f) Else f.Close()
                               Catch
                                   ' A failing step closes the dialog so that the blocked click
                                   ' returns. The exception is swallowed, so the test notices it
                                   ' only through its later assertions.
                                   f.Close()
                               End Try
                               ' i advances even after a failed step, so the next dialog gets the
                               ' following step, not a retry.
                               i += 1
                               ' Restarted after every dialog and never stopped by itself, so the
                               ' timer keeps closing stray modal forms until it is disposed.
                               t.Start()
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Initialised when xUnit constructs the instance, before any Anmelden switches the thread
    ''' culture.
    ''' </summary>
    Private ReadOnly m_Kultur As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub Dispose() Implements IDisposable.Dispose
        If s_timer IsNot Nothing Then s_timer.Dispose()
        Threading.Thread.CurrentThread.CurrentCulture = m_Kultur
    End Sub

    Private Shared Function Knopf(sText As String) As Action(Of Form)
        ' Searches all nested controls, not just the top level, and strips "&" because mnemonics
        ' are part of Button.Text; "&Ja" matches "Ja". When no button matches, First throws, and
        ' Dialoge then closes the dialog.
        Return Sub(f) Alle(f).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = sText).PerformClick()
    End Function

    Private Shared Function Alle(c As Control) As IEnumerable(Of Control)
        ' Enumerates lazily and depth first, listing each control before its own children.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Alle(x)))
    End Function

    Private Shared Function Schritt(nr As Integer) As clsPruefschritt
        ' Always a new object read from the database, so it shows what the forms saved, not a
        ' cached copy.
        Dim ps As New clsPruefschritt
        ps.Get_Data(nr)
        Return ps
    End Function

    ' Status und aktueller Verantwortlicher
    Private Shared Function Stand(nr As Integer) As Integer()
        ' Returns a two-element array {status, current responsible}, so assertions can compare
        ' both at once, e.g. {2, 4} after a forward to employee 4.
        Dim ps = Schritt(nr)
        Return {ps.iStatusnr.Value, ps.iAktueller_Verantwortlicher.Value}
    End Function

    ' Wählt den Statusknoten und darunter die Zeile des Prüfschritts nr.
    Private Shared Sub Waehle(tree As DevComponents.AdvTree.AdvTree, grid As C1.Win.C1TrueDBGrid.C1TrueDBGrid, status As Integer, nr As Integer)
        ' The status node is found by its Tag, not its text, since the text carries a changing
        ' count such as "Offen (3)". First throws if the tree has no node for that status.
        tree.SelectedNode = tree.Nodes.Cast(Of DevComponents.AdvTree.Node).First(Function(n) CInt(n.Tag) = status)
        For i = 0 To grid.Splits(0).Rows.Count - 1
            ' Compared as display text because CellText returns strings. Setting Bookmark makes
            ' the row current, which is what the forms' detail panels follow.
            If grid.Columns("Pruefschrittnr").CellText(i) = nr.ToString Then grid.Bookmark = i : Return
        Next
        ' Reached when no row under the chosen node has that number, e.g. when the step has not
        ' moved to the status the test expects.
        Throw New Exception("Prüfschritt " & nr & " fehlt unter Status " & status)
    End Sub

    ' Das Formular, das aktion neu öffnet (der Bearbeitungsdialog).
    Private Shared Function Geoeffnet(aktion As Action) As PruefschrittDetailsBearbeitung
        ' Snapshots the open forms so that the new editor can be told apart from one already open.
        ' This only works when the action shows the editor non-modally, since a modal show would
        ' not return before the lookup.
        Dim vorher = Application.OpenForms.Cast(Of Form).ToList()
        aktion()
        Return Application.OpenForms.OfType(Of PruefschrittDetailsBearbeitung).First(Function(f) Not vorher.Contains(f))
    End Function

    ''' <summary>
    ''' ma = 0 leaves the combobox's preselected employee as it is; rejection uses this, where the
    ''' box is disabled.
    ''' </summary>
    Private Shared Function Weitergabe(ma As Integer, sNotiz As String) As Action(Of Form)
        Return Sub(f)
                   Dim w = DirectCast(f, frmWeitergabe)
                   If ma <> 0 Then w.cbboxmitarbeiter.SelectedValue = ma
                   w.txtNotiz.Text = sNotiz
                   w.btnok.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Runs frmMain once with the login dialog and once without. Without it, either the
    ''' operating-system user's TG number resolves to an employee, or a message appears and the form
    ''' disposes itself.
    ''' </summary>
    <Fact>
    Public Sub J1_Start_mit_und_ohne_Anmeldedialog()
        Anmelden(1)
        Dim app = Globals.clsapplication
        Try
            For Each bLogin In {True, False}
                app.bShowlogin = bLogin
                ' The application record is written through the shared connection provider, opened
                ' just for the Update and closed again.
                Globals.conn.OpenConnection()
                app.Update()
                Globals.conn.CloseConnection(True)
                ' ohne Dialog: der Mitarbeiter mit der TG-Nummer des Betriebssystem-Benutzers, sonst Meldung 2 und Ende
                Dim tg = If(bLogin, 3, Wert("SELECT MIN(mitarbeiternr) FROM mitarbeiter WHERE tgnummer = '" & Environment.UserName & "'"))
                ' tg is the expected employee: 3 when picked in frmLogin, otherwise the lowest
                ' number matching the user name. With no match, MIN returns NULL, and the test
                ' only expects the form to be gone.
                Dialoge(Sub(f)
                            If TypeOf f Is frmLogin Then DirectCast(f, frmLogin).cbMitarbeiter.SelectedValue = 3
                            Knopf(If(bLogin, "Anmelden", "OK"))(f)
                        End Sub)
                Dim frm As New frmMain
                frm.Show()
                ' Lets pending messages and timer ticks run, so that startup can finish or the
                ' form can close itself before the checks.
                Application.DoEvents()
                Assert.Equal(IsDBNull(tg), frm.IsDisposed)
                If IsDBNull(tg) Then Continue For
                Assert.Equal(CInt(tg), Globals.clsmitarbeiter.iMitarbeiternr.Value)
                Assert.Equal(bLogin, frm.NeuAnmeldenToolStripMenuItem.Available)
                Assert.Equal(8, Globals.StatusImages.Images.Count)
                Assert.True(IO.Directory.Exists(Globals.clsapplication.sTmp_filepath.Value))
                Assert.IsType(Of frmPruefschrittUebersicht)(frm.ActiveMdiChild)
                frm.Close()
            Next
        Finally
            ' Always restored to True, because other tests script frmLogin when frmMain starts.
            app.bShowlogin = True
            Globals.conn.OpenConnection()
            app.Update()
            Globals.conn.CloseConnection(True)
        End Try
    End Sub

    ''' <summary>
    ''' Expects the login dialog twice: once at frmMain start, where employee 1 is preselected, and
    ''' once on re-login, choosing employee 2.
    ''' </summary>
    <Fact>
    Public Sub J2_Neu_anmelden_und_Beenden()
        Anmelden(1)
        Dialoge(Sub(f) DirectCast(f, frmLogin).btnAnmelden.PerformClick(), Sub(f)
                                                                              DirectCast(f, frmLogin).cbMitarbeiter.SelectedValue = 2
                                                                              DirectCast(f, frmLogin).btnAnmelden.PerformClick()
                                                                          End Sub)
        Dim frm As New frmMain
        frm.Show()
        ' Employee 1 sees the administration menu and employee 2 does not, so the re-login is
        ' visible in the main form's menus.
        Assert.True(frm.SystemAdministrationToolStripMenuItem.Available)
        frm.NeuAnmeldenToolStripMenuItem.PerformClick()
        Assert.Equal(2, Globals.clsmitarbeiter.iMitarbeiternr.Value)
        Assert.False(frm.SystemAdministrationToolStripMenuItem.Available)
        ' wieder als Administrator, über Datei › Neu anmelden eines Kindfensters: was Mitarbeiter 2
        ' ausgeblendet war, kommt zurück
        Dialoge(Sub(f)
                    DirectCast(f, frmLogin).cbMitarbeiter.SelectedValue = 1
                    DirectCast(f, frmLogin).btnAnmelden.PerformClick()
                End Sub)
        ' Re-login from an MDI child's own menu must update the parent's menus as well.
        Dim kind As New frmMassnahmenuebersicht With {.MdiParent = frm}
        kind.Show()
        kind.NeuAnmeldenToolStripMenuItem.PerformClick()
        Assert.Equal(1, Globals.clsmitarbeiter.iMitarbeiternr.Value)
        Assert.True(frm.SystemAdministrationToolStripMenuItem.Available)
        Assert.True(frm.ObjektListerToolStripMenuItem.Available)
        frm.BeendenToolStripMenuItem.PerformClick()
        Assert.True(frm.IsDisposed)
        ' A new script, because the previous one was used up by the two logins above.
        Dialoge(Sub(f) DirectCast(f, frmLogin).btnAnmelden.PerformClick())
        frm = New frmMain
        frm.Show()
        frm.TSBtnQuit.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

    ''' <summary>
    ''' Logged in as employee 2, the plan's responsible, so the new step appears under status 1 in
    ''' his own overview.
    ''' </summary>
    <Fact>
    Public Sub J3_Meine_Assessments_mit_Details()
        Anmelden(2)
        Dim nr = Neuer_Pruefschritt()
        Dim fi As New clsFinding
        fi.Add_New()
        ' The finding points to the step number, because the result is created under that same
        ' number just below.
        fi.iPruefschrittresultatnr = nr
        fi.sBezeichnung = "Feststellung"
        fi.Save_Data()
        Dim rs As New clsPruefschrittResultat
        rs.Add_New(nr)
        Dim ma As New clsPruefschrittMassnahme
        ma.Add_New()
        ma.iPruefschrittfindingnr = fi.iPruefschrittfindingNr
        ma.sKurzbeschreibung = "Massnahme"
        ma.iVerantwortungNr = 2
        ' Due in five days, so this measure is open but not overdue. The second measure has no
        ' responsible and no deadline.
        ma.daTermin = Now.AddDays(5)
        ma.Save_Data()
        Dim ma2 As New clsPruefschrittMassnahme
        ma2.Add_New()
        ma2.iPruefschrittfindingnr = fi.iPruefschrittfindingNr
        ma2.sKurzbeschreibung = "Massnahme 2"
        ma2.Save_Data()
        Dim no As New clsPruefschrittNotiz
        no.Add_New()
        no.iPruefschrittnr = nr
        no.sNotiz = "Notiz"
        no.Save_Data()
        Dim hi As New clsHistory
        hi.Insert_History(nr, 0, "Eintrag", "")
        Using frm As New frmPruefschrittUebersicht
            frm.Show()
            Waehle(frm.TreeUebersicht, frm.C1Daten, 1, nr)
            Assert.Matches("^Offen \(\d+\)$", frm.TreeUebersicht.SelectedNode.Text)
            Assert.Equal("Testplan " & Schritt(nr).iPruefplanNr.Value, frm.txtBezeichnung.Text)
            Assert.Equal("Muster Hans", frm.txtAktuellVerantwortlich.Text)
            Assert.Equal("Feststellung", frm.txtfindingbezeichnung.Text)
            Assert.Equal("Massnahme", frm.C1Massnahmen.Columns("Kurzbeschreibung").Value)
            ' eine andere Massnahme wählen zeigt deren Dokumente
            frm.C1Massnahmen.Bookmark = If(frm.C1Massnahmen.Columns("Kurzbeschreibung").CellText(0) = "Massnahme 2", 0, 1)
            ' Row order in the measures grid is not fixed, so the row holding "Massnahme 2" is
            ' chosen: index 0 if the first row shows it, otherwise 1.
            Assert.Equal(ma2.iPruefschrittmassnahmeNr.Value, frm.DokumenteMassnahmen.ThemaNr)
            Assert.Equal("Notiz", frm.C1Notiz.Columns("Notiz").Value)
            Assert.Equal("Eintrag", frm.C1History.Columns("Beschreibung").Value)
            Assert.Equal(nr, frm.DokumenteResultat.ThemaNr)
            ' Aktualisieren zeigt einen neuen Prüfschritt
            Dim nr2 = Neuer_Pruefschritt()
            ' A step generated after the form was loaded shows up only after Aktualisieren.
            frm.tsbtnAktualisieren.PerformClick()
            Waehle(frm.TreeUebersicht, frm.C1Daten, 1, nr2)
            ' Massnahmen-Baum: offene Massnahmen des Mitarbeiters mit ihrem Prüfschritt
            frm.TreeMassnahmen.SelectedNode = frm.TreeMassnahmen.Nodes(0)
            ' Node 0 lists steps with open measures of the logged-in employee, and the step above
            ' qualifies through its first measure. Node 2 must show a count even when nothing is
            ' overdue.
            Assert.Matches("^Überfällige Massnahmen \(\d+\)$", frm.TreeMassnahmen.Nodes(2).Text)
            Assert.Contains(nr.ToString, Enumerable.Range(0, frm.C1Daten.Splits(0).Rows.Count).Select(Function(i) frm.C1Daten.Columns("Pruefschrittnr").CellText(i)))
            ' Auswahl im Massnahmen-Baum aufgehoben: ein Zeilenwechsel zeigt weiter die Details
            frm.TreeMassnahmen.SelectedNode = Nothing
            ' Picks the step's row by its number, whatever its position in the grid.
            frm.C1Daten.Bookmark = Enumerable.Range(0, frm.C1Daten.Splits(0).Rows.Count).First(Function(i) frm.C1Daten.Columns("Pruefschrittnr").CellText(i) = nr.ToString)
            Assert.Equal("Testplan " & Schritt(nr).iPruefplanNr.Value, frm.txtBezeichnung.Text)
        End Using
    End Sub
    ''' <summary>
    ''' Fills a FrmFinding dialog and saves it; used as a step for Dialoge.
    ''' </summary>
    Private Shared Function Finding(sText As String) As Action(Of Form)
        Return Sub(f)
                   DirectCast(f, FrmFinding).txtBezeichnung.Text = sText
                   DirectCast(f, FrmFinding).btnSave.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Always assigns employee 4 as responsible, which the edit check in J4 relies on.
    ''' </summary>
    Private Shared Function Massnahme(sText As String) As Action(Of Form)
        Return Sub(f)
                   DirectCast(f, frmMassnahme).txtBezeichnung.Text = sText
                   DirectCast(f, frmMassnahme).cbboxVerantwortlich.SelectedValue = 4
                   DirectCast(f, frmMassnahme).btnSave.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Type 3 shows the count fields such as txtFindingsHoch. Everything below goes through the
    ''' editor's toolbar, with each dialog scripted before the click that opens it.
    ''' </summary>
    <Fact>
    Public Sub J4_Assessment_bearbeiten()
        Anmelden(2)
        Dim nr = Neuer_Pruefschritt(iTyp:=3)
        Dim frm As New PruefschrittDetailsBearbeitung With {.Pruefschrittnr = nr}
        frm.Show()
        Assert.True(frm.txtFindingsHoch.Visible)
        Dialoge(Finding("F1"))
        frm.tsbtnNeuesFinding.PerformClick()
        Dialoge(Sub(f)
                    DirectCast(f, FrmFinding).Button1.PerformClick()
                    ' The help form has to be open while the finding dialog is still showing. If
                    ' this check fails, Dialoge closes the dialog unsaved, and the "F2" check
                    ' after it fails too.
                    Assert.Contains(Application.OpenForms.Cast(Of Form), Function(h) TypeOf h Is frmFindingHilfe)
                    Finding("F2")(f)
                End Sub)
        ' Editing acts on the current finding, so F1 is renamed to F2 rather than a second finding
        ' being added.
        frm.tsbtnFindingBearbeiten.PerformClick()
        Assert.Equal("F2", frm.C1Findings.Columns("Bezeichnung").Value)
        Dialoge(Massnahme("M1"))
        frm.tsbtnMassnahmeerfassen.PerformClick()
        Dialoge(Massnahme("M2"))
        frm.tsbtnMassnahmeEdit.PerformClick()
        Assert.Equal("M2", frm.C1Massnahmen.Columns("Kurzbeschreibung").Value)
        Assert.Equal(4, frm.C1Massnahmen.Columns("Verantwortungnr").Value)
        ' The measure is deleted before its finding, leaving the finding without measures when it
        ' is removed.
        Dialoge(Knopf("Yes"))
        frm.tsbtnMassnahmeLoeschen.PerformClick()
        Assert.Equal(0, frm.C1Massnahmen.Splits(0).Rows.Count)
        Dialoge(Knopf("Yes"))
        frm.tsbtnFindingDelete.PerformClick()
        Assert.Equal(0, frm.C1Findings.Splits(0).Rows.Count)
        ' Resultat speichern (Typ 3 mit Anzahlen): Status 1 wird 2
        frm.txtBeschreibung.Text = "Befund"
        ' After saving, the result is reread from the database, not from the form.
        frm.txtFindingsHoch.Value = 2
        frm.TSBtnSave.PerformClick()
        Dim rs As New clsPruefschrittResultat
        rs.Get_Data(nr)
        Assert.Equal("Befund", rs.sBeschreibung.Value)
        Assert.Equal(2, rs.iFindings_hoch.Value)
        Assert.Equal(2, Stand(nr)(0))
        ' ungespeicherte Änderung: Abbrechen lässt offen, Ja speichert und schliesst
        frm.txtBeschreibung.Text = "Befund 2"
        ' With an unsaved change, closing asks first: Abbrechen keeps the form open, and Ja saves
        ' and then closes.
        Dialoge(Knopf("Abbrechen"))
        frm.Close()
        Assert.False(frm.IsDisposed)
        Dialoge(Knopf("Ja"))
        frm.Close()
        Assert.True(frm.IsDisposed)
        rs.Get_Data(nr)
        Assert.Equal("Befund 2", rs.sBeschreibung.Value)
    End Sub

    ' "Prüfung abgeschlossen": Resultattext 0 nie, 1 nur ohne, 2 und 3 nur mit Feststellungen, 4 nur mit
    ' Beschreibung; dann zur ISI (5), von dort abgeschlossen (6); bei Selbstkontrolle gleich 6; bei
    ' einem anderen Bearbeiter zurück an den Verantwortlichen (3) mit Nachricht.
    <Fact>
    Public Sub Pruefung_abgeschlossen_nach_Resultattext_und_Status()
        ' Runs as employee 2, the responsible. Each of the four texts below is rejected with a
        ' message answered by OK; the status must read 2, not the closing states 5 or 6.
        Anmelden(2)
        Dim nr = Neuer_Pruefschritt()
        Dim frm As New PruefschrittDetailsBearbeitung With {.Pruefschrittnr = nr}
        frm.Show()
        For Each t In {0, 2, 3, 4}
            frm.cbboxResultatText.SelectedValue = t
            Dialoge(Knopf("OK"))
            frm.btnPruefungabgeschlossen.PerformClick()
            Assert.Equal(2, Stand(nr)(0))
        Next
        ' Adds a finding, so that text 1 (only without findings) is now rejected and texts 2 and 3
        ' become valid.
        Dialoge(Finding("F"))
        frm.tsbtnNeuesFinding.PerformClick()
        frm.cbboxResultatText.SelectedValue = 1
        Dialoge(Knopf("OK"))
        frm.btnPruefungabgeschlossen.PerformClick()
        Assert.False(frm.IsDisposed)
        frm.cbboxResultatText.SelectedValue = 3
        Dialoge(Knopf("Yes"))
        frm.btnPruefungabgeschlossen.PerformClick()
        Assert.True(frm.IsDisposed)
        ' Accepted: the step moves to the ISI side with status 5 and responsible 3, and the form
        ' closes.
        Assert.Equal({5, 3}, Stand(nr))
        Anmelden(3)
        frm = New PruefschrittDetailsBearbeitung With {.Pruefschrittnr = nr}
        frm.Show()
        Dialoge(Knopf("Yes"))
        frm.btnPruefungabgeschlossen.PerformClick()
        Assert.Equal(6, Stand(nr)(0))
        ' anderer Bearbeiter (4): zurück an 2 mit Status 3 und Nachricht; mit Selbstkontrolle gleich 6
        For Each bSelbst In {True, False}
            ' First pass: self-control, finishing straight to {6, 3}. Second pass: the step is
            ' handed to employee 4, whose closing sends it back to employee 2 with status 3.
            Anmelden(2)
            nr = Neuer_Pruefschritt(bSelbst:=bSelbst)
            If Not bSelbst Then
                Dim ps = Schritt(nr)
                ps.iAktueller_Verantwortlicher = 4
                ps.Save_Data()
                Anmelden(4)
            End If
            frm = New PruefschrittDetailsBearbeitung With {.Pruefschrittnr = nr}
            frm.Show()
            frm.txtBeschreibung.Text = "nicht gemacht"
            frm.cbboxResultatText.SelectedValue = 4
            Dialoge(Knopf("Yes"))
            frm.btnPruefungabgeschlossen.PerformClick()
            Assert.Equal(If(bSelbst, {6, 3}, {3, 2}), Stand(nr))
        Next
        ' nr now holds the second-pass step, the only one where the return to the responsible
        ' happened.
        Assert.Equal(1L, Wert("SELECT COUNT(*) FROM Nachricht WHERE Typ = 3 AND Pruefschrittnr = " & nr))
    End Sub
    <Fact>
    Public Sub J5_Weiterleiten_Zurueckweisen_Abschliessen_Anzeigen()
        Anmelden(2)
        ' Employee 2 is the responsible, so the step starts under status 1 in this overview.
        Dim nr = Neuer_Pruefschritt()
        Using frm As New frmPruefschrittUebersicht
            frm.Show()
            Waehle(frm.TreeUebersicht, frm.C1Daten, 1, nr)
            Dialoge(Weitergabe(4, "bitte prüfen"))
            frm.WeiterleitenToolStripMenuItem.PerformClick()
            Assert.Equal({2, 4}, Stand(nr))
            ' Forwarding changes status 1 to 2, makes the chosen employee responsible, and stores
            ' one type-1 message addressed to that employee.
            Assert.Equal(1L, Wert("SELECT COUNT(*) FROM Nachricht WHERE Typ = 1 AND Empfaenger = 4 AND Pruefschrittnr = " & nr))
            Waehle(frm.TreeUebersicht, frm.C1Daten, 2, nr)
            Assert.Equal("bitte prüfen", frm.C1Notiz.Columns("Notiz").Value)
            Assert.Equal("Assessment zugeteilt von Muster Hans, hmuster zu Keller Peter, pkeller", frm.C1History.Columns("Beschreibung").Value)
            ' bei der ISI (Status 5, wie nach "Prüfung abgeschlossen")
            Dim ps = Schritt(nr)
            ' Sets status 5 directly in the database instead of going through the closing flow.
            ps.iStatusnr = 5
            ps.iAktueller_Verantwortlicher = 3
            ps.Save_Data()
        End Using
        Anmelden(3)
        Using frm As New frmPruefschrittUebersicht
            frm.Show()
            Waehle(frm.TreeUebersicht, frm.C1Daten, 5, nr)
            ' im Status 5 bietet das Kontextmenü dem aktuellen Verantwortlichen Zurückweisen und Abschliessen an
            frm.GetType.GetMethod("ctxMenuPruefschritt_Opening", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm, New ComponentModel.CancelEventArgs})
            ' The menu is never opened, so its private Opening handler is invoked through
            ' reflection to compute which items are available.
            Assert.True(frm.ZurückweisenToolStripMenuItem.Available And frm.AbschliessenToolStripMenuItem.Available)
            ' Rejection returns the step to the plan's responsible, so the employee box must be
            ' disabled and only the note is filled.
            Dialoge(Sub(f)
                        Assert.False(DirectCast(f, frmWeitergabe).cbboxmitarbeiter.Enabled)
                        Weitergabe(0, "nachbessern")(f)
                    End Sub)
            frm.ZurückweisenToolStripMenuItem.PerformClick()
            Assert.Equal({2, 2}, Stand(nr))
            Waehle(frm.TreeUebersicht, frm.C1Daten, 2, nr)
            Dialoge(Knopf("Yes"))
            ' After the rejection the step is at status 2 with employee 2, and closing still moves
            ' it to 6.
            frm.AbschliessenToolStripMenuItem.PerformClick()
            Assert.Equal(6, Stand(nr)(0))
            Waehle(frm.TreeUebersicht, frm.C1Daten, 6, nr)
            Assert.Equal("Assessment abgeschlossen von Meier Anna, ameier", frm.C1History.Columns("Beschreibung").Value)
            Dim ed = Geoeffnet(Sub() frm.AnzeigenToolStripMenuItem.PerformClick())
            Assert.True(ed.IsReadonly)
            Assert.False(ed.TSBtnSave.Available)
            ed.Close()
        End Using
    End Sub

    ' Bearbeiten nur durch den aktuellen Verantwortlichen und nicht im Status 6; bei einem von der ISI
    ' durchgeführten Schritt auch durch ISI-Mitarbeiter (3).
    <Fact>
    Public Sub Bearbeiten_oder_nur_lesen()
        ' Each case below is (step, logged-in employee, expected read-only). For the ordinary step
        ' only employee 2 may edit; for the ISI step, both 2 and the ISI employee 3 may.
        Anmelden(2)
        Dim nr = Neuer_Pruefschritt()
        Dim nrIsi = Neuer_Pruefschritt(bIsi:=True)
        Using isi As New frmISI
            isi.Show()
            For Each fall In {(nr, 2, False), (nr, 4, True), (nr, 3, True), (nrIsi, 3, False), (nrIsi, 4, True), (nrIsi, 2, False)}
                ' Logging in again without reloading the form shows that the read-only decision is
                ' made when the editor opens, from the current employee.
                Anmelden(fall.Item2)
                Waehle(isi.TreeUebersicht, isi.C1Daten, 1, fall.Item1)
                Dim ed = Geoeffnet(Sub() isi.BearbeitenToolStripMenuItem.PerformClick())
                Assert.Equal(fall.Item3, ed.IsReadonly)
                ed.Close()
            Next
            ' Sets status 6 directly, then refreshes so that both steps appear under status 6.
            For Each n In {nr, nrIsi}
                Dim ps = Schritt(n)
                ps.iStatusnr = 6
                ps.Save_Data()
            Next
            isi.tsbtnAktualisieren.PerformClick()
            ' Even the employees who could edit above get a read-only editor once the step is at
            ' status 6.
            For Each fall In {(nr, 2), (nrIsi, 3)}
                Anmelden(fall.Item2)
                Waehle(isi.TreeUebersicht, isi.C1Daten, 6, fall.Item1)
                Dim ed = Geoeffnet(Sub() isi.BearbeitenToolStripMenuItem.PerformClick())
                Assert.True(ed.IsReadonly)
                ed.Close()
            Next
        End Using
    End Sub

    <Fact>
    Public Sub J6_Assessment_Uebersicht()
        ' Runs as employee 1, who may assign. The finding and two measures give the measures grid
        ' a second row to select.
        Anmelden(1)
        Dim nr = Neuer_Pruefschritt()
        Dim fi As New clsFinding
        fi.Add_New()
        fi.iPruefschrittresultatnr = nr
        fi.Save_Data()
        Dim rs As New clsPruefschrittResultat
        rs.Add_New(nr)
        For i = 1 To 2
            Dim ma As New clsPruefschrittMassnahme
            ma.Add_New()
            ma.iPruefschrittfindingnr = fi.iPruefschrittfindingNr
            ma.Save_Data()
        Next
        Using isi As New frmISI
            isi.Show()
            ' wer zuteilen darf, hat die Dokument-Werkzeugleisten
            Assert.True(isi.DokumenteAllgemein.Show_Toolbar)
            ' The step is new, so it is listed under status 1 here as well.
            Waehle(isi.TreeUebersicht, isi.C1Daten, 1, nr)
            Assert.Matches("^Offen \(\d+\)$", isi.TreeUebersicht.SelectedNode.Text)
            Assert.Equal("Testplan " & Schritt(nr).iPruefplanNr.Value, isi.txtBezeichnung.Text)
            Assert.Equal("Meier Anna", isi.txtVerantwortungISI.Text)
            ' die zweite Massnahme wählen zeigt deren Dokumente
            isi.C1Massnahmen.Bookmark = 1
            ' The expected number comes from row 1 itself, so the check does not depend on the
            ' order in which the two measures were stored.
            Assert.Equal(CInt(isi.C1Massnahmen.Columns("Pruefschrittmassnahmenr").CellText(1)), isi.DokumenteMassnahmen.ThemaNr)
            Dialoge(Weitergabe(4, "zugeteilt"))
            ' Assigning keeps status 1, changes only the responsible to 4, and stores one type-1
            ' message.
            isi.AssessmentZuteilenToolStripMenuItem.PerformClick()
            Assert.Equal({1, 4}, Stand(nr))
            Assert.Equal(1L, Wert("SELECT COUNT(*) FROM Nachricht WHERE Typ = 1 AND Empfaenger = 4 AND Pruefschrittnr = " & nr))
            Waehle(isi.TreeUebersicht, isi.C1Daten, 1, nr)
            Dialoge(Weitergabe(3, "weiter"))
            ' Forwarding from status 1 moves the step to 2 with the chosen employee, here 3.
            isi.WeiterleitenToolStripMenuItem.PerformClick()
            Assert.Equal({2, 3}, Stand(nr))
            Waehle(isi.TreeUebersicht, isi.C1Daten, 2, nr)
            Assert.Equal("weiter", isi.C1Notiz.Columns("Notiz").Value)
            Dialoge(Weitergabe(0, "zurück"))
            ' Rejection sends the step back to employee 2, the plan's responsible, while keeping
            ' status 2.
            isi.ZurückweisenToolStripMenuItem.PerformClick()
            Assert.Equal({2, 2}, Stand(nr))
            Waehle(isi.TreeUebersicht, isi.C1Daten, 2, nr)
            Dialoge(Knopf("Yes"))
            isi.AbschliessenToolStripMenuItem.PerformClick()
            Assert.Equal(6, Stand(nr)(0))
            Waehle(isi.TreeUebersicht, isi.C1Daten, 6, nr)
            ' Assigning is no longer offered once the step is at status 6, and only viewing
            ' remains.
            Assert.False(isi.AssessmentZuteilenToolStripMenuItem.Available)
            Dim ed = Geoeffnet(Sub() isi.AnzeigenToolStripMenuItem.PerformClick())
            Assert.True(ed.IsReadonly)
            ed.Close()
        End Using
    End Sub
End Class
