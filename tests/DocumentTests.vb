' Dokumente (003 ThemenDokumente): das Steuerelement Dokumente, eingebaut und eingestellt wie in den Formularen
' von 001 (D1): Liste eines Besitzers, Neu per Dialog und per Drag and Drop, Öffnen, Bearbeiten, Löschen (soft),
' Hyperlink, Toolbar, Dokumente eines Assessment-Schritts.
Imports ThemenDokumente

Public Class DocumentTests
    ''' <summary>
    ''' Shared temp folder that Steuerelement passes as TempFilePath; opening a document writes the
    ''' file there under its plain file name, which the open checks read back.
    ''' </summary>
    Private Shared ReadOnly s_sTemp As String = IO.Path.Combine(IO.Path.GetTempPath(), "documenttests")
    ''' <summary>
    ''' Owner number picked once per test class instance, between 100000000 and 999999998, so a list
    ''' filtered by it starts empty and the files written by Datei get their own names.
    ''' </summary>
    Private ReadOnly m_iBesitzer As Integer = New Random().Next(100000000, 999999999)

    ''' <summary>
    ''' Sets the control up in two stages: first the designer's neutral values before the form
    ''' exists, then the runtime values after the form is shown.
    ''' </summary>
    Private Function Steuerelement(iDoktype As Integer, Optional iThemaNr As Integer = 0) As Dokumente
        IO.Directory.CreateDirectory(s_sTemp)
        ' wie der Designer von 001 ...
        Dim d As New Dokumente With {.ConnectionString = Nothing, .Doktype = 0, .Mitarbeiternr = 0, .Pruefschrittnr = 0, .TempFilePath = Nothing, .ThemaNr = 0}
        ' The host form stays out of the taskbar; each test closes it through FindForm at the end.
        Dim f As New Form With {.ShowInTaskbar = False}
        f.Controls.Add(d)
        f.Show()
        ' ... und die Formulare zur Laufzeit
        d.ConnectionString = AssetMgmt.Globals.sConnectionString
        d.Mitarbeiternr = 1
        ' Doktype and ThemaNr together pick the owner whose documents are listed; ThemaNr defaults
        ' to 0 when the list comes from a step number.
        d.Doktype = iDoktype
        d.ThemaNr = iThemaNr
        d.TempFilePath = s_sTemp
        Return d
    End Function

    ' Im Dokument-Dialog: eintragen, speichern, schliessen.
    Private Function Dialog(eintragen As Action(Of frmDokument)) As Action(Of Form)
        ' The cast throws if the modal form is not a frmDokument. Save is clicked before Quit so
        ' the entries are stored before the dialog closes.
        Return Sub(f)
                   eintragen(CType(f, frmDokument))
                   CType(f, frmDokument).TSBtnSave.PerformClick()
                   CType(f, frmDokument).TSBtnQuit.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Writes into the temp root, not into s_sTemp. The name carries the owner number, for example
    ''' owner 123456789 with "bericht.txt" gives "123456789bericht.txt".
    ''' </summary>
    Private Function Datei(sName As String, sInhalt As String) As String
        Dim s = IO.Path.Combine(IO.Path.GetTempPath(), m_iBesitzer & sName)
        IO.File.WriteAllText(s, sInhalt)
        Return s
    End Function

    Private Function Zeilen(d As Dokumente) As List(Of DataRow)
        ' Reads the grid's bound DataTable, so the rows show what the control last loaded, not the
        ' database.
        Return CType(d.C1Dokumente.DataSource, DataTable).Rows.Cast(Of DataRow).ToList()
    End Function

    Private Function Gespeichert(iNr As Integer) As DMS.clsDok
        ' A fresh clsDok loaded by number, so the asserts see the stored values rather than the
        ' control's copy.
        Dim k As New DMS.clsDok
        k.Get_Dokument(iNr)
        Return k
    End Function

    <Fact>
    Public Sub D1_Dokumente_eines_Besitzers()
        Dim d = Steuerelement(DocumentType.Finding, m_iBesitzer)
        Assert.Empty(Zeilen(d))
        ' Neu per Dialog, mit Datei (wie nach dem Dateiknopf)
        Dim sDatei = Datei("bericht.txt", "Inhalt " & m_iBesitzer)
        Dialoge(Dialog(Sub(f)
                           f.txtBezeichnung.Text = "Bericht"
                           f.txtFilename.Text = sDatei
                           f.txtOriginalFilename_incl_path.Text = sDatei
                           f.txtDateiname.Text = IO.Path.GetFileName(sDatei)
                       End Sub))
        ' The dialog's answer is set up before this click, because the click opens the modal
        ' frmDokument.
        d.ToolStripButton1.PerformClick()
        ' Single also checks that exactly one row exists after the first insert.
        Dim iNr As Integer = Zeilen(d).Single()("Dokumentnr")
        Assert.Equal("Bericht", Zeilen(d).Single()("Bezeichnung"))
        ' Öffnen: der Inhalt aus der Datenbank ersetzt die Datei im Temp-Ordner (das Starten selbst darf fehlschlagen)
        Dim sTemp = IO.Path.Combine(s_sTemp, IO.Path.GetFileName(sDatei))
        ' An older, longer text in the target file: the equality below only holds if opening
        ' replaces the whole file with the stored content.
        IO.File.WriteAllText(sTemp, "eine ältere, längere Fassung derselben Datei")
        d.ToolStripButton3.PerformClick()
        Assert.Equal(IO.File.ReadAllText(sDatei), IO.File.ReadAllText(sTemp))
        ' Informationen bearbeiten
        Dialoge(Dialog(Sub(f) f.txtBeschreibung.Text = "geändert"))
        d.ToolStripButton4.PerformClick()
        Assert.Equal("geändert", Gespeichert(iNr).sBeschreibung.Value)
        Assert.Equal(m_iBesitzer, Gespeichert(iNr).iKeyValue.Value)
        ' Drag and Drop einer Datei
        Dim sDrop = Datei("drop.txt", "fallen gelassen")
        Dialoge(Dialog(Sub(f)
                           ' erst Hyperlink, dann wieder Dokument gewählt: die Datei wird doch gespeichert
                           f.cboxDokumenttyp.Text = "Hyperlink"
                           f.cboxDokumenttyp.Text = "Dokument"
                       End Sub))
        ' Drop data holding one file path; the coordinates and key state are zero.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {sDrop}), 0, 0, 0, DragDropEffects.All, DragDropEffects.All)
        ' The drop is raised through the protected OnDragDrop handler, since no real drag takes
        ' place.
        Ausloesen(d.C1Dokumente, "OnDragDrop", e)
        Dim rDrop = Zeilen(d).Single(Function(r) r("Filename") = IO.Path.GetFileName(sDrop))
        ' Bookmark selects the dropped row, so ToolStripButton3 opens that document and not the
        ' first one.
        d.C1Dokumente.Bookmark = Zeilen(d).IndexOf(rDrop)
        ' The temp copy is removed first, so the file read below can only have come from the open.
        IO.File.Delete(IO.Path.Combine(s_sTemp, IO.Path.GetFileName(sDrop)))
        d.ToolStripButton3.PerformClick()
        Assert.Equal("fallen gelassen", IO.File.ReadAllText(IO.Path.Combine(s_sTemp, IO.Path.GetFileName(sDrop))))
        ' Hyperlink
        Dialoge(Dialog(Sub(f)
                           f.cboxDokumenttyp.Text = "Hyperlink"
                           f.txtBezeichnung.Text = "Link"
                           f.txtHyperlink.Text = "http://example.org/" & m_iBesitzer
                       End Sub))
        d.ToolStripButton1.PerformClick()
        Dim k = Gespeichert(Zeilen(d).Single(Function(r) r("Bezeichnung") = "Link")("Dokumentnr"))
        ' A hyperlink is stored with Speichertyp 3 and the URL in sOriginalFilename_incl_Path, not
        ' as file content.
        Assert.Equal({"3", "http://example.org/" & m_iBesitzer}, {k.iSpeichertypNr.ToString(), k.sOriginalFilename_incl_Path.Value})
        ' Löschen (soft): Zeile bleibt, Aktiv aus
        d.C1Dokumente.Bookmark = Zeilen(d).FindIndex(Function(r) r("Dokumentnr") = iNr)
        ' Confirms the prompt by clicking the button whose text is "Yes" once the "&" mnemonic is
        ' removed.
        Dialoge(Sub(m) m.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick())
        d.ToolStripButton2.PerformClick()
        Assert.False(Gespeichert(iNr).bAktiv.Value)
        ' Still three rows (report, dropped file, link): the soft delete keeps the row and only
        ' clears Aktiv.
        Assert.Equal(3, Zeilen(d).Count)
        ' Toolbar aus
        d.Show_Toolbar = False
        ' Or evaluates both sides, so the assert fails if either the toolbar or dropping is still
        ' enabled.
        Assert.False(d.ToolStrip1.Visible Or d.C1Dokumente.AllowDrop)
        d.FindForm().Close()
    End Sub

    ' Ein Assessment-Schritt zeigt die Dokumente seines Plans (DokTypeImage 3).
    <Fact>
    Public Sub Dokumente_eines_Assessment_Schritts()
        Dim d = Steuerelement(DocumentType.Pruefschritt)
        ' The step is inserted inactive, with the random number as its plan number, through the
        ' shared provider. The connection is opened just around the Insert.
        Dim s As New AssetMgmt.db.clsPruefschritt With {.iPruefplanNr = m_iBesitzer, .bAktiv = False, .cpMainConnectionProvider = AssetMgmt.Globals.conn}
        AssetMgmt.Globals.conn.sConnectionString = AssetMgmt.Globals.sConnectionString
        AssetMgmt.Globals.conn.OpenConnection()
        s.Insert()
        AssetMgmt.Globals.conn.CloseConnection(True)
        ' The document belongs to the plan, not to the step, so it can only show up through the
        ' step's plan.
        Dim iDok = New DMS.clsDok().Add_New(m_iBesitzer, DocumentType.Pruefplan)
        ' The rows are read right after this assignment, so setting Pruefschrittnr is what loads
        ' the list.
        d.Pruefschrittnr = s.iPruefschrittNr.Value
        Assert.Equal(3, Zeilen(d).Single(Function(r) r("Dokumentnr") = iDok)("DokTypeImage"))
        d.FindForm().Close()
    End Sub

    ' Ein weiteres Dokumente-Steuerelement lässt Verbindung, Mitarbeiter und Temp-Ordner der anderen stehen.
    <Fact>
    Public Sub Neues_Steuerelement_ueberschreibt_nichts()
        Dim d = Steuerelement(DocumentType.Vorgabe, m_iBesitzer)
        Dim neu As New Dokumente
        ' After a second control is constructed, the ThemenDokumente globals must still hold the
        ' first control's connection, employee 1 and temp folder.
        Assert.Equal({AssetMgmt.Globals.sConnectionString, "1", s_sTemp}, {ThemenDokumente.Globals.sConnectionString, CStr(ThemenDokumente.Globals.Mitarbeiternr), ThemenDokumente.Globals.TmpFilepath})
        Dim iDok = New DMS.clsDok().Add_New(m_iBesitzer, DocumentType.Vorgabe)
        ' The list is reloaded because the document was added after the control had loaded it.
        d.Refresh_Dokumente()
        Assert.Equal(iDok, Zeilen(d).Single()("Dokumentnr"))
        d.FindForm().Close()
    End Sub
End Class
