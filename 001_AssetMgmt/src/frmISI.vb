' Shows assessment steps grouped by a status tree. Picking a node loads its steps into the main
' grid. Picking a grid row fills the detail tabs with documents, notes, history, result, findings,
' measures and guidelines. Refresh_All loads the grid and then calls refresh_all_Details once,
' while OnRefreshAll keeps the row-change handler from reloading details as the grid fills.
' Context-menu actions forward or close a step, writing notes, history and status through the
' shared Pruefschritt object before reloading. A details editor opened here reports back through
' the global event handler, and a form reacts only when its own Handle is the one passed back.
Imports C1.Win.C1TrueDBGrid
Imports DevComponents.AdvTree
Imports AssetMgmt.Utils
Imports System.ComponentModel
Imports System.Data.SqlTypes
Partial Public Class frmISI
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills TreeUebersicht in Refresh_Tree; clsisi below loads the steps for the selected node
    ''' into C1Daten in Refresh_All.
    ''' </summary>
    Private clsisiTree As New IsiTree
    Private clsisi As New clsISIUebersicht
    ''' <summary>
    ''' Declared WithEvents so the evh_* handlers receive saved and closed notices from detail
    ''' editors; those handlers filter by window handle.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

    Private sec As New AssetMgmt.Utils.MySecurity
    Private msg As New MyMessage
    Public FormReadonly As Boolean = False
    Public FormDataChanged As Boolean = False
    ''' <summary>
    ''' Reused by Load_Status, the forward action and the close action; each reloads it with
    ''' Get_Data before changing it.
    ''' </summary>
    Public Pruefschritt As New clsPruefschritt
    ''' <summary>
    ''' Holds the result last loaded by Refresh_Resultat; its iPruefSchrittResultatNr keys the
    ''' findings grid, so the result must load before the findings.
    ''' </summary>
    Public Pruefschrittresultat As New clsPruefschrittResultat
    Public Pruefschrttmassnahme As New clsPruefschrittMassnahme
    Public Pruefschrittfinding As New clsFinding

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        ImageList1 = Globals.StatusImages
        ' Node ImageIndex values, such as those set in Load_Status, index into this status image
        ' list.
        Me.TreeUebersicht.ImageList = ImageList1

    End Sub

    Private Sub frmPruefschrittUebersicht_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Refresh_Tree selects the first node, and that selection drives the first grid load
        ' through AfterNodeSelect.
        Me.Refresh_Tree()

        ' Security is applied after the tree load, so the menu item checked below already has its
        ' final Enabled and Visible state.
        sec.Set_Form_Security(Me)

        ' Runs after Set_Form_Security. Users who may not assign a step get no document toolbars
        ' on any tab. Available, because Visible is False while the context menu is closed.
        If Not Me.AssessmentZuteilenToolStripMenuItem.Enabled Or Not Me.AssessmentZuteilenToolStripMenuItem.Available Then
            Me.DokumenteAllgemein.Show_Toolbar = False
            Me.DokumenteDefinition.Show_Toolbar = False
            Me.DokumenteFindings.Show_Toolbar = False
            Me.DokumenteMassnahmen.Show_Toolbar = False
            Me.DokumenteResultat.Show_Toolbar = False
        End If

    End Sub
    Sub Refresh_Tree()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor appear before the tree load blocks the UI thread.
            Application.DoEvents()
            clsisiTree.Load_Treeview(Me.TreeUebersicht)
            Me.TreeUebersicht.ExpandAll()
            ' On an empty tree Nodes(0) throws; the catch ignores it and the grid stays unloaded.
            Me.TreeUebersicht.SelectedNode = Me.TreeUebersicht.Nodes(0)


        Catch ex As Exception

        Finally
            ' Finally restores the normal cursor even when the load or the selection throws.
            Me.Cursor = Cursors.Default
            Application.DoEvents()
        End Try


    End Sub
    ''' <summary>
    ''' Rebuilds the tree as one flat node per row of Pruefschritt.Pruefschrittstatus. It also sets
    ''' connection, employee number and temp path on the general, findings and measures document
    ''' controls, with their toolbars hidden.
    ''' </summary>
    Sub Load_Status()

        DokumenteAllgemein.Show_Toolbar = False
        DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.Refresh_Dokumente()
        ' Here TempFilePath is set after Refresh_Dokumente; the findings and measures controls
        ' below get it without any refresh.
        DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value


        'Dokumente Findings
        Me.DokumenteFindings.Show_Toolbar = False
        Me.DokumenteFindings.ConnectionString = Globals.sConnectionString
        Me.DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        Me.DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Me.DokumenteMassnahmen.Show_Toolbar = False
        Me.DokumenteMassnahmen.ConnectionString = Globals.sConnectionString
        Me.DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        Me.DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Me.TreeUebersicht.Nodes.Clear()

        Dim imageindex As Integer = 0
        Dim n As DevComponents.AdvTree.Node

        For Each row As DataRow In Pruefschritt.Pruefschrittstatus.Rows
            n = New DevComponents.AdvTree.Node
            n.Text = row.Item("Bezeichnung")
            ' Tag takes the row's first column; the context menu later switches on the node Tag as
            ' a status number.
            n.Tag = row.Item(0)
            ' Images follow row order, not the row's value: the third status row gets ImageIndex 2
            ' whatever its Tag is.
            n.ImageIndex = imageindex
            imageindex = imageindex + 1
            TreeUebersicht.Nodes.Add(n)

        Next
    End Sub

    Private Sub TreeUebersicht_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles TreeUebersicht.AfterNodeSelect
        Try
            ' Any failure while loading the grid or the details for the new node is swallowed
            ' here.
            Refresh_All()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub C1Daten_RowColChange(sender As System.Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Daten.RowColChange
        ' During Refresh_All this returns at once, so details reload only for user-driven row
        ' changes; the button logic below still runs.
        refresh_all_Details()
        Dim clsPruefschrittAkutell As New clsPruefschritt
        Try

            ' A separate clsPruefschritt is used rather than the shared Pruefschritt field, and
            ' Finally disposes it.
            clsPruefschrittAkutell.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)

            ' Only the current responsible person on a step not in status 6 gets the edit button.
            ' Everyone else, including that person once status 6 is reached, gets only the view
            ' button.
            If clsPruefschrittAkutell.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or clsPruefschrittAkutell.iStatusnr = 6 Then
                Me.tsbtnAssessmentAnzeigen.Visible = True
                Me.tsbtnPruefschrittbearbeiten.Visible = False
            Else
                Me.tsbtnAssessmentAnzeigen.Visible = False
                Me.tsbtnPruefschrittbearbeiten.Visible = True
            End If

            'assessment zuteilen nur für Verantwortlichen anzeigen
            If clsPruefschrittAkutell.iStatusnr = 6 Then
                ' Hidden for status 6, the value Abschliessen writes; any other status shows it.
                AssessmentZuteilenToolStripMenuItem.Visible = False
            Else
                AssessmentZuteilenToolStripMenuItem.Visible = True
            End If

        Catch
        Finally
            clsPruefschrittAkutell.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Set by Refresh_All while the grid reloads, so row-change events raised during the load do
    ''' not run refresh_all_Details row by row.
    ''' </summary>
    Public OnRefreshAll As Boolean = False
    Sub refresh_all_Details()
        If OnRefreshAll Then Exit Sub


        ' Grids are cleared first, so a failed reload below leaves them empty instead of showing
        ' the previous step's data.
        DokumenteAllgemein.Init()
        C1Findings.DataSource = Nothing
        C1Massnahmen.DataSource = Nothing
        C1Notiz.DataSource = Nothing


        ' -1 is set before the grid is read, so the control does not keep the previous step number
        ' when there is no current row and the read throws.
        Me.DokumenteAllgemein.Pruefschrittnr = -1


        Try
            Me.DokumenteAllgemein.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        Catch
        End Try

        Try

            ' Each call except Refresh_Vorgaben catches its own errors, and Refresh_Vorgaben runs
            ' last, so its failure cannot stop the others.
            Me.Refresh_Dokumente_Resultat()
            Me.Refresh_notizen()
            Me.Refresh_History()
            Me.Refresh_Resultat()
            Me.Refresh_Vorgaben()

        Catch
        End Try

        ' Runs outside the Try, so the header boxes are filled even when a tab reload above
        ' failed.
        Me.Refresh_Details()
    End Sub
    Sub Refresh_Vorgaben()
        ' Guidelines are keyed by the row's Pruefplannr, not by the step number.
        Me.Pruefschritt.Get_Vorgaben(Me.C1Vorgaben, C1Daten.Columns("Pruefplannr").Value)
    End Sub
    Sub Refresh_notizen()

        Dim clsnotiz As New clsPruefschrittNotiz
        Try
            ' Errors, for example from an empty grid, leave the notes grid as refresh_all_Details
            ' cleared it.
            clsnotiz.Get_Eintraege(Me.C1Notiz, C1Daten.Columns("Pruefschrittnr").Value)

        Catch

        End Try


    End Sub

    Sub Refresh_History()
        Dim clsHistory As New clsHistory
        Try

            clsHistory.Get_Eintraege(Me.C1History, C1Daten.Columns("Pruefschrittnr").Value)
        Catch
        End Try

    End Sub
    Sub Refresh_Resultat()
        Try
            Pruefschrittresultat.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
            txtKurzbeschreibungResultat.Text = Pruefschrittresultat.sKurzbeschreibung.Value
            txtBeschreibungResultat.Text = Pruefschrittresultat.sBeschreibung.Value

        Catch
        End Try
        ' Runs even when the result load above failed.
        Refresh_Findings()
        ' Refresh_Findings reloads finding documents before the findings grid is refilled; this
        ' second pass reloads documents, text and measures for the finding now current.
        Refresh_All_Findings()
    End Sub
    Sub Refresh_Findings()
        Try

            ' Sees the findings grid as it was before the refill below; Refresh_Resultat repeats
            ' the work afterwards through Refresh_All_Findings.
            Refresh_Finding_Dokumente()

            ' Findings are keyed by the result number, not directly by the step.
            Pruefschrittfinding.Get_Eintraege(Me.C1Findings, Pruefschrittresultat.iPruefSchrittResultatNr.Value, Me.ImageListFindings)
        Catch
        End Try
        ' Outside the Try, so measures still refresh or clear after a findings failure.
        Refresh_Massnahmen()
    End Sub
    Sub Refresh_Massnahmen()
        Try
            ' Measure documents are cleared on every reload.
            Me.DokumenteMassnahmen.Init()
            ' The measures are keyed by the Pruefschrittfindingnr column of the current finding
            ' row, so they follow the finding selection.
            Pruefschrttmassnahme.Get_Eintraege(Me.C1Massnahmen, C1Findings.Columns("Pruefschrittfindingnr").Value, Me.ImageListFindings)
        Catch
        End Try

    End Sub
    Public Sub Refresh_All(Optional key As Integer = 0)
        OnRefreshAll = True
        Try
            ' The selected node's Tag chooses which steps appear. If this throws, Finally resets
            ' the flag and the exception reaches the caller, and the detail reload is skipped.
            clsisi.Get_Data(Me.C1Daten, Me.TreeUebersicht.SelectedNode.Tag)
            ' With no rows RowColChange sets neither button, so both are hidden here.
            If Me.C1Daten.Splits(0).Rows.Count = 0 Then
                tsbtnAssessmentAnzeigen.Visible = False
                tsbtnPruefschrittbearbeiten.Visible = False
            End If
        Finally
            OnRefreshAll = False
        End Try
        ' Details reload once, after the flag is cleared, for whichever row is current.
        refresh_all_Details()

    End Sub
    Sub Refresh_Details()
        Try
            ' Every box is cleared first because one missing or null column ends the assignments
            ' below; boxes after the failing column then stay empty rather than keeping the
            ' previous step's text.
            Me.txtBezeichnung.Text = ""
            Me.txtBeschreibung.Text = ""
            Me.txtPruefgegenstand.Text = ""
            Me.txtMassnahmen.Text = ""
            Me.txtEreignisse.Text = ""
            Me.txtHilfsmittel.Text = ""
            Me.txtVerantwortlich.Text = ""
            Me.txtVerantwortungISI.Text = ""
            Me.txtVerantwortungPlan.Text = ""
            Me.txtAktuellVerantwortlich.Text = ""
            Me.txtTermin.Text = ""
            Me.txtZugewiesen.Text = ""
            Me.txtErstelltam.Text = ""
            Me.txtMutiertam.Text = ""
            Me.txtMutierer.Text = ""

            Me.txtBezeichnung.Text = Me.C1Daten.Columns("Bezeichnung").Value
            Me.txtBeschreibung.Text = Me.C1Daten.Columns("Beschreibung").Value
            Me.txtPruefgegenstand.Text = Me.C1Daten.Columns("Pruefgegenstand").Value
            Me.txtMassnahmen.Text = Me.C1Daten.Columns("Massnahmen").Value
            Me.txtEreignisse.Text = Me.C1Daten.Columns("Ergebnisse").Value
            Me.txtHilfsmittel.Text = Me.C1Daten.Columns("Hilfsmittel").Value
            Me.txtVerantwortlich.Text = Me.C1Daten.Columns("Hauptverantwortung").Value
            Me.txtVerantwortungPlan.Text = Me.C1Daten.Columns("VerantwortungPlan").Value
            Me.txtAktuellVerantwortlich.Text = Me.C1Daten.Columns("aktuell_verantwortlich").Value
            Me.txtVerantwortungISI.Text = Me.C1Daten.Columns("Verantwortung_isi").Value
            Me.txtZugewiesen.Text = Me.C1Daten.Columns("Zugewiesen").Value
            Me.txtErstelltam.Text = Me.C1Daten.Columns("erstellt_am").Value
            Me.txtMutiertam.Text = Me.C1Daten.Columns("mutiert_am").Value
            Me.txtMutierer.Text = Me.C1Daten.Columns("mutierer").Value
            Me.txtTermin.Text = Me.C1Daten.Columns("Termin").Value
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TSBtnQuit_Click(sender As System.Object, e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()

    End Sub


    Private Sub WeiterleitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles WeiterleitenToolStripMenuItem.Click
        Try
            Dim Iteminnr As Integer = C1Daten.Columns("Pruefschrittnr").Value

            Dim f As New frmWeitergabe(Iteminnr)

            f.ShowDialog()


            ' Nothing is written unless the dialog returns OK.
            If f.DialogResult = Windows.Forms.DialogResult.OK Then




                Dim datNotiz As New clsPruefschrittNotiz
                ' The note is saved first, then history, then the step, so the forwarding note
                ' stays stored even if a later save throws.
                datNotiz.Add_New()

                datNotiz.sNotiz = New SqlString(f.txtNotiz.Text)

                datNotiz.iPruefschrittnr = New SqlInt32(C1Daten.Columns("Pruefschrittnr").Value)


                'Neue Notiz als Kopie anfügen
                datNotiz.Save_Data()

                datNotiz = Nothing

                'History-Eintrag
                Dim datHistory As New clsHistory
                ' History type 1 records the forwarding with the current user and the employee
                ' picked in the dialog.
                datHistory.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, f.cbboxmitarbeiter.SelectedValue)

                datHistory.Dispose()


                'Status aktuallisieren und neu verantwortung setzen
                Pruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)


                'Objekt für historyeintrag zwischenpeichern
                Dim iOldverantwortungnr = Pruefschritt.iAktueller_Verantwortlicher.Value

                ' The old responsible was captured first so a message goes out only on a real
                ' change; forwarding to the same person saves status 2 but sends no message.
                Pruefschritt.iAktueller_Verantwortlicher = New SqlInt32(f.cbboxmitarbeiter.SelectedValue)
                ' Forwarding always sets status 2, whatever status the step had.
                Pruefschritt.iStatusnr = New SqlInt32(2)

                Pruefschritt.Save_Data()

                If iOldverantwortungnr <> Pruefschritt.iAktueller_Verantwortlicher.Value Then
                    Pruefschritt.Insert_Message(KnotenNotizTyp.Assessment, Pruefschritt.iPruefschrittNr.Value, Pruefschritt.iAktueller_Verantwortlicher.Value, iOldverantwortungnr, f.txtNotiz.Text)
                End If


                ' Reloads the grid for the current node, where the step may no longer appear after
                ' its status change.
                Refresh_All()
            End If
            ' Reached only without an exception; a cancelled dialog also comes here.
            f.Dispose()


        Catch ex As Exception
            ' Errors from any step are shown to the user, and anything saved before the error
            ' stays saved.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As System.EventArgs) Handles tsbtnAktualisieren.Click
        Dim tbtrSlected As New DevComponents.AdvTree.Node

        ' The node is remembered because Refresh_Tree selects the first node.
        tbtrSlected = Me.TreeUebersicht.SelectedNode
        Me.Refresh_Tree()

        Me.TreeUebersicht.SelectedNode = tbtrSlected
        ' Called explicitly, so the grid reloads even if reselecting the node raises no selection
        ' event.
        Me.Refresh_All()


    End Sub


    Private Sub C1Notiz_RowColChange(sender As System.Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Notiz.RowColChange

        ' Cleared first, so a row with no readable Notiz value leaves the box empty.
        txtnotiz.Text = ""

        Try
            txtnotiz.Text = Me.C1Notiz.Columns("Notiz").Value

        Catch ex As Exception

        End Try


    End Sub


    Private Sub BearbeitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BearbeitenToolStripMenuItem.Click
        Dim frmPrfschrittDtl As New PruefschrittDetailsBearbeitung
        frmPrfschrittDtl.Pruefschrittnr = Me.C1Daten.Columns("Pruefschrittnr").Value
        frmPrfschrittDtl.MdiParent = Me.MdiParent
        ' The evh handlers compare this handle, so only this form refreshes when the editor saves
        ' or closes.
        frmPrfschrittDtl.Handler = Me.Handle
        'readonly wenn pruefschritt erledigt oder aussenprüfung
        Dim datPruefschritt As New clsPruefschritt
        datPruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
        ' When bDurchfuehrung_ISI is set, users for whom Is_IsiMitarbeiter is true may edit any
        ' step not in status 6. Other users, and everyone on steps without the flag, may edit only
        ' as current responsible on a step not in status 6. Example: another user's step in status
        ' 3 opens read-only.
        If datPruefschritt.bDurchfuehrung_ISI Then

            If datPruefschritt.Is_IsiMitarbeiter(Globals.clsmitarbeiter.iMitarbeiternr) Then
                If datPruefschritt.iStatusnr = 6 Then
                    frmPrfschrittDtl.IsReadonly = True
                End If
            Else
                If datPruefschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or datPruefschritt.iStatusnr = 6 Then
                    frmPrfschrittDtl.IsReadonly = True
                End If
            End If
        Else
            If datPruefschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or datPruefschritt.iStatusnr = 6 Then
                frmPrfschrittDtl.IsReadonly = True
            End If
        End If
        ' Shown non-modally in the same MDI parent; this form refreshes later through the evh
        ' events.
        frmPrfschrittDtl.Show()


    End Sub

    Private Sub C1Daten_DoubleClick(sender As Object, e As System.EventArgs) Handles C1Daten.DoubleClick
        Try
            ' Errors, for instance with no current row, end the handler silently.
            BearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    Private Sub tsbtnFindingBearbeiten_Click(sender As Object, e As System.EventArgs) Handles tsbtnPruefschrittbearbeiten.Click
        Try
            ' The edit button reuses the double-click path and its read-only rules.
            C1Daten_DoubleClick(sender, e)
        Catch

        End Try

    End Sub
    Private Sub evh_pruefschrittresultat_closed(handler As Integer, key As Integer) Handles evh.pruefschrittresultat_closed

        Try
            ' A notice is acted on only when the handler value passed back equals this form's
            ' Handle.
            If Me.Handle = handler Then
                Dim tbtrSlected As New DevComponents.AdvTree.Node

                tbtrSlected = Me.TreeUebersicht.SelectedNode
                ' Same tree reload and reselection as the refresh button, so the user keeps the
                ' node.
                Me.Refresh_Tree()

                Me.TreeUebersicht.SelectedNode = tbtrSlected
                Me.Refresh_All(key)

            End If
        Catch

        End Try


    End Sub

    Private Sub evh_Pruefschrittresultat_saved(handler As Integer, key As Integer) Handles evh.Pruefschrittresultat_saved
        Try
            ' A save refreshes exactly as a close does.
            If Me.Handle = handler Then
                Dim tbtrSlected As New DevComponents.AdvTree.Node

                tbtrSlected = Me.TreeUebersicht.SelectedNode
                Me.Refresh_Tree()

                Me.TreeUebersicht.SelectedNode = tbtrSlected
                Me.Refresh_All(key)

            End If
        Catch

        End Try


    End Sub

    Private Sub ctxMenuPruefschritt_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuPruefschritt.Opening
        ' With no rows the menu is cancelled, so no item can act on an empty grid.
        If Me.C1Daten.Splits(0).Rows.Count < 1 Then
            Me.ctxMenuPruefschritt.Visible = False
            e.Cancel = True
            Exit Sub
        Else
            Me.ctxMenuPruefschritt.Visible = True

        End If

        Me.BearbeitenToolStripMenuItem.Visible = False
        Me.WeiterleitenToolStripMenuItem.Visible = False
        Me.AbschliessenToolStripMenuItem.Visible = False
        Me.ZurückweisenToolStripMenuItem.Visible = False

        ' Every item is hidden above, and only the matching case shows some again. For statuses 1
        ' to 3 the current responsible person can edit and forward. For status 5 they can edit,
        ' reject and close. Statuses 4 and 6 get no items.
        Select Case Me.TreeUebersicht.SelectedNode.Tag

            Case 1, 2, 3

                ' Items appear only when the logged-in employee is the row's current responsible.
                If Globals.clsmitarbeiter.iMitarbeiternr.Value = Me.C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then

                    Me.BearbeitenToolStripMenuItem.Visible = True
                    Me.WeiterleitenToolStripMenuItem.Visible = True

                End If

            Case 4

            Case 5
                If Globals.clsmitarbeiter.iMitarbeiternr.Value = Me.C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then

                    Me.BearbeitenToolStripMenuItem.Visible = True
                    Me.ZurückweisenToolStripMenuItem.Visible = True
                    Me.AbschliessenToolStripMenuItem.Visible = True

                End If

            Case 6

        End Select
    End Sub


    Private Sub AnzeigenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AnzeigenToolStripMenuItem.Click
        Dim frmPrfschrittDtl As New PruefschrittDetailsBearbeitung
        frmPrfschrittDtl.Pruefschrittnr = Me.C1Daten.Columns("Pruefschrittnr").Value
        frmPrfschrittDtl.MdiParent = Me.MdiParent
        frmPrfschrittDtl.Handler = Me.Handle
        ' Always read-only, whatever the user's role or the step's status.
        frmPrfschrittDtl.IsReadonly = True
        frmPrfschrittDtl.Show()
    End Sub



    Private Sub AbschliessenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AbschliessenToolStripMenuItem.Click
        ' Nothing changes unless the user confirms.
        If MsgBox("Ist das Assessment definitiv abgeschlossen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Pruefschritt.Get_Data(C1Daten.Columns("PruefschrittNr").Value)
            ' Status 6 is the value the row-change, edit and context-menu code treat as closed.
            Pruefschritt.iStatusnr = 6
            Pruefschritt.Save_Data()

            'History-Eintrag
            Dim datHistory As New clsHistory
            ' History type 2 with an empty target records the closing.
            datHistory.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 2, Globals.clsmitarbeiter.iMitarbeiternr.Value, "")

            datHistory.Dispose()

            Refresh_All()
        End If
    End Sub

    Private Sub C1Findings_RowColChange(sender As System.Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Findings.RowColChange
        ' Only finding-level data reloads; the step and its result stay as they are.
        Refresh_All_Findings()


    End Sub
    Sub Refresh_All_Findings()
        ' Documents reload first so they follow the newly selected finding.
        Refresh_Finding_Dokumente()
        Me.txtfindingbezeichnung.Text = ""
        Me.txtfindingbeschreibung.Text = ""

        Try
            ' With no current finding row both boxes stay empty.
            Me.txtfindingbeschreibung.Text = Me.C1Findings.Columns("Beschreibung").Value
            Me.txtfindingbezeichnung.Text = Me.C1Findings.Columns("Bezeichnung").Value
        Catch

        End Try

        ' Measures for the selected finding reload last.
        Refresh_MassnahmenFinding()
    End Sub
    Sub Refresh_Dokumente_Resultat()
        Try
            ' Connection settings are reapplied on every call, before Init and the document load.
            DokumenteResultat.Show_Toolbar = False
            DokumenteResultat.ConnectionString = Globals.sConnectionString
            DokumenteResultat.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value

            ' Dokumente des Pruefschrittes anzeigen
            Me.DokumenteResultat.Init()
            Me.DokumenteResultat.Doktype = ThemenDokumente.DocumentType.Pruefschritt
            ' Result documents belong to the step itself, keyed by Pruefschrittnr with type
            ' Pruefschritt.
            Me.DokumenteResultat.ThemaNr = Me.C1Daten.Columns("Pruefschrittnr").Value
            Me.DokumenteResultat.Refresh_Dokumente()
            Me.DokumenteResultat.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Catch ex As Exception
            ' On failure the control is cleared and its toolbar stays hidden.
            DokumenteResultat.Init()
            DokumenteResultat.Show_Toolbar = False
        End Try
    End Sub
    Sub Refresh_Finding_Dokumente()
        ' With no findings rows there is no finding number to key by, so the control is only
        ' cleared.
        If Me.C1Findings.Splits(0).Rows.Count < 1 Then
            Me.DokumenteFindings.Init()
            Exit Sub
        End If

        Try
            Me.DokumenteFindings.Show_Toolbar = False
            Me.DokumenteFindings.ConnectionString = Globals.sConnectionString
            Me.DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value

            ' Dokumente des Findings anzeigen
            Me.DokumenteFindings.Init()
            Me.DokumenteFindings.Doktype = ThemenDokumente.DocumentType.Finding
            ' Keyed by the current finding row's Pruefschrittfindingnr with type Finding.
            Me.DokumenteFindings.ThemaNr = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
            Me.DokumenteFindings.Refresh_Dokumente()
            Me.DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Catch ex As Exception
            ' Same fallback as the result documents: cleared, with the toolbar hidden.
            Me.DokumenteFindings.Init()
            Me.DokumenteFindings.Show_Toolbar = False
        End Try
    End Sub
End Class
