' Shows test steps grouped by status: a tree of status nodes drives a grid of steps, and the
' current grid row drives the detail panes for documents, notes, history, result, findings and
' measures. Refresh_All reloads the grid for the selected node's Tag while OnRefreshAll is set,
' then runs refresh_all_Details once. refresh_all_Details fans out to the Refresh_* methods, which
' read the current C1Daten row. Forwarding and closing write through the shared Pruefschritt and
' clsHistory objects and then call Refresh_All. Events from evh carrying this form's handle
' rebuild the tree, put back the previous selection and reload the grid.
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports DevComponents.AdvTree
Imports AssetMgmt.Utils

Partial Public Class frmISI
    Inherits System.Windows.Forms.Form

    Private sec As New MySecurity

#Region "Form Event Handler"
    ''' <summary>
    ''' Refresh_Tree ends by selecting the first node, so the grid's first contents come from the
    ''' first status node.
    ''' </summary>
    Private Sub frmPruefschrittUebersicht_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Refresh_Tree()
    End Sub
#End Region


    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ImageList1 = Globals.StatusImages
        TreeUebersicht.ImageList = ImageList1
    End Sub

#Region "Private Functions"
    ''' <summary>
    ''' DoEvents after setting the wait cursor lets the cursor repaint before loading starts. Any
    ''' error is swallowed, including the one Nodes(0) raises when the load yields no nodes. The
    ''' Finally block always restores the default cursor.
    ''' </summary>
    Public Sub Refresh_Tree()

        Try
            Me.Cursor = Cursors.WaitCursor
            System.Windows.Forms.Application.DoEvents()

            clsisiTree.Load_Treeview(TreeUebersicht)
            TreeUebersicht.ExpandAll()
            TreeUebersicht.SelectedNode = TreeUebersicht.Nodes(0)

        Catch ex As Exception

        Finally
            Me.Cursor = Cursors.Default
            System.Windows.Forms.Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' The three document controls get connection, user and temp path first. Then the tree is
    ''' rebuilt with one root node per status row, taken in row order.
    ''' </summary>
    Public Sub Load_Status()
        DokumenteAllgemein.Show_Toolbar = False
        DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.Refresh()
        DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        DokumenteFindings.Show_Toolbar = False
        DokumenteFindings.ConnectionString = Globals.sConnectionString
        DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        DokumenteMassnahmen.Show_Toolbar = False
        DokumenteMassnahmen.ConnectionString = Globals.sConnectionString
        DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        TreeUebersicht.Nodes.Clear()
        Dim i As Integer = 0
        Dim node As Node

        For Each dr As DataRow In Pruefschritt.Pruefschrittstatus.Rows
            node = New Node
            node.Text = dr("Bezeichnung")
            ' The first column becomes the node key. Refresh_All passes it to clsisi.Get_Data, and
            ' the context menu matches it against the status cases 1 to 6.
            node.Tag = dr(0)
            ' The image follows the row position: the third status row gets ImageIndex 2, so the
            ' image list order must match the row order.
            node.ImageIndex = i
            i += 1
            TreeUebersicht.Nodes.Add(node)
        Next
    End Sub

    Private Sub TreeUebersicht_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs)
        Try
            Refresh_All()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The details are refreshed first; the step is then loaded only to decide which toolbar
    ''' buttons apply.
    ''' </summary>
    Private Sub C1Daten_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
        refresh_all_Details()

        Dim clsprs As New clsPruefschritt
        Try
            clsprs.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
            ' The view-only button appears when the user is not the current responsible person or
            ' the step is closed (status 6); otherwise the edit button appears. For example, a
            ' closed step shows only the view button, even to its responsible person.
            If clsprs.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or clsprs.iStatusnr = 6 Then
                tsbtnAssessmentAnzeigen.Visible = True
                tsbtnPruefschrittbearbeiten.Visible = False
            Else
                tsbtnAssessmentAnzeigen.Visible = False
                tsbtnPruefschrittbearbeiten.Visible = True
            End If
            If clsprs.iStatusnr = 6 Then
                AssessmentZuteilenToolStripMenuItem.Visible = False
            Else
                AssessmentZuteilenToolStripMenuItem.Visible = True
            End If
        Catch
        Finally
            ' Dispose runs in Finally, so it happens even when Get_Data or a column read throws.
            clsprs.Dispose()
        End Try
    End Sub

    Public Sub refresh_all_Details()
        ' Refresh_All sets this flag while C1Daten is being reloaded. Row-change events raised
        ' during that load therefore skip the detail reload, which Refresh_All then runs once.
        If OnRefreshAll = True Then
            Exit Sub
        End If

        DokumenteAllgemein.Init()

        C1Findings.DataSource = Nothing
        C1Massnahmen.DataSource = Nothing
        C1Notiz.DataSource = Nothing
        ' -1 stays in place when reading the current row fails, for example when the grid is
        ' empty.
        DokumenteAllgemein.Pruefschrittnr = -1

        Try
            DokumenteAllgemein.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        Catch
        End Try

        ' A failure in any of these is caught here, so Refresh_Details below still runs.
        Try
            Refresh_Dokumente_Resultat()

            Refresh_notizen()
            Refresh_History()
            Refresh_Resultat()
            Refresh_Vorgaben()
        Catch
        End Try

        Refresh_Details()
    End Sub

    Public Sub Refresh_Vorgaben()
        ' The guidelines are keyed on the row's Pruefplannr, not on its step number.
        Pruefschritt.Get_Vorgaben(C1Vorgaben, C1Daten.Columns("Pruefplannr").Value)
    End Sub

    Public Sub Refresh_notizen()
        Dim clsnotiz As New clsPruefschrittNotiz

        Try
            clsnotiz.Get_Eintraege(C1Notiz, C1Daten.Columns("Pruefschrittnr").Value)
        Catch
        End Try
    End Sub

    Public Sub Refresh_History()
        Dim clshistory As New clsHistory

        Try
            clshistory.Get_Eintraege(C1History, C1Daten.Columns("Pruefschrittnr").Value)
        Catch
        End Try
    End Sub

    Public Sub Refresh_Resultat()
        Try
            ' This loads the shared result object. Refresh_Findings then reads
            ' iPruefSchrittResultatNr from it, so it must run after this call. If Get_Data throws,
            ' the findings use whatever number the object then holds.
            Pruefschrittresultat.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
            txtKurzbeschreibungResultat.Text = Pruefschrittresultat.sKurzbeschreibung.Value
            txtBeschreibungResultat.Text = Pruefschrittresultat.sBeschreibung.Value
        Catch
        End Try
        Refresh_Findings()
        Refresh_All_Findings()
    End Sub

    Public Sub Refresh_Findings()
        Try
            ' When reached through refresh_all_Details, C1Findings was cleared beforehand, so this
            ' call only resets the findings documents. Refresh_All_Findings, called after the grid
            ' is filled, loads them for the current finding.
            Refresh_Finding_Dokumente()
            Pruefschrittfinding.Get_Eintraege(C1Findings, Pruefschrittresultat.iPruefSchrittResultatNr.Value, ImageListFindings)
        Catch
        End Try
        Refresh_Massnahmen()
    End Sub

    Public Sub Refresh_Massnahmen()
        Try
            DokumenteMassnahmen.Init()
            ' The measures are keyed on the current finding row's Pruefschrittresultatnr column.
            ' Any failure, such as having no finding row, is caught and leaves the grid as it was.
            Pruefschrttmassnahme.Get_Eintraege(C1Massnahmen, C1Findings.Columns("Pruefschrittresultatnr").Value, ImageListFindings)
        Catch
        End Try
    End Sub

    Public Sub Refresh_All(Optional key As Int32 = 0)
        OnRefreshAll = True
        clsisi.Get_Data(C1Daten, TreeUebersicht.SelectedNode.Tag)
        ' With no rows, no row-change event sets the buttons, so both are hidden here.
        If C1Daten.Splits(0).Rows.Count = 0 Then
            tsbtnAssessmentAnzeigen.Visible = False
            tsbtnPruefschrittbearbeiten.Visible = False
        End If
        OnRefreshAll = False
        refresh_all_Details()
    End Sub

    ''' <summary>
    ''' Every box is blanked before any is filled. Because one Try covers all reads, a failing
    ''' column leaves its box and all later boxes empty, while the earlier boxes keep the new
    ''' values. With no current row, all boxes stay empty.
    ''' </summary>
    Public Sub Refresh_Details()
        Try
            txtBezeichnung.Text = ""
            txtBeschreibung.Text = ""
            txtPruefgegenstand.Text = ""
            txtMassnahmen.Text = ""
            txtEreignisse.Text = ""
            txtHilfsmittel.Text = ""
            txtVerantwortlich.Text = ""
            txtVerantwortungISI.Text = ""
            txtVerantwortungPlan.Text = ""
            txtAktuellVerantwortlich.Text = ""
            txtTermin.Text = ""
            txtZugewiesen.Text = ""
            txtErstelltam.Text = ""
            txtMutiertam.Text = ""
            txtMutierer.Text = ""

            txtBezeichnung.Text = C1Daten.Columns("Bezeichnung").Value
            txtBeschreibung.Text = C1Daten.Columns("Beschreibung").Value
            txtPruefgegenstand.Text = C1Daten.Columns("Pruefgegenstand").Value
            txtMassnahmen.Text = C1Daten.Columns("Massnahmen").Value
            txtEreignisse.Text = C1Daten.Columns("Ergebnisse").Value
            txtHilfsmittel.Text = C1Daten.Columns("Hilfsmittel").Value
            txtVerantwortlich.Text = C1Daten.Columns("Hauptverantwortung").Value
            txtVerantwortungPlan.Text = C1Daten.Columns("VerantwortungPlan").Value
            txtAktuellVerantwortlich.Text = C1Daten.Columns("aktuell_verantwortlich").Value
            txtVerantwortungISI.Text = C1Daten.Columns("Verantwortung_isi").Value
            txtZugewiesen.Text = C1Daten.Columns("Zugewiesen").Value
            txtErstelltam.Text = C1Daten.Columns("erstellt_am").Value
            txtMutiertam.Text = C1Daten.Columns("mutiert_am").Value
            txtMutierer.Text = C1Daten.Columns("mutierer").Value
            txtTermin.Text = C1Daten.Columns("Termin").Value
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Toolbar Event Handler"
    Private Sub TSBtnQuit_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub WeiterleitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Try
            ' The Using block disposes the dialog only after its note and employee choice have
            ' been read.
            Using frmitem As New frmWeitergabe(C1Daten.Columns("Pruefschrittnr").Value)
            frmitem.ShowDialog()

            If frmitem.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim clsnotiz As New clsPruefschrittNotiz
                ' On OK, four steps follow in order: the note is saved, a history entry of type 1
                ' is written (from the current user to the chosen employee), the step is
                ' reassigned with status 2, and the grid is reloaded.
                clsnotiz.Add_New()
                clsnotiz.sNotiz = frmitem.txtNotiz.Text
                clsnotiz.iPruefschrittnr = CInt(C1Daten.Columns("Pruefschrittnr").Value)
                clsnotiz.Save_Data()
                clsnotiz = Nothing

                Dim clshistory As New clsHistory
                clshistory.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, frmitem.cbboxmitarbeiter.SelectedValue)
                clshistory.Dispose()

                Pruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
                ' The previous responsible person is captured before being overwritten, so the
                ' change check and the message can name them.
                Dim oldemployee As Integer = Pruefschritt.iAktueller_Verantwortlicher.Value
                Pruefschritt.iAktueller_Verantwortlicher = CInt(frmitem.cbboxmitarbeiter.SelectedValue)
                Pruefschritt.iStatusnr = 2
                Pruefschritt.Save_Data()
                ' The status is set to 2 even when the same person is chosen again, but a message
                ' is only inserted when the responsible person actually changes.
                If oldemployee <> Pruefschritt.iAktueller_Verantwortlicher.Value Then
                    Pruefschritt.Insert_Message(1, Pruefschritt.iPruefschrittNr.Value, Pruefschritt.iAktueller_Verantwortlicher.Value, oldemployee, frmitem.txtNotiz.Text)
                End If
                Refresh_All()
            End If
            End Using

        Catch ex As Exception
            ' Any error in the chain is shown to the user. Steps already saved before the error
            ' stay saved.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The selection is saved and restored because Refresh_Tree always selects the first node.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs)
        Dim node As New DevComponents.AdvTree.Node
        node = TreeUebersicht.SelectedNode
        Refresh_Tree()
        TreeUebersicht.SelectedNode = node
        Refresh_All()
    End Sub
#End Region

    Private Sub C1Notiz_RowColChange(sender As System.Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
        ' The box is cleared first, so a failed read leaves it empty rather than showing the
        ' previous note.
        txtnotiz.Text = ""
        Try
            txtnotiz.Text = C1Notiz.Columns("Notiz").Value
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BearbeitenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' The detail form opens non-modally as an MDI sibling. Its Handler is this form's handle,
        ' which evh events echo back so that only this form refreshes.
        Dim Pruefschrittdetail As New PruefschrittDetailsBearbeitung
        Pruefschrittdetail.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        Pruefschrittdetail.MdiParent = MdiParent
        Pruefschrittdetail.Handler = Me.Handle

        Dim clsprs As New clsPruefschritt
        clsprs.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)

        ' Steps carried out by ISI let ISI employees edit them until they are closed. For everyone
        ' else, and for steps not carried out by ISI, the form is read-only unless the user is the
        ' current responsible person and the status is not 6. For example, an ISI employee who is
        ' not responsible can still edit a step with status 3.
        If clsprs.bDurchfuehrung_ISI = True Then
            If clsprs.Is_IsiMitarbeiter(Globals.clsmitarbeiter.iMitarbeiternr) Then
                If clsprs.iStatusnr = 6 Then
                    Pruefschrittdetail.IsReadonly = True
                End If
            Else
                If clsprs.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or clsprs.iStatusnr = 6 Then
                    Pruefschrittdetail.IsReadonly = True
                End If
            End If
        Else
            If clsprs.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or clsprs.iStatusnr = 6 Then
                Pruefschrittdetail.IsReadonly = True
            End If
        End If

        Pruefschrittdetail.Show()
    End Sub

    Private Sub C1Daten_DoubleClick(sender As Object, e As EventArgs)

        Try
            ' Errors, such as having no current row, are swallowed.
            BearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub tsbtnFindingBearbeiten_Click(sender As Object, e As EventArgs)
        Try
            ' Routes through the double-click handler to the same edit form.
            C1Daten_DoubleClick(sender, e)
        Catch
        End Try
    End Sub

#Region "Event Handler"
    Private Sub evh_pruefschrittresultat_closed(ByVal handler As Integer, ByVal key As Integer) Handles evh.pruefschrittresultat_closed
        Try
            ' Several instances of this form may be open; only the one whose handle opened the
            ' detail form reacts.
            If Me.Handle = handler Then
                Dim node As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node()
                node = TreeUebersicht.SelectedNode
                Refresh_Tree()
                TreeUebersicht.SelectedNode = node
                ' The tree rebuild selects the first node, so the earlier node is put back before
                ' the grid is reloaded for it.
                Refresh_All(key)
            End If
        Catch
        End Try
    End Sub

    Private Sub evh_Pruefschrittresultat_saved(ByVal handler As Integer, ByVal key As Integer) Handles evh.Pruefschrittresultat_saved
        Try
            ' Same sequence as the closed event, raised after the result is saved.
            If Me.Handle = handler Then
                Dim node As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node()
                node = TreeUebersicht.SelectedNode
                Refresh_Tree()
                TreeUebersicht.SelectedNode = node
                Refresh_All(key)
            End If
        Catch
        End Try
    End Sub

#End Region

    Private Sub ctxMenuPruefschritt_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' With no rows the menu is hidden and its opening cancelled, so the items below are skipped.
        If C1Daten.Splits(0).Rows.Count < 1 Then
            ctxMenuPruefschritt.Visible = False
            e.Cancel = True
            Exit Sub
        Else
            ctxMenuPruefschritt.Visible = True
        End If

        'alle ausblenden
        BearbeitenToolStripMenuItem.Visible = False
        WeiterleitenToolStripMenuItem.Visible = False
        AbschliessenToolStripMenuItem.Visible = False
        ZurückweisenToolStripMenuItem.Visible = False

        'einblenden je nach Status
        Select Case TreeUebersicht.SelectedNode.Tag
            ' Example: with node key 2 and a user matching Aktuelle_Verantwortungnr, the edit and
            ' forward items appear; with key 5, the edit and reject items appear instead.
            Case 1, 2, 3
                'Offen(Noch nicht zugeteilt), Zugewiesen(Assessment), Zurückgewiesen 
                If Globals.clsmitarbeiter.iMitarbeiternr.Value = C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then
                    BearbeitenToolStripMenuItem.Visible = True
                    WeiterleitenToolStripMenuItem.Visible = True
                End If
            Case 4
                'Pennent 
            Case 5
                'Assessment eingereicht 
                If Globals.clsmitarbeiter.iMitarbeiternr.Value = C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then
                    BearbeitenToolStripMenuItem.Visible = True
                    ZurückweisenToolStripMenuItem.Visible = True
                End If
            Case 6
                'Abgeschlossen 
        End Select
    End Sub

    Private Sub AnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim Pruefschrittdetail As New PruefschrittDetailsBearbeitung
        Pruefschrittdetail.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        Pruefschrittdetail.MdiParent = MdiParent
        Pruefschrittdetail.Handler = Me.Handle
        ' The same detail form as the edit item, but always read-only regardless of status or
        ' user.
        Pruefschrittdetail.IsReadonly = True
        Pruefschrittdetail.Show()
    End Sub

    Private Sub AbschliessenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        If MsgBox("Ist das Assessment definitiv abgeschlossen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            ' After confirmation, the step is set to status 6, a history entry of type 2 with an
            ' empty target is written, and the grid is reloaded.
            Pruefschritt.Get_Data(C1Daten.Columns("PruefschrittNr").Value)
            Pruefschritt.iStatusnr = 6
            Pruefschritt.Save_Data()
            Dim clshistory As New clsHistory
            clshistory.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 2, Globals.clsmitarbeiter.iMitarbeiternr.Value, "")
            clshistory.Dispose()
            Refresh_All()
        End If
    End Sub

    Private Sub C1Findings_RowColChange(sender As Object, e As RowColChangeEventArgs)
        Refresh_All_Findings()
    End Sub

    Public Sub Refresh_All_Findings()
        ' The documents are refreshed before the text boxes, and the finding's measures
        ' afterwards. All three follow the current C1Findings row.
        Refresh_Finding_Dokumente()

        txtfindingbezeichnung.Text = ""
        txtfindingbeschreibung.Text = ""

        Try
            txtfindingbeschreibung.Text = C1Findings.Columns("Beschreibung").Value
            txtfindingbezeichnung.Text = C1Findings.Columns("Bezeichnung").Value
        Catch

        End Try
        Refresh_MassnahmenFinding()
    End Sub

    Public Sub Refresh_Dokumente_Resultat()
        Try
            DokumenteResultat.Show_Toolbar = False
            DokumenteResultat.ConnectionString = Globals.sConnectionString
            DokumenteResultat.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            ' Init runs before the document type and key are set. Type 4 with the step number as
            ' ThemaNr selects the result documents. On error, the control is reset with its
            ' toolbar hidden.
            DokumenteResultat.Init()
            DokumenteResultat.Doktype = 4
            DokumenteResultat.ThemaNr = C1Daten.Columns("Pruefschrittnr").Value
            DokumenteResultat.Refresh_Dokumente()
            DokumenteResultat.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteResultat.Init()
            DokumenteResultat.Show_Toolbar = False
        End Try
    End Sub

    Public Sub Refresh_Finding_Dokumente()

        ' With no finding rows, the control is only reset. Otherwise type 5 with the finding
        ' number as ThemaNr loads that finding's documents.
        If C1Findings.Splits(0).Rows.Count < 1 Then
            DokumenteFindings.Init()
            Exit Sub
        End If

        Try
            DokumenteFindings.Show_Toolbar = False
            DokumenteFindings.ConnectionString = Globals.sConnectionString
            DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteFindings.Init()
            DokumenteFindings.Doktype = 5
            DokumenteFindings.ThemaNr = C1Findings.Columns("Pruefschrittfindingnr").Value
            DokumenteFindings.Refresh_Dokumente()
            DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteFindings.Init()
            DokumenteFindings.Show_Toolbar = False
        End Try

    End Sub

End Class
