' Keeps the detail text boxes and document panels of the assessment form in step with the selected
' rows of the findings, measures and requirements grids, and handles the menu actions that reject
' or reassign a test step. Choosing a finding reloads the measures grid, and that grid's selection
' in turn drives the measure document panel. Both the reject and assign actions open frmWeitergabe
' and, on OK, save a note, a history entry and the new responsible employee for the step, then
' rebuild the tree while keeping the selected node. C1Daten_Click shows the edit or view-only
' controls depending on the step's responsible employee and status.
Partial Public Class frmISI
    Inherits System.Windows.Forms.Form

#Region "Refresh Massnahmen/Findings"

    Public Sub Refresh_MassnahmenFinding()


        ' The grid is cleared first so that old measures do not stay visible when no finding is
        ' selected or the load fails.
        C1Massnahmen.DataSource = Nothing

        If C1Findings.Splits.Item(0).Rows.Count > 0 Then
            Try
                Dim Massnahmen As New clsPruefschrittMassnahme
                ' Loads measures for the selected finding's Pruefschrittfindingnr. Any error
                ' leaves the grid empty and skips the document refresh.
                Massnahmen.Get_Eintraege(C1Massnahmen, C1Findings.Columns.Item("Pruefschrittfindingnr").Value, Me.ImageListeMassnahmen)
                Refresh_Massnahmen_Dokument()


            Catch
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Refresh der Dokumente auf einem Pruefschritt
    ''' </summary>
    Public Sub Refresh_Massnahmen_Dokument()

        ' With no measure rows, the panel is just reset and left empty.
        If C1Massnahmen.Splits.Item(0).Rows.Count < 1 Then
            DokumenteMassnahmen.Init()
            Exit Sub
        End If
        Try
            DokumenteMassnahmen.Show_Toolbar = False
            DokumenteMassnahmen.ConnectionString = Globals.sConnectionString
            DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            ' Connection and employee are assigned before Init. Document type 6 and the selected
            ' measure's key are then set before Refresh_Dokumente loads the list.
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Doktype = 6
            DokumenteMassnahmen.ThemaNr = C1Massnahmen.Columns.Item("Pruefschrittmassnahmenr").Value
            DokumenteMassnahmen.Refresh_Dokumente()
            DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Catch ex As Exception
            ' On any failure the panel is reset and its toolbar hidden.
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Show_Toolbar = False

        End Try
    End Sub
    ''' <summary>
    ''' Massnahmen wurden geändert
    ''' </summary>
    Private Sub C1Massnahmen_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)

        ' The boxes are cleared first so a failed read cannot leave the previous measure's text
        ' behind.
        Me.txtmassnahmebezeichnung.Text = ""
        Me.txtMassnahmebeschreibung.Text = ""
        Me.txtMassnahmeResultat.Text = ""
        Try
            Me.txtmassnahmebezeichnung.Text = Me.C1Massnahmen.Columns.Item("Kurzbeschreibung").Value
            Me.txtMassnahmebeschreibung.Text = Me.C1Massnahmen.Columns.Item("Beschreibung").Value
            Me.txtMassnahmeResultat.Text = Me.C1Massnahmen.Columns.Item("MassnahmeResultat").Value
        Catch

        End Try


    End Sub
#End Region
#Region "C1 Vorgaben Änderungen"

    Private Sub C1Vorgaben_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs)
        ' Unlike the measures handler, nothing is cleared here. A read error stops at the failing
        ' column and leaves the later boxes unchanged.
        Try
            Me.txtStruktur.Text = Me.C1Vorgaben.Columns.Item("Struktur").Value
            Me.txtDefinitionBezeichnung.Text = Me.C1Vorgaben.Columns.Item("Bezeichnung").Value
            Me.txtDefinitionBeschreibung.Text = Me.C1Vorgaben.Columns.Item("Definition").Value
            Me.txtDefinitionBemerkung.Text = Me.C1Vorgaben.Columns.Item("Bemerkungen").Value
        Catch

        End Try

        Try
            ' The requirement panel shows its toolbar, unlike the measure panel, and uses document
            ' type 2.
            Me.DokumenteDefinition.Show_Toolbar = True
            Me.DokumenteDefinition.ConnectionString = Globals.sConnectionString
            Me.DokumenteDefinition.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            Me.DokumenteDefinition.Doktype = 2
            Try
                Me.DokumenteDefinition.ThemaNr = Me.C1Vorgaben.Columns.Item("VorgabeDefinitionNr").Value
            Catch
                ' Falls back to -1 when the row has no readable key, so the refresh still runs.
                Me.DokumenteDefinition.ThemaNr = -1
            End Try
            Me.DokumenteDefinition.Refresh_Dokumente()
            Me.DokumenteDefinition.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch

        End Try

    End Sub


#End Region

    ''' <summary>
    ''' Rejects the step: the dialog gets the step key, its Verantwortungnr and True, and is
    ''' relabelled. On OK the step is handed to the chosen employee with status 2.
    ''' </summary>
    Private Sub ZurückweisenToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            Dim frmWeitergeben As New frmWeitergabe(Me.C1Daten.Columns.Item("Pruefschrittnr").Value, Me.C1Daten.Columns.Item("Verantwortungnr").Value, True)
            frmWeitergeben.Text = "Assessment zurückweisen"
            frmWeitergeben.btnok.Text = "Zurückweisen"

            frmWeitergeben.ShowDialog()

            If frmWeitergeben.DialogResult = DialogResult.OK Then
                Dim Notiz As New clsPruefschrittNotiz
                ' Add_New creates the note row first. Its text and step key are then set and
                ' written by Save_Data.
                Notiz.Add_New()
                Notiz.sNotiz = frmWeitergeben.txtNotiz.Text
                Notiz.iPruefschrittnr = Me.C1Daten.Columns.Item("Pruefschrittnr").Value
                Notiz.Save_Data()
                Notiz = Nothing

                Dim historyobj As New clsHistory

                ' The history entry records type 1 from the current employee to the employee
                ' chosen in the dialog.
                historyobj.Insert_History(Me.C1Daten.Columns.Item("Pruefschrittnr").Value, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, frmWeitergeben.cbboxmitarbeiter.SelectedValue)

                historyobj.Dispose()

                Pruefschritt.Get_Data(Me.C1Daten.Columns.Item("Pruefschrittnr").Value)
                Pruefschritt.iAktueller_Verantwortlicher = frmWeitergeben.cbboxmitarbeiter.SelectedValue
                Pruefschritt.iStatusnr = 2
                Pruefschritt.Save_Data()

                ' The selected node is captured before Refresh_Tree rebuilds the tree, then
                ' restored before Refresh_All(0).
                Dim ExpandedNode As New DevComponents.AdvTree.Node
                ExpandedNode = Me.TreeUebersicht.SelectedNode
                Refresh_Tree()
                Me.TreeUebersicht.SelectedNode = ExpandedNode
                Refresh_All(0)
            End If
            frmWeitergeben.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub tsbtnAssessmentAnzeigen_Click(sender As Object, e As EventArgs)
        Try


            ' The show button reuses the double-click handler, and its errors are ignored.
            C1Daten_DoubleClick(sender, e)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Reassigns the step the same way as rejecting, but keeps its status unchanged.
    ''' </summary>
    Private Sub AssessmentZuteilenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Try


            Dim frmWeitergeben As New frmWeitergabe(Me.C1Daten.Columns.Item("Pruefschrittnr").Value)

            frmWeitergeben.ShowDialog()

            If frmWeitergeben.DialogResult = DialogResult.OK Then
                Dim Notiz As New clsPruefschrittNotiz
                Notiz.Add_New()
                Notiz.sNotiz = frmWeitergeben.txtNotiz.Text
                Notiz.iPruefschrittnr = Me.C1Daten.Columns.Item("Pruefschrittnr").Value
                Notiz.Save_Data()
                Notiz = Nothing

                Dim historyobj As New clsHistory

                historyobj.Insert_History(Me.C1Daten.Columns.Item("Pruefschrittnr").Value, 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, frmWeitergeben.cbboxmitarbeiter.SelectedValue)

                historyobj.Dispose()
                Pruefschritt.Get_Data(Me.C1Daten.Columns.Item("Pruefschrittnr").Value)
                ' The old responsible employee is read before being overwritten.
                Dim Verantwortlicher As Integer = Pruefschritt.iAktueller_Verantwortlicher.Value

                Pruefschritt.iAktueller_Verantwortlicher = frmWeitergeben.cbboxmitarbeiter.SelectedValue
                Pruefschritt.Save_Data()

                ' A message is sent only when the responsible employee really changed. Moving from
                ' 5 to 7 sends one with new 7 and old 5, while choosing 5 again sends none.
                If Verantwortlicher <> Pruefschritt.iAktueller_Verantwortlicher.Value Then
                    Pruefschritt.Insert_Message(clsMessage.enumMessageType.Assessment_Verantwortung, Pruefschritt.iPruefschrittNr.Value, Pruefschritt.iAktueller_Verantwortlicher.Value, Verantwortlicher, frmWeitergeben.txtNotiz.Text)
                End If
                Dim ExpandedNode As New DevComponents.AdvTree.Node
                ExpandedNode = Me.TreeUebersicht.SelectedNode
                Refresh_Tree()
                Me.TreeUebersicht.SelectedNode = ExpandedNode
                Refresh_All(0)
            End If
            frmWeitergeben.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Prüfschritt anzeigen
    ''' </summary>
    Private Sub C1Daten_Click(sender As Object, e As EventArgs)

        Try
            ' The details are refreshed before the step is loaded to decide which controls to
            ' show.
            refresh_all_Details()
            Dim Daten As New clsPruefschritt
            Try

                Daten.Get_Data(Me.C1Daten.Columns.Item("Pruefschrittnr").Value)
                ' The view-only button appears when another employee is responsible or the status
                ' is 6. For example, with current employee 12, responsible 12 and status 3, the
                ' edit button appears instead.
                If Daten.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or Daten.iStatusnr = 6 Then
                    Me.tsbtnAssessmentAnzeigen.Visible = True
                    Me.tsbtnPruefschrittbearbeiten.Visible = False
                Else

                    Me.tsbtnAssessmentAnzeigen.Visible = False
                    Me.tsbtnPruefschrittbearbeiten.Visible = True

                End If
                ' Status 6 also hides the assign menu item.
                If Daten.iStatusnr = 6 Then
                    Me.AssessmentZuteilenToolStripMenuItem.Visible = False
                Else
                    Me.AssessmentZuteilenToolStripMenuItem.Visible = True
                End If
            Catch

            Finally
                ' The loaded step is disposed even when loading or comparing fails.
                Daten.Dispose()
            End Try

        Catch

        End Try
    End Sub


End Class
