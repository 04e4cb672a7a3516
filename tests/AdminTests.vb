Imports System.Reflection
Imports AssetMgmt

' Administration und Extras (J11–J16) und was J18 ausser Set_Form_Security braucht: Spaltentitel und Tooltips.
Public Class AdminTests

    ''' <summary>
    ''' Loads employee 1 into the global employee object through the shared connection provider.
    ''' Every test calls this first, so code that reads the logged-in employee finds a filled
    ''' record. The connection is open only around SelectOne.
    ''' </summary>
    Private Shared Sub Anmelden()
        Globals.clsmitarbeiter.iMitarbeiternr = 1
        Globals.clsmitarbeiter.cpMainConnectionProvider = Globals.conn
        Globals.conn.OpenConnection()
        Globals.clsmitarbeiter.SelectOne()
        Globals.conn.CloseConnection(True)
    End Sub

    ''' <summary>
    ''' Calls an instance method by name, public or not, so the tests can run event handlers such as
    ''' SysMenuTree_DragDrop directly. An unknown name makes GetMethod return Nothing, and Invoke
    ''' then fails. An overloaded name makes GetMethod throw AmbiguousMatchException. An exception
    ''' thrown inside the method arrives wrapped in a TargetInvocationException.
    ''' </summary>
    Private Shared Function Aufruf(o As Object, name As String, ParamArray args() As Object) As Object
        Return o.GetType.GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(o, args)
    End Function

    ''' <summary>
    ''' A bare MDI container stands in for the main window. Child forms that the menu opens can then
    ''' be found in its MdiChildren.
    ''' </summary>
    Private Shared Function Hauptfenster() As Form
        Return New Form With {.IsMdiContainer = True, .ShowInTaskbar = False, .Size = New Size(1000, 700)}
    End Function

    ' J11: Menübaum laden, Eintrag anlegen und speichern, Doppelklick öffnet den Domain-Editor mit den Spaltentiteln.
    <Fact>
    Public Sub J11_Sysadmin_Menue_speichern_und_Editor_oeffnen()
        Anmelden()
        Using haupt = Hauptfenster()
            haupt.Show()
            Dim menu As New frmSysadminMenu With {.MdiParent = haupt}
            menu.Show()
            ' The test depends on the first root having Stammdaten as its first child. This
            ' assertion checks that layout before anything is changed.
            Dim stamm As TreeNode = menu.SysMenuTree.Nodes(0).Nodes(0)
            Assert.Equal("Stammdaten", stamm.Text)
            Dim neu = stamm.Nodes.Add("Test " & Now.Ticks)
            ' Tag 0 is the value the next assertion expects the save to replace with a non-zero
            ' key.
            neu.Tag = 0
            menu.MnuSave.PerformClick()
            Assert.NotEqual(0, CInt(neu.Tag))
            ' The new entry under Stammdaten is expected to get ParentID 2 in the table.
            Assert.Equal(2, CInt(Wert("select ParentID from sysadminfunktion where sysadminfnktnr = " & neu.Tag)))
            ' auf "Berechtigungen" ziehen und wieder speichern
            Dim ziel As TreeNode = menu.SysMenuTree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Berechtigungen")
            ' DragEventArgs carries screen coordinates, so a point two pixels inside the target
            ' node's bounds is converted with PointToScreen. The handler is called directly
            ' because no real drag takes place.
            Dim p = menu.SysMenuTree.PointToScreen(New Point(ziel.Bounds.X + 2, ziel.Bounds.Y + 2))
            ' KeyState 0 with the Move effect is a plain move without modifier keys.
            Aufruf(menu, "SysMenuTree_DragDrop", menu.SysMenuTree, New DragEventArgs(New DataObject(neu), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
            menu.MnuSave.PerformClick()
            Assert.Equal(CInt(ziel.Tag), CInt(Wert("select ParentID from sysadminfunktion where sysadminfnktnr = " & neu.Tag)))
            ' mit Ctrl kopieren gibt beim Speichern einen neuen Eintrag
            Dim verschoben = ziel.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = neu.Text)
            ' The target's bounds are read again because the tree may have changed layout after
            ' the move and the save.
            p = menu.SysMenuTree.PointToScreen(New Point(ziel.Bounds.X + 2, ziel.Bounds.Y + 2))
            ' KeyState 8 is the Ctrl flag of DragEventArgs.KeyState, so this drop is a copy. The
            ' copy is expected to be the last child of the target.
            Aufruf(menu, "SysMenuTree_DragDrop", menu.SysMenuTree, New DragEventArgs(New DataObject(verschoben), 8, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy))
            Dim kopie = ziel.Nodes.Cast(Of TreeNode).Last()
            menu.MnuSave.PerformClick()
            ' The copy must be saved as its own row, with a different key but the same text as the
            ' moved entry.
            Assert.NotEqual(CInt(verschoben.Tag), CInt(kopie.Tag))
            Assert.Equal(neu.Text, CStr(Wert("select Bezeichnung from sysadminfunktion where sysadminfnktnr = " & kopie.Tag)))
            ' auf sich selbst oder auf leere Fläche ziehen ändert nichts
            Dim q = menu.SysMenuTree.PointToScreen(New Point(verschoben.Bounds.X + 2, verschoben.Bounds.Y + 2))
            ' Dropping a node onto itself, and then onto empty space, must both leave it under the
            ' target; the Same assertion checks this after both calls.
            Aufruf(menu, "SysMenuTree_DragDrop", menu.SysMenuTree, New DragEventArgs(New DataObject(verschoben), 0, q.X, q.Y, DragDropEffects.Move, DragDropEffects.Move))
            ' First the bottom-left corner of the client area is checked to be free of nodes, so
            ' the second drop really hits nothing. A tree full enough to reach that corner fails
            ' here, before the drop.
            Dim leer = New Point(2, menu.SysMenuTree.ClientSize.Height - 2)
            Assert.Null(menu.SysMenuTree.GetNodeAt(leer))
            leer = menu.SysMenuTree.PointToScreen(leer)
            Aufruf(menu, "SysMenuTree_DragDrop", menu.SysMenuTree, New DragEventArgs(New DataObject(verschoben), 0, leer.X, leer.Y, DragDropEffects.Move, DragDropEffects.Move))
            Assert.Same(ziel, verschoben.Parent)
            ' Only the moved entry and its copy were created, so these two rows are deleted. If an
            ' assertion above fails, this line is never reached and the rows stay in the table.
            Wert("delete from sysadminfunktion where sysadminfnktnr in (" & neu.Tag & "," & kopie.Tag & ")")

            menu.SysMenuTree.SelectedNode = stamm.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Mitarbeiter")
            ' OnDoubleClick is protected, so it is invoked by reflection to raise DoubleClick on
            ' the tree with Mitarbeiter selected, as a user's double-click would.
            GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu.SysMenuTree, {EventArgs.Empty})
            ' Single fails if no editor, or more than one, was opened as an MDI child of the
            ' container.
            Dim ed = haupt.MdiChildren.OfType(Of frmDomainEditor).Single()
            Assert.Equal("Nr.", ed.C1Daten.Columns("mitarbeiternr").Caption)
            Assert.True(ed.C1Daten.Splits(0).DisplayColumns.Count > 3 AndAlso ed.C1Daten.Columns.Count > 0)
            ed.Close()
            menu.Close()
        End Using
    End Sub

    ' J11: der Domain-Editor speichert eine geänderte Zeile (pr_<T>_Update).
    <Fact>
    Public Sub J11_Domaineditor_speichert()
        Anmelden()
        Dim ed As New frmDomainEditor("Prioritaet") With {.ShowInTaskbar = False}
        ed.Show()
        ' The test assumes the first row by Prioritaetnr is grid row 0 (Bookmark 0). The value
        ' read here is then the one the edit replaces and later writes back.
        Dim alt = Wert("select Bezeichnung from Prioritaet order by Prioritaetnr limit 1")
        ed.C1Daten.Bookmark = 0
        ed.C1Daten.Columns("Bezeichnung").Value = "Test-Prio"
        ed.TSBtnSave.PerformClick()
        Assert.Equal("Test-Prio", Wert("select Bezeichnung from Prioritaet order by Prioritaetnr limit 1"))
        ' The old text is restored through the same save path. If the first assertion fails, the
        ' table keeps Test-Prio.
        ed.C1Daten.Columns("Bezeichnung").Value = alt
        ed.TSBtnSave.PerformClick()
        ed.Close()
    End Sub

    ' J11: der Editor für externe Tabellen speichert beim Schliessen, wenn die Frage (Meldung 3) mit Ja beantwortet wird.
    <Fact>
    Public Sub J11_Externe_Tabelle_speichert_beim_Schliessen()
        Anmelden()
        Dim ed As New frmDomainEditorExtTables("Zeitpunkt", Globals.sConnectionString) With {.ShowInTaskbar = False}
        ed.Show()
        ' Column 0 is taken as the row key for the check query below.
        Dim nr = ed.C1Daten.Columns(0).Value, alt = ed.C1Daten.Columns("Bezeichnung").Value
        ed.C1Daten.Columns("Bezeichnung").Value = "Test-Zeitpunkt"
        ' Closing with unsaved changes shows a modal question that blocks the Close call. The Tick
        ' of this WinForms timer runs in that dialog's message loop, finds the open frmMsgBox and
        ' clicks Yes. The timer stops itself, so it clicks only once. If no dialog appears, it
        ' keeps ticking.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim m = Application.OpenForms.OfType(Of frmMsgBox).FirstOrDefault()
                               If m Is Nothing Then Return
                               t.Stop()
                               m.btnYes.PerformClick()
                           End Sub
        t.Start()
        ed.Close()
        Dim sql = "select Bezeichnung from Zeitpunkt where Zeitpunktnr = " & nr
        Assert.Equal("Test-Zeitpunkt", Wert(sql))
        ' The old text is restored by a direct parameterised update instead of through the editor,
        ' so the restore does not depend on the dialog again.
        Using con As New SqlClient.SqlConnection(Globals.sConnectionString), cmd As New SqlClient.SqlCommand("update Zeitpunkt set Bezeichnung = @b where Zeitpunktnr = " & nr, con)
            cmd.Parameters.AddWithValue("@b", alt)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' J11: der Verbindungseditor verknüpft die aktuellen Zeilen links und rechts (Insert_Bottom_Table, Save).
    <Fact>
    Public Sub J11_Verbindungseditor_verbindet()
        Anmelden()
        Dim ed As New frmVerbindungEditor("mitarbeiter", "funktionsgruppe", "mitarbeiter_funktionsgruppe", 17) With {.ShowInTaskbar = False}
        ed.Show()
        ' The current rows of the left and right grids form the pair that BtnVerbinden links. The
        ' count query below counts exactly that pair before and after.
        Dim ma = ed.C1DatenLeft.Columns(0).Value, fg = ed.C1DatenRight.Columns(0).Value
        Dim sql = "select count(*) from mitarbeiter_funktionsgruppe where mitarbeiternr = " & ma & " and funktionsgruppenr = " & fg
        Dim vorher = CInt(Wert(sql))
        ed.BtnVerbinden.PerformClick()
        Assert.Equal(vorher + 1, CInt(Wert(sql)))
        ' Afterwards the bottom grid must list as many rows as the left employee has links in the
        ' table.
        Assert.Equal(CInt(Wert("select count(*) from mitarbeiter_funktionsgruppe where mitarbeiternr = " & ma)), ed.C1DatenBottom.Splits(0).Rows.Count)
        ed.Close()
        ' The newest link is removed as the row with the highest key. The inner select wraps the
        ' table in a derived table, because MariaDB refuses a subquery that reads the very table
        ' the DELETE changes.
        Wert("delete from mitarbeiter_funktionsgruppe where mitarbeiter_funktionsgruppenr = (select max(mitarbeiter_funktionsgruppenr) from (select * from mitarbeiter_funktionsgruppe) x)")
    End Sub

    ' J11: Reportdatei der Auswertung in die Datenbank und zurück ins Dateisystem (MyDocMgmt).
    <Fact>
    Public Sub J11_Reportdatei_DB_und_zurueck()
        Anmelden()
        Dim quelle = IO.Path.GetTempFileName(), ziel = IO.Path.GetTempFileName()
        ' Byte 250 is above 127, so the round trip also shows that bytes outside ASCII survive.
        ' The six-byte target file makes the assertion prove the file is replaced and not merely
        ' overwritten at its start.
        IO.File.WriteAllBytes(quelle, {1, 2, 3, 250})
        IO.File.WriteAllBytes(ziel, {9, 9, 9, 9, 9, 9})
        Dim doc As New QUAVAREL.VV.Utils.MyDocMgmt
        ' The key is 9000 plus the current second, so 9000 to 9059. Two runs within the same
        ' second use the same key.
        Dim nr = 9000 + Now.Second
        doc.Save_RptDatei(nr, quelle)
        doc.Get_RptDatei(nr, ziel)
        Assert.Equal(New Byte() {1, 2, 3, 250}, IO.File.ReadAllBytes(ziel))
        Wert("delete from AuswertungRptDatei where AuswertungDateiNr = " & nr)
    End Sub

    ' J11: "Spaltentitel generieren": Tabelle im Dialog wählen, sp_update_spalten legt die Zeilen an.
    <Fact>
    Public Sub J11_Spaltentitel_generieren()
        Anmelden()
        ' Earlier rows for Zeitpunkt are deleted, so the count afterwards comes only from this
        ' generation.
        Wert("delete from spalten where tabelle = 'Zeitpunkt'")
        ' The table selector is modal inside PerformClick. The timer waits until the list is
        ' filled, selects Zeitpunkt and confirms. FindStringExact gives -1 when the entry is
        ' missing, which leaves nothing selected.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim sel = Application.OpenForms.OfType(Of frmSysadminTableSelector).FirstOrDefault()
                               If sel Is Nothing OrElse sel.lstTabellen.Items.Count = 0 Then Return
                               t.Stop()
                               sel.lstTabellen.SelectedIndex = sel.lstTabellen.FindStringExact("Zeitpunkt")
                               sel.btnOK.PerformClick()
                           End Sub
        t.Start()
        Dim menu As New frmSysadminMenu
        menu.SpaltentitelGenerierenToolStripMenuItem.PerformClick()
        ' More than two rows must exist for Zeitpunkt after generating. The rows are deleted again
        ' so that later runs start from the same state.
        Assert.True(CInt(Wert("select count(*) from spalten where tabelle = 'Zeitpunkt'")) > 2)
        Wert("delete from spalten where tabelle = 'Zeitpunkt'")
    End Sub

    ' J11: FINMA-Kategorie anlegen (frmKategorie, clsKategorie); J12: sie erscheint in der FINMA-Struktur (frmPruefplan).
    <Fact>
    Public Sub J11_J12_Kategorie_anlegen_und_Struktur_zeigen()
        Anmelden()
        Dim name = "Kat " & Now.Ticks
        Dim k As New frmKategorie With {.ShowInTaskbar = False}
        k.Show()
        k.txtKategorie.Text = name
        ' The structure number and the name together form the node text searched for below: 9.9, a
        ' space, then the name.
        k.txtStrukturNr.Text = "9.9"
        k.btnSave.PerformClick()
        Dim st As New frmPruefplan With {.ShowInTaskbar = False}
        st.Show()
        Dim gefunden = False
        For Each n As DevComponents.AdvTree.Node In st.TreeStammdaten.Nodes
            ' Only the top-level nodes of TreeStammdaten are searched. The non-short-circuit Or
            ' keeps gefunden True once a node has matched.
            gefunden = gefunden Or n.Text = "9.9 " & name
        Next
        st.Close()
        Assert.True(gefunden)
        ' The name is Kat followed by digits, so it can be put into the SQL literal without
        ' escaping quotes.
        Wert("delete from Kategorie where Bezeichnung = '" & name & "'")
    End Sub

    ' J13: Objekt-Lister erfasst die Controls und Menüeinträge eines Formulars als Sicherheitsobjekte.
    <Fact>
    Public Sub J13_Objekt_Lister_erfasst_Controls()
        Anmelden()
        ' Ticks modulo 100000 keeps the form name short. A later run with the same remainder would
        ' find rows that a failed earlier run left behind.
        Dim name = "frmTest" & Now.Ticks Mod 100000
        Using f As New Form With {.Name = name, .ShowInTaskbar = False}
            Dim ms As New MenuStrip With {.Name = "MenuStrip1"}
            ms.Items.Add(New ToolStripMenuItem("Datei") With {.Name = "DateiToolStripMenuItem"})
            f.Controls.Add(ms)
            f.Controls.Add(New Button With {.Name = "btnOK"})
            f.Show()
            Dim sec As New Utils.MySecurity
            sec.List_Form_Controls(f)
            ' List_Form_Controls runs twice, so the counts of exactly 1 below show that a second
            ' pass adds no duplicate rows, neither for the button nor for the menu item.
            sec.List_Form_Controls(f)
        End Using
        Assert.Equal(1, CInt(Wert("select count(*) from SecurityObject where SecurityForm = '" & name & "' and SecurityObject = 'btnOK'")))
        Assert.Equal(1, CInt(Wert("select count(*) from SecurityObject where SecurityForm = '" & name & "' and SecurityObjectItem = 'DateiToolStripMenuItem'")))
        Wert("delete from SecurityObject where SecurityForm = '" & name & "'")
    End Sub

    ' J14: Vorlaufzeiten der Erinnerungsmails speichern und wieder lesen.
    <Fact>
    Public Sub J14_Erinnerungsmails_speichern_und_lesen()
        Anmelden()
        Dim f As New frmMailInfo With {.ShowInTaskbar = False}
        f.Show()
        ' The lead times 7 and 3 are saved here. A second, fresh form must show them, so the
        ' values come back from the database and not from the first form's state.
        f.cbboxmailtyp1.Text = "7"
        f.cbboxmailtyp2.Text = "3"
        f.btnSave.PerformClick()
        f.Close()
        Dim g As New frmMailInfo With {.ShowInTaskbar = False}
        g.Show()
        Assert.Equal("7", g.cbboxmailtyp1.Text)
        Assert.Equal("3", g.cbboxmailtyp2.Text)
        g.Close()
        ' The cleanup removes all reminder rows of employee 1, the employee that Anmelden loads.
        Wert("delete from Erinnerungsmail where Mitarbeiternr = 1")
    End Sub

    ' J15: Demo Assessment-Generierung erzeugt ein Assessment zum Plan; Demo Mail-Generierung listet die Nachricht.
    <Fact>
    Public Sub J15_Demo_Generierungen()
        Anmelden()
        Dim key As New DB.clsMyKey_Tabelle With {.cpMainConnectionProvider = Globals.conn}
        ' The plan takes its key from get_dbkey before the insert. It is inserted through the data
        ' class while the shared connection is open only for the Insert call.
        Dim plan As New DB.clsPruefplan With {.cpMainConnectionProvider = Globals.conn, .iPruefplanNr = CInt(key.get_dbkey("Pruefplan")),
            .sBezeichnung = "Demo", .iPeriodizitaetNr = 3, .daErstmals_am = Today, .iVerantwortlichNr = 1, .bAktiv = True,
            .daGueltig_Bis = New Date(2099, 1, 1), .bKein_Mailversand = False}
        Globals.conn.OpenConnection()
        plan.Insert()
        Globals.conn.CloseConnection(True)
        Dim a As New Demo_Assessmentgenerierung With {.ShowInTaskbar = False}
        a.Show()
        a.cbxPruefplan.SelectedValue = plan.iPruefplanNr.Value
        a.btnGenerieren.PerformClick()
        ' After generating for the new plan, exactly one row is expected in the view of the grid's
        ' DataTable.
        Assert.Equal(1, CType(a.dgvPruefschritte.DataSource, DataTable).DefaultView.Count)
        a.Close()
        ' The highest step number of the plan is taken as the assessment the generation just
        ' created. The mail list must contain a row whose Assessment column shows it.
        Dim nr = Wert("select max(PruefschrittNr) from Pruefschritt where PruefplanNr = " & plan.iPruefplanNr.Value)
        Dim m As New Demo_Mailgenerierung With {.ShowInTaskbar = False}
        m.Show()
        Assert.Contains(CType(m.dgvMails.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) r("Assessment").ToString = nr.ToString)
        m.Close()
        ' Messages go first, then the steps, then the plan, so rows that refer to the plan are
        ' removed before the plan itself.
        Wert("delete from Nachricht where Pruefschrittnr = " & nr)
        Wert("delete from Pruefschritt where PruefplanNr = " & plan.iPruefplanNr.Value)
        Wert("delete from Pruefplan where PruefplanNr = " & plan.iPruefplanNr.Value)
    End Sub

    ' J16: Auswertungen öffnet die Berichtsauswahl von _FRReporting im Hauptfenster.
    <Fact>
    Public Sub J16_Auswertungen_oeffnet_Berichtsauswahl()
        Anmelden()
        ' Application record 1 is loaded into the global application object before the menu
        ' handler runs.
        Globals.clsapplication.iApplikationsnr = 1
        Globals.clsapplication.cpMainConnectionProvider = Globals.conn
        Globals.clsapplication.SelectOne()
        Dim haupt As New frmMain
        ' The click handler is invoked by reflection on a main window that is never shown. The
        ' report selection is then looked up among its MDI children by type name.
        Aufruf(haupt, "AuswertungenToolStripMenuItem_Click", haupt, EventArgs.Empty)
        Assert.Contains(haupt.MdiChildren, Function(c) c.GetType.Name = "FrmReportSelect")
        haupt.Dispose()
    End Sub

    ' J18: Titel, Breite, Reihenfolge, Haken und Tips der Spalten aus der Tabelle spalten.
    <Fact>
    Public Sub J18_Spaltentitel_aus_Tabelle_spalten()
        Anmelden()
        ' A table with an integer aktiv, a string name and an integer mitarbeiternr, in that
        ' order, is bound to a bare grid. Globals.Spaltendaten is cleared before the call, so the
        ' titles are read anew.
        Dim t As New DataTable
        For Each s In {"aktiv", "name", "mitarbeiternr"}
            t.Columns.Add(s, If(s = "name", GetType(String), GetType(Integer)))
        Next
        t.Rows.Add(1, "Muster", 7)
        Using f As New Form With {.ShowInTaskbar = False}
            Dim g As New C1.Win.C1TrueDBGrid.C1TrueDBGrid
            f.Controls.Add(g)
            g.DataSource = t
            Globals.Spaltendaten.Rows.Clear()
            Dim sp As New Utils.Tabellenspalte
            sp.Spaltentitel_aktualisieren(g, "mitarbeiter", t, True)
            f.Show()
            Assert.Equal("Nr.", g.Columns("mitarbeiternr").Caption)
            Assert.Equal(120, g.Splits(0).DisplayColumns("name").Width)
            ' The expected display order puts mitarbeiternr first and aktiv last, the reverse of
            ' the table's order. The cell of aktiv, index 0, must be a check box cell. The grid is
            ' cast to DataGridView for both checks.
            Assert.Equal({"mitarbeiternr", "name", "aktiv"}, CType(g, DataGridView).Columns.Cast(Of DataGridViewColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name))
            Assert.IsType(Of DataGridViewCheckBoxCell)(CType(g, DataGridView).Rows(0).Cells(0))
            sp.Tabelle = "mitarbeiter" : sp.Feld = "tgnummer"
            sp.getspalte()
            ' getspalte looks up one entry by Tabelle and Feld. The tip text stored for tgnummer
            ' in mitarbeiter is expected to be Anmeldename.
            Assert.Equal("Anmeldename", sp.TipText)
        End Using
    End Sub

    ' J18: Tooltips aus der Tabelle ToolTip beim Sicherheitsdurchgang; offener Tooltip-Editor erhält Formular und Control.
    <Fact>
    Public Sub J18_Tooltips_und_Tooltip_Editor()
        Anmelden()
        Dim ed As New FrmToolTipEditor With {.ShowInTaskbar = False}
        ed.Show()
        ' With the editor open, Edit_Tooltip must pass the form and control names into it.
        Globals.MyEventHanlder.Edit_Tooltip("frmTipTest", "btnTip")
        Assert.Equal("btnTip", ed.txtControlname.Text)
        ed.txtToolTip.Text = "Hilfe " & Now.Ticks
        ed.btnSave.PerformClick()
        Dim tip = ed.txtToolTip.Text
        ' The text box is cleared before the second Edit_Tooltip, so the assertion shows the saved
        ' text is read back from storage.
        ed.txtToolTip.Text = ""
        Globals.MyEventHanlder.Edit_Tooltip("frmTipTest", "btnTip")
        Assert.Equal(tip, ed.txtToolTip.Text)
        ' Set_ToolTips is True while the editor is open and False once it is closed.
        Assert.True(Globals.Set_ToolTips)
        ed.Close()
        Assert.False(Globals.Set_ToolTips)

        Using f As New Form With {.Name = "frmTipTest", .ShowInTaskbar = False}
            Dim b As New Button With {.Name = "btnTip"}
            f.Controls.Add(b)
            f.Show()
            Dim sec As New Utils.MySecurity
            sec.Set_Form_Security(f)
            ' m_ToolTips is a private field, read by reflection to check the tip that
            ' Set_Form_Security put on the button.
            Dim tt = CType(GetType(Utils.MySecurity).GetField("m_ToolTips", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(sec), QUAVAREL.VV.Utils.clsToolTips)
            Assert.Equal(tip, tt.MyTooltip.GetToolTip(b))
        End Using
        Wert("delete from ToolTip where FormularName = 'frmTipTest'")
    End Sub
End Class
