' Windows Forms editor for a single plan record held in a clsMassnahmeplan object. On load it
' binds the lookup combo boxes, fills the controls when the record number is above zero, and only
' then attaches change handlers, so only user edits set the FormDataChanged flag. Saving creates
' the record first if needed, copies every control back into the object, stores it together with
' the assignment tree, and reports the save through the shared event handler. A second tree shows
' a structure whose leaf nodes can be added as assignments. Each assignment's validity is edited
' in a dialog and shown as an image index. Closing asks whether to save when the flag is set.
Imports DevComponents.AdvTree
Public Class frmMassnahmeplanDetail

#Region "Private Member"
    ''' <summary>
    ''' Caller-supplied value that is only handed back in the save and close notifications raised
    ''' through evh.
    ''' </summary>
    Private m_massnahmeplanhandler As Integer
    ''' <summary>
    ''' Zero means the record does not exist yet: Load then skips get_data, and Save_data calls
    ''' Add_New and stores the returned number here.
    ''' </summary>
    Private m_massnahmeplannr As Integer

    Public Property massnahmeplanHandler() As Integer
        Get
            Return m_massnahmeplanhandler
        End Get
        Set(ByVal value As Integer)
            m_massnahmeplanhandler = value
        End Set
    End Property

    Public Property massnahmeplannr() As Integer
        Get
            Return m_massnahmeplannr
        End Get
        Set(ByVal value As Integer)
            m_massnahmeplannr = value
        End Set
    End Property

#End Region

#Region "Eventhandling"
    ''' <summary>
    ''' Shared application-wide event object; this form raises save and close notifications on it so
    ''' other views can refresh.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

    'Sicherheitseinstellungen

#Region "Private Membervariables"

    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    ''' <summary>
    ''' While True, closing skips the save prompt, the close notification and Dispose.
    ''' </summary>
    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' Dirty flag set by the handlers AddChanges attaches; it drives the save prompt on close and
    ''' the pre-save in btnNeueZuordnung_Click.
    ''' </summary>
    Private FormDataChanged As Boolean = False
    Private massnahmeplan As New clsMassnahmeplan
    ''' <summary>
    ''' Source of the structure tree (TreeStruktur) from which new assignments are picked.
    ''' </summary>
    Private massnahmeplanStruktur As New clsPlanTree

#End Region
#End Region

#Region " Form Events "
    Private Sub FormularClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.FormReadonly Then
            ' Readonly -> nichts machen
            Exit Sub
        End If

        ' A False result from Check_Changes means the user chose Cancel, so closing is aborted and
        ' the form stays open with its edits.
        If Not Check_Changes() Then
            e.Cancel = True
        Else
            ' wenn nötig Prüfschrittkatalogansicht aktualiseren
            evh.massnahmeplandetail_close(Me.massnahmeplanHandler, Me.massnahmeplannr)
            massnahmeplan.Dispose()
            MyBase.Dispose()
        End If


    End Sub

    Private Function Check_Changes() As Boolean

        ' Im Readonly wird nur geschlossen
        If Me.FormReadonly Then Return True

        If Me.FormDataChanged Then

            ' Yes saves and No discards by clearing the flag; both let the form close. Cancel
            ' keeps it open. Any other result falls through to the final Return True.
            Select Case msg.Show_MessageYesNoCancel(MsgType.MyMsg_savechanges)
                Case MsgBoxResult.Yes
                    ' speichern
                    Save_data()
                    Return True
                Case MsgBoxResult.Cancel
                    ' abbrechen
                    Return False
                Case MsgBoxResult.No
                    ' verwerfen
                    Me.FormDataChanged = False
                    Return True
            End Select
        End If

        Return True

    End Function

    Private Sub AddChanges(ByVal Container As Control)
        Dim L As New List(Of System.Windows.Forms.Control)

        ' Collects controls from the whole form with the pattern "*", whatever Container is
        ' passed; see GetControl for how "*" matches.
        GetControl(Me, "*", L)

        Dim h As New System.EventHandler(AddressOf ChangesMade)

        For Each Ctl As Control In L

            If TypeOf Ctl Is TextBox Then
                Dim t As TextBox = CType(Ctl, TextBox)
                AddHandler t.TextChanged, h
            End If

            If TypeOf Ctl Is MaskedTextBox Then
                Dim mt As MaskedTextBox = CType(Ctl, MaskedTextBox)
                AddHandler mt.TextChanged, h
            End If

            If TypeOf Ctl Is ComboBox Then
                Dim t As ComboBox = CType(Ctl, ComboBox)
                AddHandler t.SelectedValueChanged, h
            End If

            If TypeOf Ctl Is RichTextBox Then
                Dim t As RichTextBox = CType(Ctl, RichTextBox)
                AddHandler t.TextChanged, h
            End If

            If TypeOf Ctl Is CheckBox Then
                ' Changes to this checkbox are never counted as data changes.
                If Ctl.Name <> "cboxNurAktive" Then
                    Dim t As CheckBox = CType(Ctl, CheckBox)
                    AddHandler t.CheckedChanged, h
                End If
            End If

            If TypeOf Ctl Is CheckedListBox Then
                Dim t As CheckedListBox = CType(Ctl, CheckedListBox)
                ' ItemCheck passes ItemCheckEventArgs, which does not fit the System.EventHandler
                ' delegate in h, so it gets its own handler.
                AddHandler t.ItemCheck, AddressOf ChecketListBoxChange
            End If

            If TypeOf Ctl Is DateTimePicker Then
                Dim t As DateTimePicker = CType(Ctl, DateTimePicker)
                AddHandler t.ValueChanged, h
            End If

        Next

    End Sub

    Private Sub ChangesMade(ByVal sender As Object, ByVal e As EventArgs)

        Me.FormDataChanged = True

        Dim CheckType As System.Type = sender.GetType

        If CheckType.Name = "MaskedTextBox" Then
            Dim mtb As MaskedTextBox = CType(sender, MaskedTextBox)
            ' A value of 01.01.1900 is shown as an empty mask. Assigning Text raises TextChanged
            ' again, but the new text no longer matches, so the re-entry stops after one extra
            ' pass.
            If mtb.Text = "01.01.1900" Then mtb.Text = "  .  .    "
        End If

    End Sub

    Private Sub ChecketListBoxChange(ByVal sender As Object, ByVal e As ItemCheckEventArgs)

        Me.FormDataChanged = True

    End Sub

    Private Sub generalhandler()

        Me.FormDataChanged = True

    End Sub

    ''' <summary>
    ''' Recursive search below BaseControl that appends matching controls to L and returns True when
    ''' L holds at least one control. Key can be "*suffix", "prefix*" or an exact name, compared
    ''' without case; Nothing matches all controls. Only names at least as long as Key are tested,
    ''' but the search descends into every child whatever its name.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As System.Windows.Forms.Control, _
                                ByVal Key As String, _
                                ByRef L As List(Of System.Windows.Forms.Control), _
                                Optional ByVal ReturnAtFirstElement As Boolean = False) _
                                As Boolean

        If L Is Nothing Then L = New List(Of System.Windows.Forms.Control)

        Dim fnd As Boolean
        Dim StopSearch As Boolean = False

        If Key IsNot Nothing Then Key = Key.ToLower

        If BaseControl.HasChildren Then
            For Each Ctrl As System.Windows.Forms.Control In BaseControl.Controls
                fnd = False
                If Key Is Nothing Then
                    fnd = True 'alle zurück geben
                Else
                    If Ctrl.Name.Length >= Key.Length Then
                        Key = Key.ToLower

                        If Key.StartsWith("*") Then
                            ' Suffix match. Example Key "*": Key.Substring(1) is empty and so is
                            ' the zero-length tail of the name, so every control whose name has at
                            ' least one character matches.
                            If Key.Substring(1) = Ctrl.Name.ToLower.Substring(Ctrl.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                                fnd = True
                            End If
                        ElseIf Key.EndsWith("*") Then
                            If Key.Substring(0, Key.Length - 1) = Ctrl.Name.ToLower.Substring(0, Key.Length - 1) Then
                                fnd = True
                            End If
                        Else
                            If Key = Ctrl.Name.ToLower Then
                                fnd = True
                            End If
                        End If
                    End If
                End If

                If fnd Then
                    L.Add(Ctrl)
                    ' StopSearch only prevents descending into children once a match is found.
                    ' Siblings on this level are still tested, and recursive calls always pass
                    ' False.
                    If ReturnAtFirstElement Then StopSearch = True
                End If

                ' The lowercased Key is passed down, so the deeper calls compare the same way.
                If Not StopSearch Then GetControl(Ctrl, Key, L, False)

            Next
        End If
        ' True when at least one control is in L, including controls already in the list when it
        ' was passed in.
        Return (L.Count - 1 > -1)
    End Function
    Public Sub New()

        ' Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        ' Both trees use the shared image list. The ImageIndex values 0 to 3 set in
        ' TreeZuordnung_DoubleClick refer to it.
        Me.ImageList1 = Globals.GueltigImages
        Me.TreeStruktur.ImageList = Globals.GueltigImages
        Me.TreeZuordnung.ImageList = Globals.GueltigImages
    End Sub

    Private Sub frmMassnahmeplanDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        Me.DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        Me.DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Massnahmeplan
        Me.DokumenteAllgemein.ThemaNr = Me.massnahmeplannr
        Me.DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

        Me.DokumenteAllgemein.Refresh_Dokumente()


        ' DataSource, DisplayMember and ValueMember must be set before get_data assigns
        ' SelectedValue, or the values would not find their entries.
        Me.cbboxPrioritaet.DataSource = Me.massnahmeplan.Prioritaet
        Me.cbboxPrioritaet.DisplayMember = "Bezeichnung"
        Me.cbboxPrioritaet.ValueMember = "Prioritaetnr"

        Me.cbboxPeriodizitaet.DataSource = Me.massnahmeplan.Periodizitaet
        Me.cbboxPeriodizitaet.DisplayMember = "Bezeichnung"
        Me.cbboxPeriodizitaet.ValueMember = "PeriodizitaetNr"

        Me.cbboxZeitpunkt.DataSource = Me.massnahmeplan.Zeitpunkt
        Me.cbboxZeitpunkt.DisplayMember = "Bezeichnung"
        Me.cbboxZeitpunkt.ValueMember = "Zeitpunktnr"

        Me.cbboxVerantwortungISI.DataSource = Me.massnahmeplan.VerantwortungISI
        Me.cbboxVerantwortungISI.DisplayMember = "Bezeichnung"
        Me.cbboxVerantwortungISI.ValueMember = "VerantwortungISINr"

        Me.cbboxVerantwortlich.DataSource = Me.massnahmeplan.Verantwortung
        Me.cbboxVerantwortlich.DisplayMember = "Bezeichnung"
        Me.cbboxVerantwortlich.ValueMember = "Verantwortungnr"

        Me.cbboxTerminierung.DataSource = Me.massnahmeplan.Terminierung
        Me.cbboxTerminierung.DisplayMember = "Bezeichnung"
        Me.cbboxTerminierung.ValueMember = "id"

        ' In both branches the assignment tree is filled for the current number; only an existing
        ' record then has its fields loaded.
        If Me.massnahmeplannr > 0 Then
            Me.massnahmeplan.Get_Definition_Massnahmeplan(Me.massnahmeplannr, Me.TreeZuordnung)

            get_data()
        Else
            Me.massnahmeplan.Get_Definition_Massnahmeplan(Me.massnahmeplannr, Me.TreeZuordnung)
            ' A new record starts with 31.12.2099 as its valid-until date.
            ' TreeZuordnung_DoubleClick treats a date below this value as limited.
            Me.dtGueltigBis.Value = CDate("31.12.2099")
        End If

        Me.txtBezeichnung.SelectAll()
        Me.txtBezeichnung.Focus()
        ' Handlers are attached last so that filling the controls above does not set
        ' FormDataChanged.
        AddChanges(Me)
    End Sub

    Private Sub get_data()
        ' Reloads the record from storage first, so the controls show stored values rather than
        ' edits still held in the object.
        Me.massnahmeplan.Get_Data(Me.massnahmeplannr)

        Me.cbboxPeriodizitaet.SelectedValue = Me.massnahmeplan.iPeriodizitaetNr.Value
        Me.cbboxPrioritaet.SelectedValue = Me.massnahmeplan.iPrioritaetNr.Value
        Me.cbboxZeitpunkt.SelectedValue = Me.massnahmeplan.iZeitpunktNr.Value
        Me.dtErstmalsam.Value = Me.massnahmeplan.daErstmals_am.Value


        Me.cbboxVerantwortlich.SelectedValue = Me.massnahmeplan.iVerantwortlichNr.Value
        Me.cbboxVerantwortungISI.SelectedValue = Me.massnahmeplan.iVerantwortungISINr.Value

        Me.txtBeschreibung.Text = Me.massnahmeplan.sBeschreibung.Value
        Me.txtBezeichnung.Text = Me.massnahmeplan.sBezeichnung.Value
        Me.txtHilfsmittel.Text = Me.massnahmeplan.sHilfsmittel.Value
        Me.txtPruefgegenstand.Text = Me.massnahmeplan.sPruefgegenstand.Value
        Me.txtEreignisse.Text = Me.massnahmeplan.sErgebnisse.Value
        Me.txtMassnahmen.Text = Me.massnahmeplan.sMassnahmen.Value

        Me.txtErstelltam.Text = Me.massnahmeplan.daErstellt_am.ToSqlString
        Me.txtMutiertam.Text = Me.massnahmeplan.daMutiert_am
        Me.txtMutierer.Text = Me.massnahmeplan.MutiererText

        Me.cbAktiv.Checked = Me.massnahmeplan.bAktiv.Value
        Me.dtGueltigBis.Value = Me.massnahmeplan.daGueltig_Bis.Value
        Me.cbAktiv.Checked = Me.massnahmeplan.bAktiv.Value

        Me.cbboxTerminierung.SelectedValue = Me.massnahmeplan.iTerminierungID.Value


    End Sub


    ''' <summary>
    ''' Copies the controls into the object, saves it, then saves the assignment tree and reloads it
    ''' from storage so the tree shows the stored state. The caller must load the record first (see
    ''' Save_data). A combo with nothing selected gives CInt(Nothing), which is 0.
    ''' </summary>
    Private Sub Update_Data()

        Me.massnahmeplan.iPeriodizitaetNr = CInt(Me.cbboxPeriodizitaet.SelectedValue)
        Me.massnahmeplan.iPrioritaetNr = CInt(Me.cbboxPrioritaet.SelectedValue)
        Me.massnahmeplan.iZeitpunktNr = CInt(Me.cbboxZeitpunkt.SelectedValue)

        Me.massnahmeplan.iVerantwortlichNr = CInt(Me.cbboxVerantwortlich.SelectedValue)
        Me.massnahmeplan.iVerantwortungISINr = CInt(Me.cbboxVerantwortungISI.SelectedValue)

        Me.massnahmeplan.daErstmals_am = Me.dtErstmalsam.Value

        Me.massnahmeplan.sBeschreibung = Me.txtBeschreibung.Text
        Me.massnahmeplan.sPruefgegenstand = Me.txtPruefgegenstand.Text
        Me.massnahmeplan.sMassnahmen = Me.txtMassnahmen.Text
        Me.massnahmeplan.sErgebnisse = Me.txtEreignisse.Text
        Me.massnahmeplan.sHilfsmittel = Me.txtHilfsmittel.Text
        Me.massnahmeplan.bAktiv = Me.cbAktiv.Checked
        Me.massnahmeplan.sBezeichnung = Me.txtBezeichnung.Text
        Me.massnahmeplan.bAktiv = Me.cbAktiv.Checked
        Me.massnahmeplan.daGueltig_Bis = Me.dtGueltigBis.Value
        Me.massnahmeplan.iTerminierungID = CInt(Me.cbboxTerminierung.SelectedValue)
        ' The record is saved before the assignments so that both are stored against the same
        ' record number.
        Me.massnahmeplan.Save_Data()

        Me.massnahmeplan.Save_Definition_massnahmeplan(Me.TreeZuordnung)

        Me.massnahmeplan.Get_Definition_Massnahmeplan(Me.massnahmeplannr, Me.TreeZuordnung)
    End Sub
#End Region

#Region " Menu-Panel "

#Region " Toolbar "
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TSBtnSave.Click

        Save_data()
    End Sub
    Public Sub Save_data()

        ' When the form is shown with ShowDialog, setting DialogResult closes it after the current
        ' handler returns.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        If Me.massnahmeplannr = 0 Then
            ' Creates the record and uses the returned number from here on, including for the
            ' document list. Checking cbAktiv sets the dirty flag again, but it is cleared at the
            ' end.
            Dim nr As Integer = Me.massnahmeplan.Add_New
            massnahmeplannr = nr
            Me.DokumenteAllgemein.ThemaNr = nr
            Me.massnahmeplan.Get_Data(nr)
            Me.cbAktiv.Checked = True
        Else
            ' Existing records are reloaded so Update_Data starts from the stored row before
            ' writing the control values over it.
            massnahmeplan.Get_Data(massnahmeplannr)
        End If

        Update_Data()
        ' Listeners are notified only after the record and its assignments are stored.
        evh.massnahmeplandetail_save(Me.massnahmeplanHandler, Me.massnahmeplannr)

        Me.FormDataChanged = False
    End Sub
    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click, BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub NeuAnmeldenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuAnmeldenToolStripMenuItem.Click
        ' Forwards to the main MDI window's menu item, so this requires the MDI parent to be a
        ' frmMain.
        CType(MdiParent, frmMain).NeuAnmeldenToolStripMenuItem.PerformClick()
    End Sub
#End Region

#End Region

#Region " Tree "
    Private Sub tsCbxFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsCbxFilter.SelectedIndexChanged
        ' Each filter change reloads the full tree, so an earlier filter is discarded. "-- Alle
        ' --" keeps every node.
        Me.massnahmeplanStruktur.Load_Treeview(Me.TreeStruktur)
        If Me.tsCbxFilter.Text = "-- Alle --" Then Exit Sub

        Try
            ' Loops backwards so removing a top-level node does not shift the indices of nodes not
            ' yet visited; any exception is swallowed.
            For i As Integer = Me.TreeStruktur.Nodes.Count - 1 To 0 Step -1
                Dim nd As DevComponents.AdvTree.Node = Me.TreeStruktur.Nodes(i)
                If Trim(nd.Text) <> Trim(Me.tsCbxFilter.Text) Then nd.Remove()
            Next
        Catch
        End Try
    End Sub
#End Region

#Region " Navigation Panel "

    Private Sub btnNeueZuordnung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeueZuordnung.Click
        ' Pending edits are saved first. A new record is also saved so it has a number before
        ' assignments are added with Add_new_Zuordnung. If the first call already created the
        ' record, the second check no longer applies.
        If Me.FormDataChanged Then Save_data()

        If Me.massnahmeplannr = 0 Then Save_data()

        If Me.GrpStruktur.Visible = False Then
            Me.GrpStruktur.Visible = True
            Me.GrpStruktur.Dock = DockStyle.Fill

            Me.massnahmeplanStruktur.Load_Treeview(Me.TreeStruktur)
            Me.massnahmeplanStruktur.Refresh_Filter(Me.tsCbxFilter)
            ' The button text also records whether the panel is open;
            ' NeuerEintragHinzufügenToolStripMenuItem_Click compares against this exact string.
            Me.btnNeueZuordnung.Text = "Struktur verbergen"
        Else
            Me.GrpStruktur.Visible = False
            Me.btnNeueZuordnung.Text = "Struktur anzeigen"
        End If

    End Sub

    Private Sub TreeStruktur_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeStruktur.DoubleClick

        Try
            ' Only leaf nodes can be assigned. With no selection the resulting exception is caught
            ' and ignored.
            If Me.TreeStruktur.SelectedNode.Nodes.Count > 0 Then
                MsgBox("Für die Zuordnung können nur Elemente der untersten Stufe (Definitionen) verwendet werden.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' The definition number is the node Tag divided by 1000000, rounded by CInt; for
            ' example a Tag of 7000000 gives 7.
            Dim definitionsnr As Integer = CInt(Me.TreeStruktur.SelectedNode.Tag / 1000000)

            Me.massnahmeplan.Add_new_Zuordnung(Me.massnahmeplannr, definitionsnr, Me.TreeStruktur.SelectedNode.Text, Me.TreeZuordnung)

            ' Marks the form dirty so the new assignment is stored on the next save or prompted
            ' for on close.
            Me.FormDataChanged = True
        Catch
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Edits the validity of one assignment. Its first child node holds the valid-until date in
    ''' Text and the active flag in Tag, and the parent's Tag is the assignment id passed to
    ''' Update_Zuordnung.
    ''' </summary>
    Private Sub TreeZuordnung_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles TreeZuordnung.DoubleClick

        If Me.TreeZuordnung.SelectedNode Is Nothing Then Exit Sub
        ' A double-click on the date child moves the selection to its assignment node, so the code
        ' below always works on the parent.
        If IsDate(Me.TreeZuordnung.SelectedNode.Text) Then Me.TreeZuordnung.SelectedNode = Me.TreeZuordnung.SelectedNode.Parent

        Dim defdetail As New FrmDefinition_Pruefplan
        defdetail.Aktiv = CBool(Me.TreeZuordnung.SelectedNode.Nodes(0).Tag)
        defdetail.Gueltig_Bis = CDate(Me.TreeZuordnung.SelectedNode.Nodes(0).Text)
        ' The values are read back from the dialog after it closes; the old date and flag are kept
        ' so they can be restored on a conflict.
        defdetail.ShowDialog()

        Dim gueltigbis As String = Me.TreeZuordnung.SelectedNode.Nodes(0).Text
        Dim aktiv As String = CStr(Me.TreeZuordnung.SelectedNode.Nodes(0).Tag)

        Dim nd As New Node
        Dim bCancel As Boolean = True

        nd = Me.TreeZuordnung.SelectedNode

        Me.TreeZuordnung.SelectedNode.Nodes(0).Tag = defdetail.Aktiv
        Me.TreeZuordnung.SelectedNode.Nodes(0).Text = CStr(defdetail.Gueltig_Bis)

        ' The icon is reset to 0 before the conflict check, so the check always sees the selected
        ' node as active here.
        Me.TreeZuordnung.SelectedNode.ImageIndex = 0

        ' Another top-level node with the same text but a different Tag counts as a conflict
        ' unless its icon is 1 or 2. On a conflict the old date and flag are restored and bCancel
        ' becomes False, which skips the save below.
        For Each nodex As Node In Me.TreeZuordnung.Nodes
            If nodex.Tag <> Me.TreeZuordnung.SelectedNode.Tag Then
                If nodex.Text = Me.TreeZuordnung.SelectedNode.Text Then
                    If (Me.TreeZuordnung.SelectedNode.ImageIndex = 0 Or Me.TreeZuordnung.SelectedNode.ImageIndex = 3) And _
                            nodex.ImageIndex <> 2 And _
                            nodex.ImageIndex <> 1 Then
                        ' nicht mehrere aktive
                        MsgBox("Es können nicht 2 aktive Verbindungen hergestellt werden")
                        Me.TreeZuordnung.SelectedNode.Nodes(0).Text = gueltigbis
                        Me.TreeZuordnung.SelectedNode.Nodes(0).Tag = aktiv
                        bCancel = False
                        Exit For
                    End If
                End If
            End If
        Next

        ' The icon is derived in order, and later rules win: 3 for a date after now but before
        ' 31.12.2099, 2 for a date already past, 1 when inactive. Example: active with 31.12.2099
        ' stays 0; inactive with any date ends as 1.
        If CDate(Me.TreeZuordnung.SelectedNode.Nodes(0).Text) < CDate("31.12.2099") And CDate(Me.TreeZuordnung.SelectedNode.Nodes(0).Text) > Now Then _
                                Me.TreeZuordnung.SelectedNode.ImageIndex = 3


        ' wenn defintion veraltet dann red Flag aufstellen
        If CDate(Me.TreeZuordnung.SelectedNode.Nodes(0).Text) < Now Then Me.TreeZuordnung.SelectedNode.ImageIndex = 2

        If Me.TreeZuordnung.SelectedNode.Nodes(0).Tag = False Then Me.TreeZuordnung.SelectedNode.ImageIndex = 1

        ' jetzt alles sichern
        If bCancel Then
            ' Stores only this assignment's id, flag and date; the record itself is saved later
            ' through Save_data.
            Me.massnahmeplan.Update_Zuordnung(CInt(Me.TreeZuordnung.SelectedNode.Tag), _
                                              defdetail.Aktiv, _
                                              defdetail.Gueltig_Bis)


            Me.FormDataChanged = True
        End If
        defdetail.Dispose()
    End Sub

    Private Sub TSBtnSuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSuche.Click
        ' Resets the search state before each search, so every click searches afresh rather than
        ' continuing from the last hit.
        Me.massnahmeplanStruktur.Init_Search()
        Me.TreeStruktur.SelectedNode = Me.massnahmeplanStruktur.SearchNode(Me.TreeStruktur, Trim(Me.tstxtSuche.Text))
        Me.TreeStruktur.SelectedNode.EnsureVisible()
    End Sub

    Private Sub TSBtnFilterAufheben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnFilterAufheben.Click
        Me.tstxtSuche.Text = ""
        ' Clears the search text and resets the search state; the tree itself is not reloaded.
        Me.massnahmeplanStruktur.Init_Search()
    End Sub

    Private Sub TSBtnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnFirst.Click
        ' The navigation buttons let the structure object choose the node to select from its own
        ' search state.
        Me.TreeStruktur.SelectedNode = Me.massnahmeplanStruktur.FindFirst(Me.TreeStruktur)
    End Sub

    Private Sub TSBtnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnPrevious.Click
        Me.TreeStruktur.SelectedNode = Me.massnahmeplanStruktur.FindPrevNode(Me.TreeStruktur)
    End Sub

    Private Sub TSBtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnNext.Click
        Me.TreeStruktur.SelectedNode = Me.massnahmeplanStruktur.FindNextNode(Me.TreeStruktur)
    End Sub

    Private Sub TSBtnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnLast.Click
        Me.TreeStruktur.SelectedNode = Me.massnahmeplanStruktur.FindLastNode(Me.TreeStruktur)
    End Sub


    Private Sub EintragBearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EintragBearbeitenToolStripMenuItem.Click
        Try
            ' Reuses the double-click logic on the current selection of TreeZuordnung.
            Me.TreeZuordnung_DoubleClick(sender, e)
        Catch ex As Exception
            'Aus irgendeinem Grund kommt bei jedem Neustart der Anwenung eine DLL Fehler. Diese Zeilen verhindern dieses Problem!
            'Es scheint, dass bei klick auf den Neuer Eintrag Menüpunkt eine Events dieses eigentlichen Steuerelements feuert
            'Daher Try Catch

        End Try
    End Sub

    Private Sub NeuerEintragHinzufügenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuerEintragHinzufügenToolStripMenuItem.Click

        ' btnNeueZuordnung_Click toggles the panel, so it is called only when the panel is not
        ' already open, checked by the button text.
        If Not Me.btnNeueZuordnung.Text = "Struktur verbergen" Then Me.btnNeueZuordnung_Click(sender, e)
    End Sub


End Class
