' Lets a user browse test steps grouped by status. A status tree filters the C1Daten grid, and the
' selected grid row drives the detail text boxes and the notes, history, result, findings,
' measures and document panes. Refresh_All reloads the tree and grid, picks a status node and
' optionally a row by step number, then calls refresh_all_Details, which runs the per-pane
' loaders. Findings load from the result record and measures from the selected finding, so that
' order must hold. Form-level objects carry state between the loaders, and events carrying this
' form's handle trigger reloads.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms

Partial Public Class frmPruefschrittUebersicht
    Inherits System.Windows.Forms.Form

    Friend WithEvents GrpResultatDokumente As System.Windows.Forms.GroupBox

    Private WithEvents evh As MyGenericEventHandler = MyEventHanlder
    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    Public FormReadonly As Boolean = False


#Region "Variablen"
    Public FormDataChanged As Boolean = False
    ''' <summary>
    ''' Shared by Load_Status (status rows), Refresh_All (grid and measures tree) and the forwarding
    ''' action, which loads, changes and saves a step through it.
    ''' </summary>
    Dim Pruefschritt As New clsPruefschritt
    ''' <summary>
    ''' Filled by Refresh_Resultat; Refresh_Findings then reads its result number, so it must be
    ''' loaded first.
    ''' </summary>
    Dim Pruefschrittresultat As New clsPruefschrittResultat
    Dim Pruefschrttmassnahme As New clsPruefschrittMassnahme
    Dim Pruefschrittfinding As New clsFinding
    ''' <summary>
    ''' While True, refresh_all_Details returns immediately, so nested row-change events during a
    ''' reload do not start a second detail refresh.
    ''' </summary>
    Dim OnRefreshAll As Boolean = False
    Dim TreeMassnahmenUsed As Boolean = False
    ''' <summary>
    ''' While True, grid row changes and Refresh_Findings skip their reloads.
    ''' </summary>
    Dim Treeclciked As Boolean = False

#End Region

    ''' <summary>
    ''' The status image list is attached before Load_Status builds nodes, so each node's ImageIndex
    ''' resolves against it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ImageList1 = Globals.StatusImages
        TreeUebersicht.ImageList = ImageList1
    End Sub


    ''' <summary>
    ''' Gives the four document panes the same setup: toolbar hidden, shared connection string,
    ''' current employee number and temp path. Then it rebuilds the status tree with one node per
    ''' status row. Tag holds the row's first column, which AfterNodeSelect uses as the grid filter.
    ''' ImageIndex is the row's position, so the third status row shows image 2. The image list
    ''' order must therefore match the status row order.
    ''' </summary>
    Sub Load_Status()
        DokumenteAllgemein.Show_Toolbar = False
        DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value


        DokumenteFindings.Show_Toolbar = False
        DokumenteFindings.ConnectionString = Globals.sConnectionString
        DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value


        DokumenteMassnahmen.Show_Toolbar = False
        DokumenteMassnahmen.ConnectionString = Globals.sConnectionString
        DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        DokumenteResultat.Show_Toolbar = False
        DokumenteResultat.ConnectionString = Globals.sConnectionString
        DokumenteResultat.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteResultat.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Dim Tree_item_count As Integer = 0
        TreeUebersicht.Nodes.Clear()
        For Each r As DataRow In Pruefschritt.Pruefschrittstatus.Rows

            Dim Tree_item As New Node
            Tree_item.Text = r("Bezeichnung")
            Tree_item.Tag = r.Item(0)
            Tree_item.ImageIndex = Tree_item_count

            Tree_item_count += 1
            TreeUebersicht.Nodes.Add(Tree_item)
        Next
    End Sub


    ''' <summary>
    ''' The wait cursor is set and DoEvents lets it paint before the blocking reload. Finally
    ''' restores the default cursor even if Refresh_All throws, and the exception is discarded.
    ''' </summary>
    Private Sub frmPruefschrittUebersicht_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Cursor = Windows.Forms.Cursors.WaitCursor
            Application.DoEvents()
            TreeMassnahmen.Nodes.Clear()
            Refresh_All()
        Catch ex As Exception

        Finally
            Cursor = Windows.Forms.Cursors.Default
            Application.DoEvents()
        End Try
    End Sub

    Private Sub TreeUebersicht_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles TreeUebersicht.AfterNodeSelect
        Try
            ' Filtering the status column to the node's Tag limits the grid to steps of that
            ' status. A failure here, for example with no selected node, is ignored and the
            ' remaining refresh still runs.
            C1Daten.Columns("Pruefschrittstatusnr").FilterText = TreeUebersicht.SelectedNode.Tag
        Catch
        End Try
        DokumenteAllgemein.Pruefschrittnr = -1    'muss auf -1 gesetzt werden, da Doku sonst nicht löscht.
        Try
            ' Reads the step number of whichever row the filter left current. If the filtered grid
            ' is empty, the cast fails and the detail refresh is skipped.
            DokumenteAllgemein.Pruefschrittnr = CType(C1Daten.Columns("Pruefschrittnr").Value, Integer)
            refresh_all_Details()
        Catch
        End Try

        C1Findings.Enabled = True

    End Sub

    ''' <summary>
    ''' Each change of current row or column in the step grid reloads all detail panes for the new
    ''' row.
    ''' </summary>
    Private Sub C1Daten_RowColChange(sender As Object, e As RowColChangeEventArgs) Handles C1Daten.RowColChange
        'Details aktualisieren
        If Treeclciked Then Exit Sub
        refresh_all_Details()
    End Sub


    ''' <summary>
    ''' Clears the findings, measures and notes grids before reloading, so an empty selection leaves
    ''' them blank rather than showing the previous step. If reading the step number throws, the
    ''' loaders after it are skipped. Refresh_Details still runs outside the Try.
    ''' </summary>
    Sub refresh_all_Details()
        If OnRefreshAll Then Exit Sub
        Refresh_Toolbar()
        DokumenteAllgemein.Init()
        C1Findings.DataSource = Nothing
        C1Massnahmen.DataSource = Nothing
        C1Notiz.DataSource = Nothing
        Try
            DokumenteAllgemein.Pruefschrittnr = CType(C1Daten.Columns("Pruefschrittnr").Value, Integer)
            Refresh_Dokumente_Resultat()
            Refresh_notizen()
            Refresh_History()
            Refresh_Resultat()
            Refresh_Vorgaben()
        Catch
        End Try
        Refresh_Details()
    End Sub


    Sub Refresh_Vorgaben()
        ' Requirements are keyed by the row's test plan number, not the step number.
        Pruefschritt.Get_Vorgaben(C1Vorgaben, CType(C1Daten.Columns("Pruefplannr").Value, Integer))
    End Sub
    Sub Refresh_notizen()
        Dim Notiz As New clsPruefschrittNotiz
        Try
            ' A failure leaves C1Notiz without a data source, as cleared by refresh_all_Details.
            Notiz.Get_Eintraege(C1Notiz, CType(C1Daten.Columns("Pruefschrittnr").Value, Integer))
        Catch
        End Try
    End Sub


    Sub Refresh_History()
        Dim history As New clsHistory
        Try
            history.Get_Eintraege(C1History, CType(C1Daten.Columns("Pruefschrittnr").Value, Integer))
        Catch
        End Try
    End Sub

    Sub Refresh_Resultat()
        Try
            ' Loads the result record of the selected step into the form-level object. The two
            ' text boxes then show its short and long description.
            Pruefschrittresultat.Get_Data(CType(C1Daten.Columns("Pruefschrittnr").Value, Integer))
            txtKurzbeschreibungResultat.Text = Pruefschrittresultat.sKurzbeschreibung.Value
            txtBeschreibungResultat.Text = Pruefschrittresultat.sBeschreibung.Value
        Catch
        End Try
        ' Runs outside the Try, so findings and the full findings list are refreshed even when the
        ' result load failed.
        Refresh_Findings()
        Refresh_All_Findings()
    End Sub

    Sub Refresh_Findings()
        If Treeclciked Then Exit Sub
        Try
            Refresh_Finding_Dokumente()
            ' Findings belong to the result record, not directly to the step, hence the number
            ' from Pruefschrittresultat.
            Pruefschrittfinding.Get_Eintraege(C1Findings, Pruefschrittresultat.iPruefSchrittResultatNr.Value, ImageListFindings)
            Try
                ' Positions the findings grid on the finding named in the current step row. The
                ' loop does not exit, so with duplicates the last match wins. The string cell text
                ' is compared to the integer by VB conversion. A missing or null value only skips
                ' positioning.
                Dim aktId As Integer = CType(C1Daten.Columns("Pruefschrittfindingnr").Value, Integer)
                For i As Integer = 0 To C1Findings.Splits(0).Rows.Count - 1
                    If C1Findings.Columns("Pruefschrittfindingnr").CellText(i) = aktId Then
                        C1Findings.Bookmark = i
                    End If
                Next
            Catch ex As Exception
            End Try

        Catch
        End Try
        ' Called outside the Try so measures are always reloaded, using whatever finding row is
        ' current after the positioning above.
        Refresh_Massnahmen()
    End Sub

    Sub Refresh_Massnahmen()
        Try
            DokumenteMassnahmen.Init()
            ' Measures are loaded for the finding row current in C1Findings. Refresh_Findings must
            ' therefore set the bookmark first, or measures of another finding are shown.
            Pruefschrttmassnahme.Get_Eintraege(C1Massnahmen, CInt(C1Findings.Columns("Pruefschrittfindingnr").Value), ImageListFindings)
            'Massnahmen in der Grid nach Findings aktualisieren
            Try
                ' Selects the measure named in the current step row, with the same last-match rule
                ' as the findings grid.
                Dim aktId As Integer = CType(C1Daten.Columns("PruefschrittmassnahmeNr").Value, Integer)
                For i As Integer = 0 To C1Massnahmen.Splits(0).Rows.Count - 1
                    If C1Massnahmen.Columns("PruefschrittmassnahmeNr").CellText(i) = aktId Then
                        C1Massnahmen.Bookmark = i

                    End If
                Next
            Catch ex As Exception
            End Try
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' A key of 0 means no particular step is wanted; any other value is a step number to reselect
    ''' after the reload.
    ''' </summary>
    Sub Refresh_All(Optional key As Integer = 0)
        If TreeMassnahmenUsed Then
            ' In this branch only the measures tree is reloaded and its previous selection
            ' restored. The status tree and grid are left as they are.
            Dim selectedNode As New Node

            selectedNode = TreeMassnahmen.SelectedNode
            Pruefschritt.Get_Massnahmen(TreeMassnahmen)
            TreeMassnahmen.SelectedNode = selectedNode
            OnRefreshAll = False
            TreeMassnahmen.Focus()
            Exit Sub
        Else
            Pruefschritt.Get_Massnahmen(TreeMassnahmen)
            Load_Status()
            Pruefschritt.Get_Eintraege(C1Daten, Globals.clsmitarbeiter.iMitarbeiternr, TreeUebersicht)
            Dim dttable As New DataTable
            dttable = C1Daten.DataSource

            Dim dtset As New DataSet
            dtset.Tables.Add(dttable.Copy)
            ' Requires at least one status node; with none, Nodes(0) throws.
            TreeUebersicht.SelectedNode = TreeUebersicht.Nodes(0)
            If key = 0 Then
                ' Without a key, the last node whose text does not end in "(0)" is selected. For
                ' nodes ending "(3)", "(0)", "(2)", the third is selected.
                For Each nde As Node In TreeUebersicht.Nodes
                    If Strings.Right(nde.Text, 3) <> "(0)" Then
                        TreeUebersicht.SelectedNode = nde
                    End If
                Next
            Else
                ' With a key, the first node not ending in "(0)" is selected. Selecting it fires
                ' AfterNodeSelect, which applies that status filter before the row search below.
                For Each nde As Node In TreeUebersicht.Nodes
                    If Strings.Right(nde.Text, 3) <> "(0)" Then
                        TreeUebersicht.SelectedNode = nde
                        Exit For
                    End If
                Next
                Try
                    Dim i As Integer = 0
                    For i = 0 To C1Daten.Splits(0).Rows.Count - 1
                        ' Bookmarks the row whose step number equals key. If the key lies in
                        ' another status, no row matches and the filter's current row stays.
                        If C1Daten.Columns("Pruefschrittnr").CellText(i) = key Then
                            C1Daten.Bookmark = i
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
            OnRefreshAll = False
            OnRefreshAll = False
            refresh_all_Details()
        End If

    End Sub


    Sub Refresh_Details()
        Try
            ' Clears the fields before filling them. If a column read throws part-way, the later
            ' fields stay empty instead of keeping the previous step's values.
            txtBezeichnung.Text = ""
            txtBeschreibung.Text = ""
            txtPruefgegenstand.Text = ""
            txtMassnahmen.Text = ""
            txtEreignisse.Text = ""
            txtHilfsmittel.Text = ""
            txtVerantwortlich.Text = ""
            txtVerantwortungISI.Text = ""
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


    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()

    End Sub

    Private Sub WeiterleitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WeiterleitenToolStripMenuItem.Click
        Try
            ' The forwarding dialog is opened for the current step. Nothing changes unless it
            ' returns OK.
            Dim frm As New frmWeitergabe(CInt(C1Daten.Columns("Pruefschrittnr").Value))

            frm.ShowDialog()
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                'Notiz einfügen
                Dim notiz As New clsPruefschrittNotiz
                ' Forwarding writes a note with the dialog text and a history entry of type 1 from
                ' the current employee to the chosen one. Then it reloads the step, sets the
                ' chosen employee as responsible and status 2, and saves.
                notiz.Add_New()
                notiz.sNotiz = frm.txtNotiz.Text
                notiz.iPruefschrittnr = CType(C1Daten.Columns("Pruefschrittnr").Value, Integer)
                notiz.Save_Data()
                notiz = Nothing

                'History einfügen
                Dim history As New clsHistory
                history.Insert_History(CType(C1Daten.Columns("Pruefschrittnr").Value, Integer), 1, Globals.clsmitarbeiter.iMitarbeiternr.Value, frm.cbboxmitarbeiter.SelectedValue)
                history.Dispose()

                Pruefschritt.Get_Data(CType(C1Daten.Columns("Pruefschrittnr").Value, Integer))
                ' The previous responsible employee is captured before being overwritten. If the
                ' dialog chose the same person, e.g. 17 to 17, no message is inserted.
                Dim verant As Integer = Pruefschritt.iAktueller_Verantwortlicher.Value
                Pruefschritt.iAktueller_Verantwortlicher = CInt(frm.cbboxmitarbeiter.SelectedValue)
                Pruefschritt.iStatusnr = 2
                Pruefschritt.Save_Data()
                If verant <> Pruefschritt.iAktueller_Verantwortlicher.Value Then
                    Pruefschritt.Insert_Message(KnotenNotizTyp.Assessment, Pruefschritt.iPruefschrittNr.Value, Pruefschritt.iAktueller_Verantwortlicher.Value, verant, frm.txtNotiz.Text)
                End If
                ' Rebuilds the tree and grid without a key, so the selection moves to the last
                ' status with entries.
                Refresh_All()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles tsbtnAktualisieren.Click
        Refresh_All()
    End Sub

    Private Sub C1Notiz_RowColChange(sender As Object, e As RowColChangeEventArgs) Handles C1Notiz.RowColChange
        txtnotiz.Text = ""
        Try
            txtnotiz.Text = C1Notiz.Columns("Notiz").Value
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BearbeitenToolStripMenuItem.Click
        ' The details form gets this form's Handle as Handler. The evh handlers below match on it
        ' to refresh only this overview.
        Dim frm As New PruefschrittDetailsBearbeitung
        frm.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        frm.MdiParent = Me.MdiParent
        frm.Handler = Me.Handle
        'Prüfen, ob leere Maske bezüglich berechtigung
        Dim Pruefschritt As New clsPruefschritt
        Pruefschritt.Get_Data(C1Daten.Columns("Pruefschrittnr").Value)
        ' For steps run by the ISI, ISI employees may edit until status 6. Other users, and all
        ' users on non-ISI steps, may edit only when they are the current responsible and the
        ' status is not 6. An ISI employee who is not responsible at status 3 therefore gets an
        ' editable form.
        If Pruefschritt.bDurchfuehrung_ISI Then
            If Pruefschritt.Is_IsiMitarbeiter(Globals.clsmitarbeiter.iMitarbeiternr) Then
                If Pruefschritt.iStatusnr = 6 Then
                    'Abgeschlossen
                    frm.IsReadonly = True
                End If

            Else
                If (Pruefschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr) Or Pruefschritt.iStatusnr = 6 Then
                    frm.IsReadonly = True
                End If
            End If
        Else
            If (Pruefschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr) Or Pruefschritt.iStatusnr = 6 Then
                frm.IsReadonly = True
            End If
        End If
        frm.Show()
    End Sub

    Private Sub C1Daten_DoubleClick(sender As Object, e As EventArgs) Handles C1Daten.DoubleClick
        Try
            ' Exceptions, such as no current row, are discarded so a double-click on an empty grid
            ' does nothing.
            BearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception
        End Try
    End Sub


    Private Sub tsbtnFindingBearbeiten_Click(sender As System.Object, e As System.EventArgs) Handles tsbtnPruefschrittbearbeiten.Click
        Try
            C1Daten_DoubleClick(sender, e)
        Catch
        End Try

    End Sub
    Private Sub evh_pruefschrittresultat_closed(handler As Integer, key As Integer) Handles evh.pruefschrittresultat_closed
        Try
            ' Several overview forms may listen to the same event source. Only the one whose
            ' handle matches reloads and reselects step key.
            If Me.Handle = handler Then Me.Refresh_All(key)
        Catch
        End Try
    End Sub
    Private Sub evh_Pruefschrittresultat_saved(handler As Integer, key As Integer) Handles evh.Pruefschrittresultat_saved
        Try
            If Me.Handle = handler Then
                Me.Refresh_All(key)
            End If
        Catch
        End Try
    End Sub

    Private Sub ctxMenuPruefschritt_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuPruefschritt.Opening

        ' The menu is hidden when the filtered grid has no rows. The item rules below then decide
        ' what an open menu shows.
        If C1Daten.Splits(0).Rows.Count < 1 Then
            Me.ctxMenuPruefschritt.Visible = False
        Else
            Me.ctxMenuPruefschritt.Visible = True
        End If
        ' Every status-dependent item is hidden first, so only those enabled for the selected
        ' status appear. The view item is not touched here and stays as designed.
        BearbeitenToolStripMenuItem.Visible = False
        WeiterleitenToolStripMenuItem.Visible = False
        AbschliessenToolStripMenuItem.Visible = False
        ZurückweisenToolStripMenuItem.Visible = False
        ' Menu items depend on the selected status. Statuses 1 to 3 allow edit and forward. Status
        ' 5 allows edit, reject and close only for the current responsible person. Statuses 4 and 6
        ' add nothing.
        Select Case TreeUebersicht.SelectedNode.Tag
            Case 1, 2, 3
                BearbeitenToolStripMenuItem.Visible = True
                WeiterleitenToolStripMenuItem.Visible = True
            Case 4
            Case 5
                ' Compares the logged-in employee number with the responsible employee of the
                ' current grid row.
                If Globals.clsmitarbeiter.iMitarbeiternr.Value = C1Daten.Columns("Aktuelle_Verantwortungnr").Value Then
                    'Zurückweisen nur wenn Verantwortlicher
                    BearbeitenToolStripMenuItem.Visible = True
                    ZurückweisenToolStripMenuItem.Visible = True
                    AbschliessenToolStripMenuItem.Visible = True
                End If

            Case 6
        End Select
    End Sub

    Private Sub AnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnzeigenToolStripMenuItem.Click
        ' Opens the same details form as editing but always read-only, with no permission check.
        Dim frm As New PruefschrittDetailsBearbeitung
        frm.Pruefschrittnr = C1Daten.Columns("Pruefschrittnr").Value
        frm.MdiParent = Me.MdiParent
        frm.Handler = Me.Handle
        frm.IsReadonly = True
        frm.Show()
    End Sub
End Class
