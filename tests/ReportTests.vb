' Berichte (002 _FRReporting), geöffnet wie in frmMain (Auswertungen): R1 Berichtsauswahl mit Filtern,
' Parametersätzen, Tabelle, Excel-Export und Bericht; R2 DefaultReport. Die Daten legt jeder Test selbst an:
' Kontrollen (Massnahme, Bericht 3 "Kontrollen", SQL) ohne Verantwortliche und inaktive Assessment-Schritte
' (Bericht 1 "Assessments", SP), damit sie in keiner Arbeitsliste anderer Tests erscheinen.
Imports _FRReporting

''' <summary>
''' Each test builds its own MDI parent with Anmelden, inserts its own rows, drives the report forms
''' through their buttons and protected event raisers, and reads the results back from the resulting
''' child forms.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' Temp folder shared by all tests. Anmelden creates it and hands it to the reporting object as
    ''' TempFilePath, and the Excel check looks for new .xlsx files in it.
    ''' </summary>
    Private Shared ReadOnly s_sTemp As String = IO.Path.Combine(IO.Path.GetTempPath(), "reporttests")
    ''' <summary>
    ''' Random day from 1900-01-01 up to 31999 days later. Next(32000) yields 0 to 31999, so the
    ''' latest possible day is about 87 years on. Filters on Termin with this day make it unlikely
    ''' to pick up rows from other runs.
    ''' </summary>
    Private ReadOnly m_dTag As Date = New Date(1900, 1, 1).AddDays(New Random().Next(32000))
    Private m_fr As New _FRReporting._FRReporting

    ''' <summary>
    ''' Points the global connection and employee 1 at the database and loads that employee. It then
    ''' configures m_fr with the connection, employee number and temp path, and returns a visible
    ''' MDI container for the report forms to open in.
    ''' </summary>
    Private Function Anmelden() As Form
        AssetMgmt.Globals.conn.sConnectionString = AssetMgmt.Globals.sConnectionString
        ' Sets the thread culture, so the dates the tests compare as dd.MM.yyyy text use de-CH
        ' conventions.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-CH")
        AssetMgmt.Globals.clsmitarbeiter.iMitarbeiternr = 1
        AssetMgmt.Globals.clsmitarbeiter.cpMainConnectionProvider = AssetMgmt.Globals.conn
        AssetMgmt.Globals.clsmitarbeiter.SelectOne()
        IO.Directory.CreateDirectory(s_sTemp)
        m_fr.ConnectionString = AssetMgmt.Globals.sConnectionString
        m_fr.Mitarbeiternr = AssetMgmt.Globals.clsmitarbeiter.iMitarbeiternr.Value
        m_fr.TempFilePath = s_sTemp
        Dim main As New Form With {.IsMdiContainer = True, .ShowInTaskbar = False}
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Inserts the record between opening and closing the global connection. Callers then read the
    ''' new key from the object, as Kontrolle does with iMassnahmeNr.
    ''' </summary>
    Private Sub Speichern(o As AssetMgmt.DB.clsDBInteractionBase)
        o.cpMainConnectionProvider = AssetMgmt.Globals.conn
        AssetMgmt.Globals.conn.OpenConnection()
        o.Insert()
        AssetMgmt.Globals.conn.CloseConnection(True)
    End Sub

    Private Function Kontrolle(bAktiv As Boolean) As Integer
        ' Termin is 10:00 on the test day. The filter Termin = day is still expected to match it,
        ' so the report compares by date.
        Dim m As New AssetMgmt.db.clsMassnahme With {.daTermin = m_dTag.AddHours(10), .bAktiv = bAktiv, .iStatusNr = 1}
        Speichern(m)
        Return m.iMassnahmeNr.Value
    End Function

    ''' <summary>
    ''' Opens the selection as an MDI child and takes the last one, the one just opened. It then
    ''' selects report iNr in the tree through m_fr.FindNode.
    ''' </summary>
    Private Function Auswahl(main As Form, iNr As Integer) As FrmReportSelect
        m_fr.ReportSelect(main)
        Dim f As FrmReportSelect = main.MdiChildren.OfType(Of FrmReportSelect).Last()
        f.TreeAuswertungen.SelectedNode = m_fr.FindNode(f.TreeAuswertungen.Nodes, iNr, "")
        Return f
    End Function

    ''' <summary>
    ''' Filter row i is found by control name in the whole form. Find(...)(0) throws if the control
    ''' is missing. The and/or box is left alone when sUndOder is empty, as for the last row.
    ''' </summary>
    Private Sub Zeile(f As FrmReportSelect, i As Integer, sParam As String, sOp As String, sWert As String, Optional sUndOder As String = "")
        f.Controls.Find("cbparam" & i, True)(0).Text = sParam
        f.Controls.Find("cbop" & i, True)(0).Text = sOp
        f.Controls.Find("cbvalue" & i, True)(0).Text = sWert
        If sUndOder <> "" Then f.Controls.Find("cbandor" & i, True)(0).Text = sUndOder
    End Sub

    ''' <summary>
    ''' Builds the table view and returns the newest frmAuswertung among the parent's children.
    ''' </summary>
    Private Function Tabelle(f As FrmReportSelect) As frmAuswertung
        f.btnAufbereitenCSV.PerformClick()
        Return f.MdiParent.MdiChildren.OfType(Of frmAuswertung).Last()
    End Function

    Private Function Nummern(t As frmAuswertung, sSpalte As String) As List(Of Integer)
        ' Expects a DataSet as the grid source and reads column sSpalte of its first table. CInt
        ' fails on DBNull.
        Return CType(t.C1Daten.DataSource, DataSet).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(sSpalte))).ToList()
    End Function

    <Fact>
    Public Sub R1_Berichtsauswahl_Filter_Tabelle_Bericht_Parametersatz()
        Dim main = Anmelden()
        Dim iAktiv = Kontrolle(True), iInaktiv = Kontrolle(False)
        Dim sTag = m_dTag.ToString("dd.MM.yyyy")
        Dim f = Auswahl(main, 3)
        Assert.True(f.btnAufbereitenCSV.Enabled And f.BtnAufbereitenCR.Enabled)
        ' Datum aus dem Kalender (frmCalendar)
        Zeile(f, 1, "Termin", "=", "", "und")
        ' Registered before the dropdown, because the calendar opens modally and blocks until the
        ' queued action closes it.
        Dialoge(Sub(k)
                    CType(k, frmCalendar).MonthCalendar1.SetDate(m_dTag)
                    CType(k, frmCalendar).btnok.PerformClick()
                End Sub)
        Ausloesen(f.cbvalue1, "OnDropDown", EventArgs.Empty)
        Assert.Equal(sTag, f.cbvalue1.Text)
        ' alle sieben Zeilen: (Termin und Aktiv und Termin und Termin und Termin) oder (Aktiv und Termin)
        Dim zeilen = {"Termin", "=", sTag, "und", "Aktiv", "=", "Ja", "und", "Termin", "=", sTag, "und", "Termin", "=", sTag, "und",
                      "Termin", "=", sTag, "oder", "Aktiv", "=", "Ja", "und", "Termin", "=", sTag}
        ' Row i takes zeilen(4i-4) to zeilen(4i-1). For example, i = 2 gives Aktiv, =, Ja, und.
        ' Row 7 gets only indices 24 to 26, because the array has 27 entries.
        For i = 2 To 7
            Zeile(f, i, zeilen(4 * i - 4), zeilen(4 * i - 3), zeilen(4 * i - 2), If(i < 7, zeilen(4 * i - 1), ""))
        Next
        Dim t = Tabelle(f)
        ' Both OR groups require Aktiv = Ja, so only the active control is expected.
        Assert.Equal({iAktiv}, Nummern(t, "MassnahmeNr"))
        ' Spalte "Resultat" wählen und löschen
        Ausloesen(t.C1Daten, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(4, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        t.SpalteLöschenToolStripMenuItem.PerformClick()
        Assert.False(CType(t.C1Daten.DataSource, DataSet).Tables(0).Columns.Contains("Resultat"))
        ' Excel-Export in den Temp-Ordner (Excel über CreateObject)
        Dim vorher = IO.Directory.GetFiles(s_sTemp, "*.xlsx")
        t.TSBtnExcelExport.PerformClick()
        ' Exactly one new workbook must appear. Single throws on none or several.
        Dim neu = IO.Directory.GetFiles(s_sTemp, "*.xlsx").Except(vorher).Single()
        Assert.Contains(iAktiv & ";", IO.File.ReadAllText(neu))
        ' Bericht: Titel, Parameter und Daten in der Vorschau
        f.txtTitel2.Text = "Test"
        f.BtnAufbereitenCR.PerformClick()
        Dim r = main.MdiChildren.OfType(Of frmcrreporting).Last()
        ' Preview control texts are joined with "|". The check for "Termin = day|und Aktiv = Ja"
        ' therefore needs those two texts in adjacent controls.
        Dim sVorschau = String.Join("|", r.PreviewControl1.Controls.Cast(Of Control).Select(Function(c) c.Text))
        Assert.Contains("Titel1: Kontrollen", sVorschau)
        Assert.Contains("Titel2: Test", sVorschau)
        Assert.Contains("Termin = " & sTag & "|und Aktiv = Ja", sVorschau)
        Assert.Equal(1, r.PreviewControl1.Controls.OfType(Of DataGridView).Single().Rows.Count)
        ' Berichtsdesigner mit der Vorlage aus der Datenbank
        Dim sVorlage = ""
        ' Captures the designer template text from the first TextBox, then closes the dialog so
        ' the click can return.
        Dialoge(Sub(x)
                    sVorlage = x.Controls.OfType(Of TextBox).First().Text
                    x.Close()
                End Sub)
        f.tsbtnReportDesign.PerformClick()
        Assert.EndsWith("</Report>" & vbLf, sVorlage)
        ' Parametersatz (sieben Zeilen, sechs und/oder) speichern, nach dem Zurücksetzen laden, löschen
        Dim sSatz = "Satz " & m_dTag.Ticks
        Dialoge(Eingabe(sSatz))
        f.btnSave.PerformClick()
        f.BtnInitParam.PerformClick()
        Assert.Equal("", f.cbparam1.Text)
        f.ComboboxMAParameter.Text = sSatz
        ' Index j maps to prefix j Mod 4 and row j \ 4 + 1. For example, j = 5 gives cbop2. The 27
        ' texts must match zeilen, so loading the set must restore all seven rows.
        Assert.Equal(zeilen, Enumerable.Range(0, 27).Select(Function(j) f.Controls.Find({"cbparam", "cbop", "cbvalue", "cbandor"}(j Mod 4) & (j \ 4 + 1), True)(0).Text))
        Assert.Equal({iAktiv}, Nummern(Tabelle(f), "MassnahmeNr"))
        ' von Hand bearbeitetes WHERE (frmEditWhere)
        Dialoge(Sub(w)
                    ' Appends an OR on the inactive control's number to the WHERE text, so both
                    ' rows should be returned.
                    CType(w, frmEditWhere).Editor.Text &= " or m.MassnahmeNr = " & iInaktiv
                    CType(w, frmEditWhere).Button1.PerformClick()
                End Sub)
        f.btnEditSQL.PerformClick()
        ' Sorted first, because Assert.Equal compares sequences in order.
        Assert.Equal({iAktiv, iInaktiv}, Nummern(Tabelle(f), "MassnahmeNr").OrderBy(Function(x) x))
        f.btnDeleteSavedParam.PerformClick()
        ' AndAlso skips the DataSource cast when the combo box is hidden.
        Assert.False(f.ComboboxMAParameter.Visible AndAlso CType(f.ComboboxMAParameter.DataSource, DataTable).Rows.Cast(Of DataRow).Any(Function(x) x("Beschreibung") = sSatz))
        main.Close()
    End Sub

    <Fact>
    Public Sub R2_DefaultReport_mit_einem_Filter()
        Dim main = Anmelden()
        Dim iNr = Kontrolle(True)
        m_fr.DefaultReport(3, "Termin", m_dTag.ToString("dd.MM.yyyy"), main)
        ' DefaultReport must open the report directly, without leaving a selection form.
        Assert.Empty(main.MdiChildren.OfType(Of FrmReportSelect))
        Dim r = main.MdiChildren.OfType(Of frmcrreporting).Single()
        Dim g = r.PreviewControl1.Controls.OfType(Of DataGridView).Single()
        Assert.Equal({iNr}, g.Rows.Cast(Of DataGridViewRow).Select(Function(x) CInt(x.Cells("MassnahmeNr").Value)))
        main.Close()
    End Sub

    ' Jeder Parametertyp des SP-Berichts "Assessments" filtert richtig (Schlüssel aus der Liste über F1,
    ' Datum um Mitternacht, Zeitraum, Ja/Nein); die Bedingung kommt im T-SQL-Text des Formulars an die Datenbank.
    <Fact>
    Public Sub Where_je_Parametertyp()
        Dim main = Anmelden()
        ' Inactive step, dated today, status 2, responsible 3. The cases below are judged against
        ' these values.
        Dim s As New AssetMgmt.db.clsPruefschritt With {.iStatusnr = 2, .iVerantwortlichNr = 3, .daTermin = Today, .bAktiv = False}
        Speichern(s)
        Dim f = Auswahl(main, 1)
        Dim sHeute = Today.ToString("dd.MM.yyyy")
        ' Each case pairs a filter row with whether the step must appear. For example, Termin <>
        ' yesterday is true, because Termin is today.
        For Each fall In {({"Status", "=", "2"}, True), ({"Status", "<>", "2"}, False),
                          ({"Verantwortlich", "=", "3"}, True), ({"Verantwortlich", "<>", "3"}, False),
                          ({"Termin", "=", sHeute}, True), ({"Termin", ">", sHeute}, False), ({"Termin", "<", sHeute}, False),
                          ({"Termin", "<>", sHeute}, False), ({"Termin", "<>", Today.AddDays(-1).ToString("dd.MM.yyyy")}, True),
                          ({"Termin im Zeitraum", "=", "aktuelles Jahr"}, True), ({"Termin im Zeitraum", "=", "letztes Jahr"}, False),
                          ({"Aktiv", "=", "Ja"}, False), ({"Aktiv", "=", "Nein"}, True)}
            f.BtnInitParam.PerformClick()
            Zeile(f, 1, fall.Item1(0), fall.Item1(1), fall.Item1(2))
            ' A DataSource means the value comes from a list. The test picks it through F1 and
            ' checks SelectedValue instead of the typed text.
            If f.cbvalue1.DataSource IsNot Nothing Then
                ' Auswahl mit F1 (frmDataSelect: Doppelklick auf die Zeile), dann Verlassen des Feldes
                Dialoge(Sub(x)
                            Dim g = CType(x, frmDataSelect).C1Daten
                            ' Finds the row whose KeyValue equals the case value and moves the
                            ' grid to its index before the double click.
                            g.Bookmark = CType(g.DataSource, DataTable).Rows.IndexOf(CType(g.DataSource, DataTable).Select("KeyValue = '" & fall.Item1(2) & "'")(0))
                            Ausloesen(g, "OnDoubleClick", EventArgs.Empty)
                        End Sub)
                Ausloesen(f.cbvalue1, "OnKeyDown", New KeyEventArgs(Keys.F1))
                Ausloesen(f.cbvalue1, "OnLeave", EventArgs.Empty)
                Assert.Equal(fall.Item1(2), CStr(f.cbvalue1.SelectedValue))
            Else
                ' F1 ohne Werteliste lässt den Wert stehen
                Ausloesen(f.cbvalue1, "OnKeyDown", New KeyEventArgs(Keys.F1))
                Assert.Equal(fall.Item1(2), f.cbvalue1.Text)
            End If
            ' The message joins the case texts, so a failure names the failing filter.
            Assert.True(fall.Item2 = Nummern(Tabelle(f), "Pruefschrittnr").Contains(s.iPruefschrittNr.Value), String.Join(" ", fall.Item1))
        Next
        ' Zeile 2 löschen: Zeile 3 bleibt im Filter; ein Klick neben die Knoten lässt den Bericht gewählt
        f.BtnInitParam.PerformClick()
        Zeile(f, 1, "Termin", "=", sHeute, "und")
        Zeile(f, 2, "Aktiv", "=", "Nein", "und")
        Zeile(f, 3, "Aktiv", "=", "Ja")
        ' The step is inactive and dated today. It stays out of the table only while Aktiv = Ja
        ' remains part of the filter after the deletion.
        f.BtnParamDel1.PerformClick()
        ' The point x = 2, two pixels above the bottom of the tree's client area, is expected to
        ' hit no node.
        Ausloesen(f.TreeAuswertungen, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, f.TreeAuswertungen.ClientSize.Height - 2, 0))
        Assert.DoesNotContain(s.iPruefschrittNr.Value, Nummern(Tabelle(f), "Pruefschrittnr"))
        main.Close()
    End Sub

End Class

Friend Module Dialoghilfe
    ' Führt für jeden weiteren modalen Dialog die nächste Aktion aus.
    Sub Dialoge(ParamArray aktionen As Action(Of Form)())
        ' erledigt remembers dialogs already handled, so a dialog that is still open gets no
        ' second action.
        Dim q As New Queue(Of Action(Of Form))(aktionen), erledigt As New List(Of Form)
        ' This is a Windows Forms timer. Its Tick runs on the UI thread, so it also fires while a
        ' modal dialog's message loop is running.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso Not erledigt.Contains(x))
                               If f Is Nothing Then Return
                               erledigt.Add(f)
                               ' Stops before the last action runs, so no further tick dequeues
                               ' from an empty queue.
                               If q.Count = 1 Then t.Stop()
                               q.Dequeue()(f)
                           End Sub
        t.Start()
    End Sub

    ' InputBox: Text eintragen, OK.
    Function Eingabe(sText As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox).First().Text = sText
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    ' Ruft den geschützten Ereignisauslöser eines Steuerelements auf (OnDropDown, OnKeyDown, ...).
    Sub Ausloesen(c As Control, sMethode As String, e As EventArgs)
        ' Looks up the non-public instance method on the control's runtime type, which includes
        ' inherited protected raisers, and calls it with e as its only argument.
        c.GetType().GetMethod(sMethode, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {e})
    End Sub
End Module
