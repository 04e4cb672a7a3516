' Shows assessment steps in the C1Daten grid, filtered through two trees, and keeps the detail
' panels matched to the selected rows. A finding row drives its texts, documents and measures; a
' measure row drives its texts and documents; a requirement row drives its definition fields and
' documents. Handlers share two flags. Selecting a measure node sets TreeMassnahmenUsed, so the
' next overview-node click reloads the grid and tree, and sets Treeclciked, so grid clicks skip
' the detail refresh while the filter runs. Closing and rejecting write status, history and notes,
' then reload through Refresh_All(0).
Partial Public Class frmPruefschrittUebersicht
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsbtnPruefschrittbearbeiten As System.Windows.Forms.ToolStripButton
    Friend WithEvents DokumenteFindings As ThemenDokumente.Dokumente
    Friend WithEvents txtfindingbeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents txtfindingbezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents C1Findings As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents DokumenteMassnahmen As ThemenDokumente.Dokumente
    Friend WithEvents txtMassnahmebeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents txtmassnahmebezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents C1Massnahmen As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents ImageListeMassnahmen As System.Windows.Forms.ImageList
    Friend WithEvents txtMassnahmeResultat As System.Windows.Forms.TextBox
    Friend WithEvents C1Vorgaben As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtStruktur As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDefinitionBemerkung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDefinitionBeschreibung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtDefinitionBezeichnung As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents DokumenteDefinition As ThemenDokumente.Dokumente
    Friend WithEvents DokumenteAllgemein As ThemenDokumente.Dokumente
    Friend WithEvents TreeMassnahmen As DevComponents.AdvTree.AdvTree
    Friend WithEvents tsbtnAssessmentAnzeigen As System.Windows.Forms.ToolStripButton
    Friend WithEvents DokumenteResultat As ThemenDokumente.Dokumente

    ''' <summary>
    ''' Shared by the handlers below; each action reloads it with Get_Data from the current grid row
    ''' before changing it, so Save_Data never writes a step loaded for an earlier row.
    ''' </summary>
    ''' <summary>
    ''' Closes the selected step: status, then history, then refresh. Nothing runs unless the user
    ''' answers Yes.
    ''' </summary>
    Private Sub AbschliessenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbschliessenToolStripMenuItem.Click
        If MsgBox("Ist das Assessment definitiv abgeschlossen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Pruefschritt.Get_Data(C1Daten.Columns("PruefschrittNr").Value)
            ' Status 6 is the value for which Refresh_Toolbar shows only the view button, so a
            ' closed step can no longer be opened for editing from this toolbar.
            Pruefschritt.iStatusnr = 6
            Pruefschritt.Save_Data()
            'History
            Dim HIstory As New clsHistory

            ' History type 2 is written with an empty recipient, unlike a rejection, which writes
            ' type 1 with the chosen employee.
            HIstory.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 2, Globals.clsmitarbeiter.iMitarbeiternr.Value, "")
            HIstory.Dispose()
            Refresh_All(0)
        End If
    End Sub
    ''' <summary>
    ''' Every change of finding row or column rebuilds all finding details, including the measure
    ''' grid.
    ''' </summary>
    Private Sub C1Findings_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Findings.RowColChange
        Refresh_All_Findings()
    End Sub
    Sub Refresh_All_Findings()
        Refresh_Finding_Dokumente()
        ' Both boxes are emptied first, so a failing column read leaves them blank instead of
        ' showing the previous finding; if Beschreibung fails, Bezeichnung is not read at all.
        txtfindingbezeichnung.Text = ""
        txtfindingbeschreibung.Text = ""
        Try
            txtfindingbeschreibung.Text = C1Findings.Columns("Beschreibung").Value
            txtfindingbezeichnung.Text = C1Findings.Columns("Bezeichnung").Value
        Catch
        End Try
        ' Measures are loaded last because they are looked up by the finding row that is now
        ' current.
        Refresh_MassnahmenFinding()
    End Sub
    Sub Refresh_Dokumente_Resultat()
        Try
            ' Connection and employee are set before Init, and document type and step number after
            ' it, so Refresh_Dokumente loads with all four in place; the temp path is set only
            ' once loading succeeded. Any failure, such as C1Daten having no current row, falls
            ' back to Init with the toolbar hidden.
            DokumenteResultat.Show_Toolbar = False
            DokumenteResultat.ConnectionString = sConnectionString
            DokumenteResultat.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteResultat.Init()
            DokumenteResultat.Doktype = ThemenDokumente.DocumentType.Pruefschritt
            DokumenteResultat.ThemaNr = C1Daten.Columns("Pruefschrittnr").Value
            DokumenteResultat.Refresh_Dokumente()
            DokumenteResultat.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteResultat.Init()
            DokumenteResultat.Show_Toolbar = False
        End Try
    End Sub
    Sub Refresh_Finding_Dokumente()
        ' With no finding rows only Init runs, so no finding number is read from an empty grid.
        If C1Findings.Splits(0).Rows.Count < 1 Then
            DokumenteFindings.Init()
            Exit Sub
        End If
        Try
            DokumenteFindings.Show_Toolbar = False
            DokumenteFindings.ConnectionString = sConnectionString
            DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteFindings.Init()
            DokumenteFindings.Doktype = ThemenDokumente.DocumentType.Finding
            DokumenteFindings.ThemaNr = C1Findings.Columns("Pruefschrittfindingnr").Value
            DokumenteFindings.Refresh_Dokumente()
            DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteFindings.Init()
            DokumenteFindings.Show_Toolbar = False
        End Try
    End Sub
    Sub Refresh_MassnahmenFinding()
        ' The measure grid is cleared first, so it stays empty when there is no finding or loading
        ' fails.
        C1Massnahmen.DataSource = Nothing
        If Not C1Findings.Splits(0).Rows.Count > 0 Then Exit Sub
        Try
            'Massnahmen
            Dim clsPSM As New clsPruefschrittMassnahme
            clsPSM.Get_Eintraege(Me.C1Massnahmen, Me.C1Findings.Columns("Pruefschrittfindingnr").Value, Me.ImageListeMassnahmen)
            Refresh_Massnahmen_Dokument()
            Try
                ' Selects the measure whose number matches the one in the current C1Daten row.
                ' With several matches the last one wins, and with none the bookmark stays where
                ' it was; for example, C1Daten number 12 and cell texts "5", "12", "7" give
                ' bookmark 1. A missing column ends the search silently.
                Dim PruefschrittMassnahmenr As Integer = Me.C1Daten.Columns("PruefschrittmassnahmeNr").Value
                For i = 0 To Me.C1Massnahmen.Splits(0).Rows.Count - 1
                    If Me.C1Massnahmen.Columns("PruefschrittmassnahmeNr").CellText(i) = PruefschrittMassnahmenr Then
                        Me.C1Massnahmen.Bookmark = i
                    End If
                Next
            Catch
            End Try
        Catch ex As Exception
        End Try
    End Sub
    Sub Refresh_Massnahmen_Dokument()
        ' Same pattern as the finding documents, except that a successful load leaves the toolbar
        ' visibility as it was.
        If C1Massnahmen.Splits(0).Rows.Count < 1 Then
            DokumenteMassnahmen.Init()
            Exit Sub
        End If
        Try
            DokumenteMassnahmen.ConnectionString = sConnectionString
            DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Doktype = ThemenDokumente.DocumentType.Pruefschrittmassnahme
            DokumenteMassnahmen.ThemaNr = C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value
            DokumenteMassnahmen.Refresh_Dokumente()
            DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Show_Toolbar = False
        End Try
    End Sub
    Private Sub C1Massnahmen_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Massnahmen.RowColChange
        ' Emptied first so a failed read leaves blanks; once one read fails the later fields are
        ' skipped, and the documents are refreshed either way.
        txtmassnahmebezeichnung.Text = ""
        txtMassnahmebeschreibung.Text = ""
        txtMassnahmeResultat.Text = ""
        Try
            txtmassnahmebezeichnung.Text = C1Massnahmen.Columns("Kurzbeschreibung").Value
            txtMassnahmebeschreibung.Text = C1Massnahmen.Columns("Beschreibung").Value
            txtMassnahmeResultat.Text = C1Massnahmen.Columns("MassnahmeResultat").Value
        Catch
        End Try
        Refresh_Massnahmen_Dokument()
    End Sub
    Private Sub C1Vorgaben_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Vorgaben.RowColChange
        ' Unlike the other document panels, this one keeps its toolbar visible and is not
        ' re-initialised before loading.
        Try
            txtStruktur.Text = C1Vorgaben.Columns("Struktur").Value
            txtDefinitionBezeichnung.Text = C1Vorgaben.Columns("Bezeichnung").Value
            txtDefinitionBeschreibung.Text = C1Vorgaben.Columns("Definition").Value
            txtDefinitionBemerkung.Text = C1Vorgaben.Columns("Bemerkungen").Value
        Catch
        End Try
        Try
            DokumenteDefinition.Show_Toolbar = True
            DokumenteDefinition.ConnectionString = sConnectionString
            DokumenteDefinition.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteDefinition.Doktype = ThemenDokumente.DocumentType.VorgabeDefinition
            Try
                ' When the requirement row has no readable number, ThemaNr falls back to -1 and
                ' the documents are still refreshed for that value.
                DokumenteDefinition.ThemaNr = C1Vorgaben.Columns("VorgabeDefinitionNr").Value
            Catch
                DokumenteDefinition.ThemaNr = -1
            End Try
            DokumenteDefinition.Refresh_Dokumente()
            DokumenteDefinition.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch
        End Try
    End Sub
    Private Sub ZurückweisenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ZurückweisenToolStripMenuItem.Click
        Try
            ' Passing True makes the current responsible the preselected, locked recipient in
            ' frmWeitergabe.
            Dim _frm As New frmWeitergabe(C1Daten.Columns("Pruefschrittnr").Value, C1Daten.Columns("Verantwortungnr").Value, True)
            _frm.Text = "Assessment zurückweisen"
            _frm.btnok.Text = "Zurückweisen"
            _frm.ShowDialog()
            ' Cancel skips everything. On OK the note, then the history entry, then the step are
            ' saved in that order; an exception shows its message and leaves the earlier writes in
            ' place.
            If _frm.DialogResult = DialogResult.OK Then
                Dim clsNotiz As New clsPruefschrittNotiz
                clsNotiz.Add_New()
                clsNotiz.sNotiz = _frm.txtNotiz.Text
                clsNotiz.iPruefschrittnr = CInt(C1Daten.Columns("Pruefschrittnr").Value)
                clsNotiz.Save_Data()
                clsNotiz = Nothing
                'History
                Dim HIstory As New clsHistory
                HIstory.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, _frm.cbboxmitarbeiter.SelectedValue)
                HIstory.Dispose()

                'Das Assessment zurückweisen,d.h. Status anpassen und neuen Empfänger anpassen
                Pruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
                ' Status 2 with the chosen employee as current responsible hands the step back,
                ' and Refresh_All(0) then reloads the view.
                Pruefschritt.iAktueller_Verantwortlicher = CInt(_frm.cbboxmitarbeiter.SelectedValue)
                Pruefschritt.iStatusnr = 2
                Pruefschritt.Save_Data()
                Refresh_All(0)
            End If


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub AdvTree1_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub TreeMassnahmen_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles TreeMassnahmen.AfterNodeSelect
        ' TreeMassnahmenUsed makes the next overview-node click reload the data, and Treeclciked
        ' stops C1Daten_Click from refreshing details while the grid is filtered and reloaded.
        TreeMassnahmenUsed = True
        Treeclciked = True
        'C1Daten
        Try
            ' Filters the step grid by the status held in the overview tree's selected node.
            C1Daten.Columns("Pruefschrittstatusnr").FilterText = TreeUebersicht.SelectedNode.Tag
        Catch
        End Try
        'Dokumente
        DokumenteAllgemein.Pruefschrittnr = -1
        Try
            DokumenteAllgemein.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        Catch

        End Try

        ' With no node selected the exception is swallowed and the grid stays as it is.
        Try
            Pruefschritt.Get_Massnahmen_Data(C1Daten, TreeMassnahmen.SelectedNode.Tag)
        Catch
        End Try

        Treeclciked = False
        ' Details are refreshed once even if reading the reloaded grid fails below; the second
        ' refresh runs only when a step number could be read.
        refresh_all_Details()

        DokumenteAllgemein.Pruefschrittnr = -1
        Try
            DokumenteAllgemein.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
            refresh_all_Details()
        Catch

        End Try


    End Sub
    Private Sub TreeMassnahmen_Click(sender As Object, e As EventArgs) Handles TreeMassnahmen.Click

    End Sub
    Private Sub TreeUebersicht_NodeClick(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles TreeUebersicht.NodeClick
        ' Runs only after the measure tree was used, so plain overview clicks do not reload the
        ' data.
        If TreeMassnahmenUsed Then
            Dim SelectedNode As New DevComponents.AdvTree.Node

            ' The selection is kept and set back after reloading, because Get_Eintraege receives
            ' the tree itself.
            SelectedNode = TreeUebersicht.SelectedNode

            'Dropdowns füllen
            Load_Status()


            '_Treedaten
            Pruefschritt.Get_Eintraege(C1Daten, Globals.clsmitarbeiter.iMitarbeiternr, TreeUebersicht)

            TreeUebersicht.SelectedNode = SelectedNode

            TreeMassnahmenUsed = False
        End If

    End Sub
    Sub Refresh_Toolbar()
        Try
            ' Tags 1 to 3 and 5 show the edit button only to the step's current responsible, and
            ' everyone else gets the view button; for example, user 17 on a step whose
            ' Aktuelle_Verantwortungnr is 17 can edit. Tag 6 always shows view, while tag 4 and
            ' any exception leave both buttons unchanged.
            Select Case TreeUebersicht.SelectedNode.Tag
                Case 1, 2, 3
                    If Globals.clsmitarbeiter.iMitarbeiternr.Value = C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then
                        tsbtnPruefschrittbearbeiten.Visible = True
                        tsbtnAssessmentAnzeigen.Visible = False
                    Else
                        tsbtnPruefschrittbearbeiten.Visible = False
                        tsbtnAssessmentAnzeigen.Visible = True
                    End If
                Case 4
                Case 5
                    If Globals.clsmitarbeiter.iMitarbeiternr.Value = C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then
                        tsbtnPruefschrittbearbeiten.Visible = True
                        tsbtnAssessmentAnzeigen.Visible = False
                    Else
                        tsbtnPruefschrittbearbeiten.Visible = False
                        tsbtnAssessmentAnzeigen.Visible = True
                    End If
                Case 6
                    tsbtnPruefschrittbearbeiten.Visible = False
                    tsbtnAssessmentAnzeigen.Visible = True
            End Select
        Catch
        End Try


    End Sub
    Private Sub tsbtnAssessmentAnzeigen_Click(sender As Object, e As EventArgs) Handles tsbtnAssessmentAnzeigen.Click

        ' Viewing an assessment runs the same handler as editing a finding.
        tsbtnFindingBearbeiten_Click(sender, e)
    End Sub

    Private Sub C1Daten_Click(sender As Object, e As EventArgs) Handles C1Daten.Click
        Try
            ' Skipped while the measure tree is filtering the grid; any error during the refresh
            ' is ignored.
            If Treeclciked Then Exit Sub
            Me.refresh_all_Details()
        Catch
        End Try

    End Sub


End Class
