' Handles the measures and requirements tabs, the assessment toolstrip actions and clicks in the
' main data grid of frmISI. When a finding is selected, Refresh_MassnahmenFinding loads its
' measures into C1Massnahmen and then binds the document panel to the current measure; moving
' between measure rows fills the text boxes and rebinds that panel again. The reject and assign
' actions write a note and a history entry, update the form's Pruefschritt object and save it,
' then rebuild the overview tree and call Refresh_All(0). The document panels all take
' sConnectionString and the logged-in employee number from clsmitarbeiter.
Imports C1.Win.C1TrueDBGrid
Imports DevComponents.AdvTree
Imports System.Data.SqlTypes
Partial Public Class frmISI
    Inherits System.Windows.Forms.Form


#Region "Massnahmen"


    ''' <summary>
    ''' The measures grid is unbound first, so it stays empty when there are no finding rows or when
    ''' loading throws; a failure is swallowed and the document panel is then not refreshed.
    ''' </summary>
    Public Sub Refresh_MassnahmenFinding()
        C1Massnahmen.DataSource = Nothing
        If C1Findings.Splits(0).Rows.Count > 0 Then
            Try

                Dim Massnahmen As New clsPruefschrittMassnahme
                ' The measures are loaded for the finding in the current row of C1Findings, so
                ' that row must already be positioned before this is called.
                Massnahmen.Get_Eintraege(C1Massnahmen, C1Findings.Columns("Pruefschrittfindingnr").Value, Me.ImageListeMassnahmen)
                Refresh_Massnahmen_Dokument()
            Catch ex As Exception

            End Try
        End If

    End Sub

    Public Sub Refresh_Massnahmen_Dokument()

        ' With no measure rows, the panel is only reset, so documents from a previous measure are
        ' not shown.
        If C1Massnahmen.Splits(0).Rows.Count < 1 Then
            DokumenteMassnahmen.Init()
            Exit Sub
        End If
        Try


            DokumenteMassnahmen.Show_Toolbar = False
            DokumenteMassnahmen.ConnectionString = sConnectionString
            DokumenteMassnahmen.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr
            ' Init runs after the connection and employee are set but before Doktype and ThemaNr,
            ' and Refresh_Dokumente comes only after both, so it loads the documents of the
            ' current measure row.
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Doktype = ThemenDokumente.DocumentType.Pruefschrittmassnahme
            DokumenteMassnahmen.ThemaNr = C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value
            DokumenteMassnahmen.Refresh_Dokumente()
            DokumenteMassnahmen.TempFilePath = clsapplication.sTmp_filepath

        Catch ex As Exception

            ' On any failure the panel is reset and its toolbar is hidden again.
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Show_Toolbar = False
        End Try

    End Sub


    Private Sub C1Massnahmen_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Massnahmen.RowColChange
        ' The fields are cleared before reading, so a failing read never leaves text from the
        ' previous row; if, for example, MassnahmeResultat is DBNull, the conversion to String
        ' throws and that box stays empty while the first two are filled.
        txtmassnahmebezeichnung.Text = ""
        txtMassnahmebeschreibung.Text = ""
        txtMassnahmeResultat.Text = ""
        Try
            txtmassnahmebezeichnung.Text = C1Massnahmen.Columns("Kurzbeschreibung").Value
            txtMassnahmebeschreibung.Text = C1Massnahmen.Columns("Beschreibung").Value
            txtMassnahmeResultat.Text = C1Massnahmen.Columns("MassnahmeResultat").Value
        Catch ex As Exception

        End Try
        Refresh_Massnahmen_Dokument()

    End Sub
#End Region


#Region "Vorgabe Tab"
    ''' <summary>
    ''' Unlike the measures tab, the boxes are not cleared first, so if a column read throws, the
    ''' boxes not yet assigned keep the previous row's text.
    ''' </summary>
    Private Sub C1Vorgaben_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Vorgaben.RowColChange
        Try
            txtStruktur.Text = C1Vorgaben.Columns("Struktur").Value
            txtDefinitionBezeichnung.Text = C1Vorgaben.Columns("Bezeichnung").Value
            txtDefinitionBeschreibung.Text = C1Vorgaben.Columns("Definition").Value
            txtDefinitionBemerkung.Text = C1Vorgaben.Columns("Bemerkungen").Value
        Catch ex As Exception

        End Try
        Try
            DokumenteDefinition.ConnectionString = sConnectionString
            DokumenteDefinition.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr
            DokumenteDefinition.Doktype = ThemenDokumente.DocumentType.VorgabeDefinition
            Try
                DokumenteDefinition.ThemaNr = C1Vorgaben.Columns("VorgabeDefinitionNr").Value
            Catch ex As Exception
                ' When the definition number cannot be read, -1 is used, so Refresh_Dokumente
                ' still runs, but for that number.
                DokumenteDefinition.ThemaNr = -1
            End Try
            Me.DokumenteDefinition.Refresh_Dokumente()
            DokumenteDefinition.TempFilePath = clsapplication.sTmp_filepath

        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Buttons and Toolstrip"


    ''' <summary>
    ''' Rejecting hands the step to the employee chosen in the dialog and sets its status to 2;
    ''' nothing is written unless the dialog returns OK.
    ''' </summary>
    Private Sub ZurückweisenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ZurückweisenToolStripMenuItem.Click
        Try
            Dim frmAssessmentZurueckweisen As New frmWeitergabe(C1Daten.Columns("Pruefschrittnr").Value, C1Daten.Columns("Verantwortungnr").Value, True)
            frmAssessmentZurueckweisen.Text = "Assessment zurückweisen"
            frmAssessmentZurueckweisen.btnok.Text = "Zurückweisen"
            frmAssessmentZurueckweisen.ShowDialog()
            If frmAssessmentZurueckweisen.DialogResult = System.Windows.Forms.DialogResult.OK Then
                Dim PruefschrittNotiz As New clsPruefschrittNotiz
                PruefschrittNotiz.Add_New()
                PruefschrittNotiz.sNotiz = New SqlTypes.SqlString(frmAssessmentZurueckweisen.txtNotiz.Text)
                PruefschrittNotiz.iPruefschrittnr = New SqlTypes.SqlInt32(C1Daten.Columns("Pruefschrittnr").Value)
                PruefschrittNotiz.Save_Data()
                PruefschrittNotiz = Nothing

                Dim History As New clsHistory
                ' The step number, the value 1, the current user's number and the selected
                ' employee are recorded, in the same form as in the assign action.
                History.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 1, clsmitarbeiter.iMitarbeiternr, frmAssessmentZurueckweisen.cbboxmitarbeiter.SelectedValue)
                History.Dispose()

                ' The step is reloaded before its fields are changed, so Save_Data writes the
                ' current record with only the responsible person and status replaced.
                Pruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
                Pruefschritt.iAktueller_Verantwortlicher = New SqlTypes.SqlInt32(frmAssessmentZurueckweisen.cbboxmitarbeiter.SelectedValue)
                Pruefschritt.iStatusnr = New SqlTypes.SqlInt32(2)
                Pruefschritt.Save_Data()

                Dim SelectedNode As New Node
                ' The selected node is captured before Refresh_Tree and assigned back afterwards,
                ' so Refresh_All(0) works on the entry that was selected before the rebuild.
                SelectedNode = TreeUebersicht.SelectedNode
                Refresh_Tree()
                TreeUebersicht.SelectedNode = SelectedNode
                Refresh_All(0)

            End If
            frmAssessmentZurueckweisen.Dispose()

        Catch ex As Exception
            ' Any error, including one after the note or history were already saved, is only shown
            ' to the user.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub tsbtnAssessmentAnzeigen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbtnAssessmentAnzeigen.Click
        Try
            ' The show button reuses the grid's double-click handling with the button's sender and
            ' arguments; errors are ignored.
            C1Daten_DoubleClick(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Assigning works like rejecting but leaves the status unchanged and opens the dialog with
    ''' only the step number.
    ''' </summary>
    Private Sub AssessmentZuteilenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AssessmentZuteilenToolStripMenuItem.Click
        Try
            Dim frmAssessmentWeitergabe As New frmWeitergabe(C1Daten.Columns("Pruefschrittnr").Value)

            frmAssessmentWeitergabe.ShowDialog()
            If frmAssessmentWeitergabe.DialogResult = System.Windows.Forms.DialogResult.OK Then
                Dim PruefschrittNotiz As New clsPruefschrittNotiz
                PruefschrittNotiz.Add_New()
                PruefschrittNotiz.sNotiz = New SqlTypes.SqlString(frmAssessmentWeitergabe.txtNotiz.Text)
                PruefschrittNotiz.iPruefschrittnr = New SqlTypes.SqlInt32(C1Daten.Columns("Pruefschrittnr").Value)
                PruefschrittNotiz.Save_Data()
                PruefschrittNotiz = Nothing

                Dim History As New clsHistory
                History.Insert_History(C1Daten.Columns("Pruefschrittnr").Value, 1, clsmitarbeiter.iMitarbeiternr, frmAssessmentWeitergabe.cbboxmitarbeiter.SelectedValue)
                History.Dispose()

                Pruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
                ' The previous responsible person is kept, so a message is only sent on a real
                ' change.
                Dim lVorheriger As Integer = Pruefschritt.iAktueller_Verantwortlicher
                Pruefschritt.iAktueller_Verantwortlicher = New SqlTypes.SqlInt32(frmAssessmentWeitergabe.cbboxmitarbeiter.SelectedValue)

                Pruefschritt.Save_Data()
                ' For example, if the previous and the new responsible are both 12, no message is
                ' inserted; going from 12 to 15 inserts one with 15 as the new and 12 as the
                ' previous responsible.
                If Not lVorheriger = Pruefschritt.iAktueller_Verantwortlicher.Value Then
                    Pruefschritt.Insert_Message(KnotenNotizTyp.Assessment, Pruefschritt.iPruefschrittNr, Pruefschritt.iAktueller_Verantwortlicher, lVorheriger, frmAssessmentWeitergabe.txtNotiz.Text)
                End If

                Dim SelectedNode As New Node
                SelectedNode = TreeUebersicht.SelectedNode
                Refresh_Tree()
                TreeUebersicht.SelectedNode = SelectedNode
                Refresh_All(0)

            End If
            frmAssessmentWeitergabe.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
#End Region

    Private Sub C1Daten_Click(ByVal sender As Object, ByVal e As EventArgs) Handles C1Daten.Click
        Try
            ' The details are refreshed first; only the toolbar visibility below depends on
            ' loading the step.
            refresh_all_Details()
            Dim Prueschritt As New clsPruefschritt

            Try

                Prueschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
                ' Only the current responsible person gets the edit button, and only while the
                ' status is not 6; everyone else, or anyone at status 6, gets the view-only
                ' button.
                If Prueschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr Or Prueschritt.iStatusnr = 6 Then
                    Me.tsbtnAssessmentAnzeigen.Visible = True
                    Me.tsbtnPruefschrittbearbeiten.Visible = False
                Else
                    Me.tsbtnAssessmentAnzeigen.Visible = False
                    Me.tsbtnPruefschrittbearbeiten.Visible = True
                End If

                ' At status 6 the step can no longer be assigned, so the assign item is hidden.
                If Prueschritt.iStatusnr = 6 Then
                    Me.AssessmentZuteilenToolStripMenuItem.Visible = False
                Else
                    Me.AssessmentZuteilenToolStripMenuItem.Visible = True
                End If

            Catch ex As Exception

            Finally
                ' The step object is disposed even when loading fails; in that case the buttons
                ' keep their previous visibility.
                Prueschritt.Dispose()
            End Try

        Catch ex As Exception

        End Try
    End Sub
End Class
