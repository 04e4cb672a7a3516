' Lists measures grouped by status: a tree of statuses filters the measure grid, and the current
' grid row drives the documents, notes, history and detail text boxes. Refresh_All rebuilds the
' tree, reloads the grid and selects the first status. The filter then applies, and each row
' change refreshes the dependent panels. Forwarding and closing a measure change the shared
' Massnahme object, save it, log history and reload everything. Detail forms opened from here
' carry this window's handle, so global save and close events refresh only this instance.
Option Explicit On

Imports AssetMgmt.Utils

Public Class frmMassnahmenuebersicht
    ''' <summary>
    ''' Bound to the global event handler shared by all forms, so its events arrive from any window
    ''' and are filtered by handle below.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder
    Private sec As New MySecurity
    Private msg As New MyMessage
    Private FormReadonly As Boolean = False
    Private FormDataChanged As Boolean = False
    ''' <summary>
    ''' One measure object is reused to build the status list, to fill the grid and to load, change
    ''' and save a single measure when it is forwarded or closed.
    ''' </summary>
    Private Massnahme As New clsMassnahme

    Public Sub New()
        'New Fenster
        MyBase.New()

        'This call is required by Windows Form Designer
        InitializeComponent()
        ' Tree node images come from the shared status image list; Load_Status indexes into it by
        ' status position.
        Me.ImageList1 = Globals.StatusImages
        Me.TreeUebersicht.ImageList = Me.ImageList1
    End Sub
    ''' <summary>
    ''' Loading the form fills the tree, the grid and every dependent panel in one pass through
    ''' Refresh_All.
    ''' </summary>
    Private Sub frmPruefschrittUebersicht_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.Refresh_All()
    End Sub


    ''' <summary>
    ''' Configures the document control before rebuilding the tree. It is repointed later by setting
    ''' its Pruefschrittnr to a measure number.
    ''' </summary>
    Public Sub Load_Status()
        Me.DokumenteAllgemein.Show_Toolbar = False
        Me.DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        Me.DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        Me.DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Massnahmeplan
        Me.DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Me.TreeUebersicht.Nodes.Clear()


        Dim i As Integer = 0
        For Each row As DataRow In Me.Massnahme.Status.Rows
            Dim Node As New DevComponents.AdvTree.Node

            Node.Text = CType(row("Bezeichnung"), String)
            ' The row's first column becomes the tag that AfterNodeSelect uses as the StatusNr
            ' filter text and the context menu compares against 4.
            Node.Tag = row.Item(0)
            ' The image is chosen by row position, not by status value, so the order of the status
            ' rows must match the order of the shared images: the third row gets image 2.
            Node.ImageIndex = i

            i = i + 1

            Me.TreeUebersicht.Nodes.Add(Node)
        Next


    End Sub

    Private Sub TreeUebersicht_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles TreeUebersicht.AfterNodeSelect
        Try
            ' Filtering the grid by the selected status tag moves the current row. The Try ignores
            ' the case where no node is selected.
            Me.C1Daten.Columns("StatusNr").FilterText = CType(Me.TreeUebersicht.SelectedNode.Tag, String)
        Catch

        End Try
        ' Reset first so that, if the filtered grid has no current row, the document control shows
        ' no measure rather than the previous one.
        Me.DokumenteAllgemein.Pruefschrittnr = -1
        Try
            Me.DokumenteAllgemein.Pruefschrittnr = CInt(Me.C1Daten.Columns("Massnahmenr").Value)
        Catch

        End Try


    End Sub

    Private Sub C1Daten_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Daten.RowColChange
        ' The document control and the notes grid are cleared before loading. A measure number
        ' that cannot be converted then leaves both empty instead of stale.
        Me.DokumenteAllgemein.Init()
        Me.C1Notiz.DataSource = Nothing
        Try
            Me.DokumenteAllgemein.Pruefschrittnr = CInt(Me.C1Daten.Columns("Massnahmenr").Value)
            Me.Refresh_notizen()
            Me.Refresh_History()
        Catch

        End Try

        ' Outside the Try, so the text boxes are refreshed, or blanked, even when notes or history
        ' could not be loaded.
        Me.Refresh_Details()

    End Sub

    Public Sub Refresh_notizen()
        Dim notizen As New clsPruefschrittNotiz
        Try
            ' Notes are stored against the measure number even though the class and its fields are
            ' named for test steps.
            notizen.Get_Eintraege(Me.C1Notiz, CType(Me.C1Daten.Columns("Massnahmenr").Value, Integer))
        Catch
        End Try

    End Sub

    Public Sub Refresh_History()
        Dim History As New clsHistory
        Try
            History.Get_Eintraege(Me.C1History, CType(Me.C1Daten.Columns("Massnahmenr").Value, Integer))
        Catch
        End Try

    End Sub

    Public Sub Refresh_All()
        Me.Load_Status()
        ' The grid is filled for the logged-in employee, and the tree is passed along with it.
        Me.Massnahme.Get_Eintraege(Me.C1Daten, CType(Globals.clsmitarbeiter.iMitarbeiternr, Integer), Me.TreeUebersicht)
        ' Selecting the first status node raises AfterNodeSelect, which applies the status filter
        ' and loads the first visible measure.
        Me.TreeUebersicht.SelectedNode = Me.TreeUebersicht.Nodes.Item(0)

    End Sub

    Public Sub Refresh_Details()
        Try

            ' All fields are blanked first. A failing read part-way through the Try then leaves the
            ' later fields empty rather than showing the previous measure's values; a DBNull value
            ' is shown as empty text.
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

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click, BeendenToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub NeuAnmeldenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuAnmeldenToolStripMenuItem.Click
        ' Re-login is delegated to the main window's menu item, so this form must be hosted in a
        ' frmMain MDI parent.
        CType(MdiParent, frmMain).NeuAnmeldenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub WeiterleitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WeiterleitenToolStripMenuItem.Click

        Try
            ' The dialog is disposed at the end of the Using, so its note text and chosen employee
            ' are read before then.
            Using frmWeitergabe As New frmWeitergabe(CInt(Me.C1Daten.Columns("MassnahmeNr").Value))

            frmWeitergabe.ShowDialog()

            If frmWeitergabe.DialogResult = Windows.Forms.DialogResult.OK Then
                Dim clsPruefschrittNotiz As New clsPruefschrittNotiz
                ' Forwarding first stores the dialog's note against the measure. It then logs
                ' history entry type 1 from the current employee to the chosen one.
                clsPruefschrittNotiz.Add_New()
                clsPruefschrittNotiz.sNotiz = New System.Data.SqlTypes.SqlString(frmWeitergabe.txtNotiz.Text)
                clsPruefschrittNotiz.iPruefschrittnr = New System.Data.SqlTypes.SqlInt32(CInt(Me.C1Daten.Columns("MassnahmeNr").Value))
                clsPruefschrittNotiz.Save_Data()
                clsPruefschrittNotiz = Nothing

                Dim History As New clsHistory
                History.Insert_History(CInt(Me.C1Daten.Columns("massnahmenr").Value), 1, CStr(Globals.clsmitarbeiter.iMitarbeiternr.Value), CStr(frmWeitergabe.cbboxmitarbeiter.SelectedValue))
                History.Dispose()

                ' The selected measure is loaded into the shared object before its fields change,
                ' so Save_Data writes that record with the new responsible employee and status 2.
                Me.Massnahme.Get_Data(CInt(Me.C1Daten.Columns("MassnahmeNr").Value))
                Me.Massnahme.iAktueller_Verantwortlicher = New System.Data.SqlTypes.SqlInt32(CInt(frmWeitergabe.cbboxmitarbeiter.SelectedValue))
                Me.Massnahme.iStatusNr = New System.Data.SqlTypes.SqlInt32(2)
                Me.Massnahme.Save_Data()

                ' Refresh_All reselects the first status node, so the user lands back on that
                ' status after forwarding.
                Me.Refresh_All()
            End If
            End Using

        Catch ex As Exception : MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Me.Refresh_All()
    End Sub

    Private Sub C1Notiz_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Notiz.RowColChange
        ' Blanked first so that a missing or null note value leaves the box empty rather than
        ' showing the previous note.
        Me.txtnotiz.Text = ""
        Try
            Me.txtnotiz.Text = CStr(Me.C1Notiz.Columns("Notiz").Value)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub BearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BearbeitenToolStripMenuItem.Click
        Dim frmDetail As New MassnahmeDetailBearbeitung
        frmDetail.Massnahmenr = CInt(Me.C1Daten.Columns("massnahmenr").Value)
        frmDetail.MdiParent = Me.MdiParent
        ' Passing this window's handle lets the detail form raise save and close events that only
        ' this instance reacts to.
        frmDetail.Handler = Me.Handle
        frmDetail.Show()
    End Sub

    Private Sub C1Daten_DoubleClick(sender As Object, e As EventArgs) Handles C1Daten.DoubleClick
        Try
            ' Double-click reuses the edit handler. A failure such as no current row to convert is
            ' ignored.
            Me.BearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbtnFindingBearbeiten_Click(sender As Object, e As EventArgs) Handles tsbtnPruefschrittbearbeiten.Click
        Try
            Me.C1Daten_DoubleClick(sender, e)
        Catch

        End Try
    End Sub

    Private Sub evh_pruefschrittresultat_closed(ByVal handler As Integer, ByVal key As Integer) Handles evh.pruefschrittresultat_closed
        Try
            ' The event carries the handle given to a detail form. Only the window that opened
            ' that form reloads, and other open overviews ignore the event.
            If Me.Handle = CType(handler, IntPtr) Then
                Me.Refresh_All()
            End If
        Catch

        End Try

    End Sub

    Private Sub evh_Pruefschrittresultat_saved(ByVal handler As Integer, ByVal key As Integer) Handles evh.Pruefschrittresultat_saved
        Try
            If Me.Handle = CType(handler, IntPtr) Then
                Me.Refresh_All()
            End If
        Catch

        End Try
    End Sub

    Private Sub ctxMenuPruefschritt_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuPruefschritt.Opening
        ' With no visible rows the menu is cancelled, since every entry acts on the current
        ' measure.
        If Me.C1Daten.Splits(0).Rows.Count < 1 Then
            e.Cancel = True
        Else
            Me.ctxMenuPruefschritt.Visible = True
        End If
        Me.BearbeitenToolStripMenuItem.Enabled = False
        Me.WeiterleitenToolStripMenuItem.Enabled = False
        Me.AbschliessenToolStripMenuItem.Enabled = False

        ' The edit, forward and close entries are enabled only for status tags below 4. A node
        ' tagged 2, the value forwarding writes, enables them; one tagged 5, the value closing
        ' writes, leaves only read-only viewing.
        If Me.TreeUebersicht.SelectedNode.Tag < 4 Then
            Me.BearbeitenToolStripMenuItem.Enabled = True
            Me.WeiterleitenToolStripMenuItem.Enabled = True
            Me.AbschliessenToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub AnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnzeigenToolStripMenuItem.Click
        Dim frmDetail As New MassnahmeDetailBearbeitung
        frmDetail.Massnahmenr = CInt(Me.C1Daten.Columns("massnahmenr").Value)
        frmDetail.MdiParent = Me.MdiParent
        frmDetail.Handler = Me.Handle
        ' Same as editing, except the detail form opens read-only.
        frmDetail.IsReadonly = True
        frmDetail.Show()
    End Sub
    Private Sub AbschliessenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbschliessenToolStripMenuItem.Click
        If MsgBox("Ist die Massnahme definitiv abgeschlossen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Me.Massnahme.Get_Data(CInt(Me.C1Daten.Columns("MassnahmeNr").Value))
            ' The dialog gets the loaded measure's number and its iVerantwortungIsINr value, so
            ' Get_Data must run first.
            Using frmWeitergabe As New frmWeitergabe(CInt(Me.Massnahme.iMassnahmeNr), CInt(Me.Massnahme.iVerantwortungIsINr))

            frmWeitergabe.ShowDialog()
            If frmWeitergabe.DialogResult = Windows.Forms.DialogResult.OK Then
                Me.Massnahme.iAktueller_Verantwortlicher = New System.Data.SqlTypes.SqlInt32(CInt(frmWeitergabe.cbboxmitarbeiter.SelectedValue))
                ' Closing sets status 5 and saves before writing the history entry. Unlike
                ' forwarding, it stores no note.
                Me.Massnahme.iStatusNr = 5
                Me.Massnahme.Save_Data()
                Dim History As New clsHistory
                History.Insert_History(CInt(Me.C1Daten.Columns("massnahmenr").Value), 1, CStr(Globals.clsmitarbeiter.iMitarbeiternr.Value), CStr(frmWeitergabe.cbboxmitarbeiter.SelectedValue))
                History.Dispose()

                Me.Refresh_All()
            End If
            End Using
        End If

    End Sub

    Private Sub tsBtnSearchStruktur_Definition_Click(sender As Object, e As EventArgs) Handles tsBtnSearchStruktur_Definition.Click

    End Sub
End Class
