' Lists measures ("Massnahmen") in a grid, grouped by the status nodes of a side tree, with a
' notes grid, a history grid, a documents panel and read-only detail text boxes for the selected
' row. Refresh_All rebuilds the status tree and reloads the grid, then selects the first node,
' whose handler filters the grid by status. Changing the grid row updates the documents panel,
' notes, history and details. Forwarding and closing a measure write through the shared Massnahme
' object, note and history helpers, and then call Refresh_All. Edit windows opened from here pass
' back this form's handle, so their close and save events refresh it.
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class frmMassnahmenuebersicht


#Region "MyEventHandler"

    ''' <summary>
    ''' Global event source shared by all forms. Both handlers below refresh only when the handler
    ''' value raised equals this form's Handle, which Bearbeiten and Anzeigen hand to the detail
    ''' form they open. Errors during the refresh are swallowed.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

    ' ReSharper disable once UnusedParameter.Local
    ' ReSharper disable once UnusedParameter.Local
    Private Sub evh_pruefschrittresultat_closed(ByVal handler As Integer, ByVal key As Integer) Handles evh.pruefschrittresultat_closed
        Try
            If Me.Handle = handler Then
                Refresh_All()
            End If
        Catch
        End Try
    End Sub

    ' ReSharper disable once UnusedParameter.Local
    ' ReSharper disable once UnusedParameter.Local
    Private Sub evh_Pruefschrittresultat_saved(ByVal handler As Integer, ByVal key As Integer) Handles evh.Pruefschrittresultat_saved
        Try
            If Me.Handle = handler Then
                Refresh_All()
            End If
        Catch
        End Try
    End Sub

#End Region

    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage

    Private FormReadonly As Boolean = False
    Private FormDataChanged As Boolean = False
    '==> Data Objects
    Private Massnahme As New clsMassnahme

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        ' The shared status images are assigned before any node exists, so Load_Status can index
        ' them by position.
        ImageList1 = Globals.StatusImages
        Me.TreeUebersicht.ImageList = Me.ImageList1
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.


    End Sub

    Private Sub frmPruefschrittUebersicht_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Refresh_All()


    End Sub

    Public Sub Load_Status()
        ' The documents panel is reconfigured on every reload with document type 7 and the current
        ' employee, before any row selects a record for it.
        DokumenteAllgemein.Show_Toolbar = False
        DokumenteAllgemein.ConnectionString = sConnectionString
        DokumenteAllgemein.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.Doktype = 7
        DokumenteAllgemein.TempFilePath = clsapplication.sTmp_filepath.Value
        TreeUebersicht.Nodes.Clear()
        Dim i As Integer = 0
        ' Node order and image order are tied: the n-th status row gets image index n-1, so the
        ' third row uses image 2. The tag holds the row's first column, which the node-select
        ' handler uses as the grid's StatusNr filter and the context menu compares with 4.
        For Each r As DataRow In Massnahme.Status.Rows
            Dim n As New DevComponents.AdvTree.Node
            n.Text = r("Bezeichnung")
            n.Tag = r(0)
            n.ImageIndex = i
            i = i + 1
            Me.TreeUebersicht.Nodes.Add(n)
        Next r
    End Sub

    Private Sub TreeUebersicht_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles TreeUebersicht.AfterNodeSelect

        Try
            ' ReSharper disable once SuspiciousTypeConversion.Global
            C1Daten.Columns("StatusNr").FilterText = TreeUebersicht.SelectedNode.Tag
        Catch
        End Try

        ' Reset first so that, if the filtered grid is empty and reading Massnahmenr throws, the
        ' documents panel shows no record instead of the previous one.
        DokumenteAllgemein.Pruefschrittnr = -1

        Try
            DokumenteAllgemein.Pruefschrittnr = C1Daten.Columns("Massnahmenr").Value
        Catch
        End Try


    End Sub

    Private Sub C1Daten_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Daten.RowColChange

        ' The documents panel and the notes grid are cleared before loading, so a failed column
        ' read leaves them empty. A failure at the documents step also skips notes and history.
        ' Refresh_Details runs outside this Try because it guards itself.
        DokumenteAllgemein.Init()
        Me.C1Notiz.DataSource = Nothing
        '--> Für die Dokumente
        Try
            DokumenteAllgemein.Pruefschrittnr = C1Daten.Columns("Massnahmenr").Value
            Me.Refresh_notizen()
            Me.Refresh_History()
        Catch

        End Try

        Me.Refresh_Details()

    End Sub

    Public Sub Refresh_notizen()
        Dim Notizen As New clsPruefschrittNotiz
        Try
            ' A new helper fills the notes grid for the current measure number, and any error
            ' leaves the grid as it is.
            Notizen.Get_Eintraege(C1Notiz, C1Daten.Columns("Massnahmenr").Value)
        Catch

        End Try


    End Sub

    Public Sub Refresh_History()
        Dim History As New clsHistory
        Try
            History.Get_Eintraege(C1History, C1Daten.Columns("Massnahmenr").Value)
        Catch

        End Try


    End Sub

    Public Sub Refresh_All()

        Load_Status()
        ' Load_Status must run first because it clears and refills the tree that Get_Eintraege
        ' receives. Selecting Nodes(0) raises AfterNodeSelect, which applies the first status
        ' filter. This needs at least one status row, or Nodes(0) throws.
        Massnahme.Get_Eintraege(Me.C1Daten, Globals.clsmitarbeiter.iMitarbeiternr, Me.TreeUebersicht)
        Me.TreeUebersicht.SelectedNode = Me.TreeUebersicht.Nodes(0)

    End Sub

    Public Sub Refresh_Details()

        Try

            ' All fields are blanked first. If reading a column throws, the fields after it are
            ' skipped, and those fields then stay empty instead of holding the last row's values.
            Me.txtBezeichnung.Text = ""
            Me.txtBeschreibung.Text = ""
            Me.txtPruefgegenstand.Text = ""
            Me.txtMassnahmen.Text = ""
            Me.txtEreignisse.Text = ""
            Me.txtHilfsmittel.Text = ""
            Me.txtVerantwortlich.Text = ""
            Me.txtVerantwortungISI.Text = ""
            Me.txtAktuellVerantwortlich.Text = ""

            Me.txtTermin.Text = ""
            Me.txtZugewiesen.Text = ""
            Me.txtErstelltam.Text = ""
            Me.txtMutiertam.Text = ""
            Me.txtMutierer.Text = ""

            'Aktivität
            Me.txtBezeichnung.Text = Me.C1Daten.Columns("Bezeichnung").Value & ""
            Me.txtBeschreibung.Text = Me.C1Daten.Columns("Beschreibung").Value & ""
            Me.txtPruefgegenstand.Text = Me.C1Daten.Columns("Pruefgegenstand").Value & ""
            Me.txtMassnahmen.Text = Me.C1Daten.Columns("Massnahmen").Value & ""
            Me.txtEreignisse.Text = Me.C1Daten.Columns("Ergebnisse").Value & ""
            Me.txtHilfsmittel.Text = Me.C1Daten.Columns("Hilfsmittel").Value & ""
            Me.txtVerantwortlich.Text = Me.C1Daten.Columns("Hauptverantwortung").Value & ""
            Me.txtAktuellVerantwortlich.Text = Me.C1Daten.Columns("aktuell_verantwortlich").Value & ""
            Me.txtVerantwortungISI.Text = Me.C1Daten.Columns("Verantwortung_isi").Value & ""

            Me.txtZugewiesen.Text = Me.C1Daten.Columns("Zugewiesen").Value & ""
            Me.txtErstelltam.Text = Me.C1Daten.Columns("erstellt_am").Value & ""
            Me.txtMutiertam.Text = Me.C1Daten.Columns("mutiert_am").Value & ""
            Me.txtMutierer.Text = Me.C1Daten.Columns("mutierer").Value & ""
            Me.txtTermin.Text = Me.C1Daten.Columns("Termin").Value & ""


        Catch ex As Exception

        End Try

    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub WeiterleitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeiterleitenToolStripMenuItem.Click
        Try
            ' The Using block disposes the dialog on every path. Any exception in the sequence is
            ' shown to the user.
            Using dlgWeitergabe As New frmWeitergabe(C1Daten.Columns("MassnahmeNr").Value)
            dlgWeitergabe.ShowDialog()
            If dlgWeitergabe.DialogResult = Windows.Forms.DialogResult.OK Then
                'Notiz eintragen

                Dim n As New clsPruefschrittNotiz
                ' Order on OK: a note with the dialog text, then a history row (code 1) from the
                ' current employee to the chosen one, then the measure is reloaded, given the new
                ' responsible person and status 2, and saved. A failure midway leaves the earlier
                ' steps written.
                n.Add_New()
                n.sNotiz = dlgWeitergabe.txtNotiz.Text
                n.iPruefschrittnr = C1Daten.Columns("MassnahmeNr").Value
                n.Save_Data()
                n = Nothing

                'History
                Dim h As New clsHistory
                h.Insert_History(C1Daten.Columns("massnahmenr").Value, 1, clsmitarbeiter.iMitarbeiternr.Value, dlgWeitergabe.cbboxmitarbeiter.SelectedValue)
                h.Dispose()

                'Massnahme anpassen
                Massnahme.Get_Data(C1Daten.Columns("MassnahmeNr").Value)
                Massnahme.iAktueller_Verantwortlicher = dlgWeitergabe.cbboxmitarbeiter.SelectedValue
                Massnahme.iStatusNr = 2
                Massnahme.Save_Data()

                Me.Refresh_All()
            End If
            End Using

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.Refresh_All()
    End Sub

    Private Sub C1Notiz_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Notiz.RowColChange
        ' Cleared first so a missing or failing Notiz value leaves the box empty.
        Me.txtnotiz.Text = ""
        Try
            Me.txtnotiz.Text = Me.C1Notiz.Columns("Notiz").Value
        Catch ex As Exception
        End Try

    End Sub

    Private Sub BearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BearbeitenToolStripMenuItem.Click
        ' Opens a non-modal MDI sibling for editing. The Handler value routes its saved and closed
        ' events back to this form's refresh.
        Dim M1 As New MassnahmeDetailBearbeitung
        M1.Massnahmenr = C1Daten.Columns("massnahmenr").Value
        M1.MdiParent = Me.MdiParent
        M1.Handler = Me.Handle
        M1.Show()
    End Sub

    Private Sub C1Daten_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Daten.DoubleClick
        Try
            ' Double-click and the toolbar button both end here, so all three entry points open
            ' the same editor.
            Me.BearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbtnFindingBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnPruefschrittbearbeiten.Click
        Try
            C1Daten_DoubleClick(sender, e)
        Catch

        End Try

    End Sub


    Private Sub ctxMenuPruefschritt_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuPruefschritt.Opening

        ' The menu is suppressed when the grid shows no rows. Edit, forward and close are
        ' disabled, then re-enabled only for statuses whose tag is below 4. For example, a measure
        ' closed with status 5 can still be opened read-only but not edited, forwarded or closed
        ' again.
        If C1Daten.Splits(0).Rows.Count < 1 Then
            e.Cancel = True
        Else
            ctxMenuPruefschritt.Visible = True
        End If
        BearbeitenToolStripMenuItem.Enabled = False
        WeiterleitenToolStripMenuItem.Enabled = False
        AbschliessenToolStripMenuItem.Enabled = False


        If Me.TreeUebersicht.SelectedNode.Tag < 4 Then '--> Massnahme in ET
            BearbeitenToolStripMenuItem.Enabled = True
            WeiterleitenToolStripMenuItem.Enabled = True
            AbschliessenToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub AnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnzeigenToolStripMenuItem.Click
        Dim M1 As New MassnahmeDetailBearbeitung
        M1.Massnahmenr = Me.C1Daten.Columns("massnahmenr").Value
        M1.MdiParent = Me.MdiParent
        M1.Handler = Me.Handle
        ' Same editor as Bearbeiten in read-only mode, still passing the handle so closing it
        ' refreshes this form.
        M1.IsReadonly = True
        M1.Show()
    End Sub

    Private Sub AbschliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbschliessenToolStripMenuItem.Click

        ' After the confirmation the measure is loaded and the dialog gets its number and ISI
        ' responsible. On OK the new responsible person and status 5 are saved first, then a
        ' history row with code 1 is written and the view is reloaded.
        If MsgBox("Ist die Massnahme definitiv abgeschlossen?", vbQuestion + vbYesNo) = vbYes Then

            Massnahme.Get_Data(Me.C1Daten.Columns("PruefschrittNr").Value)
            Using dlgWeitergabe As New frmWeitergabe(Massnahme.iMassnahmeNr, Massnahme.iVerantwortungIsINr)
            dlgWeitergabe.ShowDialog()
            If dlgWeitergabe.DialogResult = Windows.Forms.DialogResult.OK Then
                Massnahme.iAktueller_Verantwortlicher = dlgWeitergabe.cbboxmitarbeiter.SelectedValue
                'abschliessen 
                Massnahme.iStatusNr = 5
                Massnahme.Save_Data()

                'History
                Dim h As New clsHistory
                h.Insert_History(C1Daten.Columns("massnahmenr").Value, 1, clsmitarbeiter.iMitarbeiternr.Value, dlgWeitergabe.cbboxmitarbeiter.SelectedValue)
                h.Dispose()
                Me.Refresh_All()
            End If
            End Using
        End If

    End Sub

    Private Sub tsBtnSearchStruktur_Definition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSearchStruktur_Definition.Click

    End Sub


End Class
