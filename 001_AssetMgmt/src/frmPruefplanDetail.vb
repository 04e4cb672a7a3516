' A Windows Forms editor for a single Pruefplan record, its attached documents and its list of
' assigned definitions. Load binds the lookup combo boxes, reads the record through clspruefplan,
' and only then wires change tracking, so filling the controls does not count as an edit. Saving
' copies the controls back into the record object, stores it together with the assignment tree,
' and reports the save through the shared event handler. Closing asks about unsaved edits unless
' the form is read-only. A second tree, filled by clsPlanTree, lets the user search the structure
' and double-click leaf nodes to add them as new assignments.
Imports System.ComponentModel
Public Class frmPruefplanDetail

    ''' <summary>
    ''' PruefplanHandler is passed back unchanged in the save and close notifications. Pruefplannr 0
    ''' means a new plan, which gets its real number on first save. Both must be set before the form
    ''' loads.
    ''' </summary>
    Property PruefplanHandler As Integer
    Property Pruefplannr As Integer

    Public Property IsReadonly As Boolean

    ''' <summary>
    ''' The shared global event handler, used to announce that this plan was saved or that its form
    ''' closed.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

    Dim sec As New Utils.MySecurity
    Dim msg As New Utils.MyMessage
    ''' <summary>
    ''' True when opened read-only or when security left the save button hidden or disabled; closing
    ''' then skips the unsaved-changes prompt.
    ''' </summary>
    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by the change handlers and by tree edits, and cleared after a save or when the user
    ''' discards changes.
    ''' </summary>
    Private FormDataChanged As Boolean = False

    ''' <summary>
    ''' Holds the loaded record, the lookup lists behind the combo boxes, and the load and save
    ''' calls for the assignment tree.
    ''' </summary>
    Dim Pruefplan As New clspruefplan
    Dim PruefPlanStruktur As New clsPlanTree

    ''' <summary>
    ''' When the close is not cancelled, the record object is disposed and the close notification
    ''' goes out before the form is disposed.
    ''' </summary>
    Private Sub FormularClosing(ByVal sender As Object,
                        ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If FormReadonly Then
            Exit Sub
        End If

        ' Security may hide or disable save after load, so this check also covers forms that were
        ' not opened read-only.
        If Not TSBtnSave.Visible Or Not TSBtnSave.Enabled Then Exit Sub

        ' Returning False cancels the close, which keeps the form and its unsaved data open.
        If Not Check_Changes() Then
            e.Cancel = True
        Else
            Pruefplan.Dispose()
            Me.evh.Pruefplandetail_close(Me.PruefplanHandler, Me.Pruefplannr)
            MyBase.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Returns True when closing may go on. On Yes it saves first, on No it drops the edits, and on
    ''' Cancel or any other answer it returns False.
    ''' </summary>
    Private Function Check_Changes() As Boolean

        If FormReadonly = True Then
            Return True
        End If

        If FormDataChanged Then
            Select Case msg.Show_MessageYesNoCancel(3)
                Case MsgBoxResult.Yes
                    Save_data()
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    FormDataChanged = False
                    Return True
            End Select
            Return False
        End If

        'nothing has been changed, returned true to mitgehen
        Return True

    End Function

    ''' <summary>
    ''' Collects every named control on the form, including nested ones, and attaches ChangesMade or
    ''' ChecketListBoxChange to each. The Container argument is not read; the search always starts
    ''' at Me.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)
        Dim col As New List(Of Control)

        ' With the key "*" the suffix compare in GetControl is between two empty strings, so every
        ' control whose name has at least one character is matched.
        GetControl(Me, "*", col)

        For Each ctrl As Control In col

            If TypeOf ctrl Is TextBox Then
                Dim c1 As TextBox = CType(ctrl, TextBox)
                AddHandler c1.TextChanged, New EventHandler(AddressOf ChangesMade)
            End If

            If TypeOf ctrl Is MaskedTextBox Then
                Dim c2 As MaskedTextBox = CType(ctrl, MaskedTextBox)
                AddHandler c2.TextChanged, New EventHandler(AddressOf ChangesMade)
            End If

            If TypeOf ctrl Is ComboBox Then
                Dim c3 As ComboBox = CType(ctrl, ComboBox)
                AddHandler c3.SelectedValueChanged, New EventHandler(AddressOf ChangesMade)
            End If

            If TypeOf ctrl Is RichTextBox Then
                Dim c4 As RichTextBox = CType(ctrl, RichTextBox)
                AddHandler c4.TextChanged, New EventHandler(AddressOf ChangesMade)
            End If

            If TypeOf ctrl Is CheckBox Then
                ' This checkbox is left unwired, so toggling it never marks the record as changed.
                If ctrl.Name <> "cboxNurAktive" Then
                    Dim c6 As CheckBox = CType(ctrl, CheckBox)
                    AddHandler c6.CheckedChanged, New EventHandler(AddressOf ChangesMade)
                End If
            End If

            If TypeOf ctrl Is CheckedListBox Then
                Dim c6 As CheckedListBox = CType(ctrl, CheckedListBox)
                ' ItemCheck has its own delegate type, so it needs a separate handler instead of
                ' ChangesMade.
                AddHandler c6.ItemCheck, New System.Windows.Forms.ItemCheckEventHandler(AddressOf ChecketListBoxChange)
            End If

            If TypeOf ctrl Is DateTimePicker Then
                Dim c7 As DateTimePicker = CType(ctrl, DateTimePicker)
                AddHandler c7.ValueChanged, New EventHandler(AddressOf ChangesMade)
            End If
        Next ctrl
    End Sub

    ''' <summary>
    ''' Marks the form dirty. A masked box showing 01.01.1900 is reset to its empty mask. That
    ''' assignment raises TextChanged again, and the second call stops because the text no longer
    ''' matches.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormDataChanged = True

        Dim lol As Type = sender.GetType
        If lol.Name = "MaskedTextBox" Then
            Dim maskedBox As MaskedTextBox = CType(sender, MaskedTextBox)
            If maskedBox.Text = "01.01.1900" Then
                maskedBox.Text = "  .  .    "
            End If
        End If

    End Sub

    Private Sub ChecketListBoxChange(sender As System.Object, e As System.Windows.Forms.ItemCheckEventArgs)
        FormDataChanged = True
    End Sub
    Private Sub generalhandler()
        FormDataChanged = True
    End Sub

    ''' <summary>
    ''' Recursively adds the descendants of BaseControl to L when their lowercased names match Key.
    ''' A leading * matches by suffix, a trailing * matches by prefix, anything else needs an exact
    ''' match, and Nothing matches everything. Example: key "*box" against name "txtBox" compares
    ''' "box" with the last 3 characters "box", so it matches. Names shorter than the key are
    ''' skipped.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean

        If L Is Nothing Then L = New List(Of Control)

        Dim Ok As Boolean
        Dim isMatch As Boolean = False
        If Not Key Is Nothing Then Key = Key.ToLower

        If BaseControl.HasChildren Then
            For Each ctrl As Control In BaseControl.Controls

                Ok = False

                If Key Is Nothing Then
                    Ok = True
                Else
                    If ctrl.Name.Length >= Key.Length Then
                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            If Key.Substring(1) = ctrl.Name.ToLower.Substring(ctrl.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                                Ok = True
                            End If
                        ElseIf Key.EndsWith("*") Then
                            If Key.Substring(0, Key.Length - 1) = ctrl.Name.ToLower.Substring(0, Key.Length - 1) Then
                                Ok = True
                            End If
                        Else
                            If Key = ctrl.Name.ToLower Then
                                Ok = True
                            End If
                        End If
                    End If
                End If

                If Ok = True Then
                    L.Add(ctrl)
                    ' Once a match is found with ReturnAtFirstElement, the following siblings are
                    ' still tested but are no longer descended into. Recursive calls always use
                    ' the default False.
                    If ReturnAtFirstElement Then isMatch = True
                End If


                If isMatch = False Then
                    GetControl(ctrl, Key, L)
                End If

            Next
        End If

        ' Counts everything in L, including entries the caller passed in, not only those added by
        ' this call.
        If L.Count - 1 > -1 Then
            Return True
        Else
            Return False
        End If


    End Function
    ''' <summary>
    ''' Both trees and ImageList1 share the global image list, so image indexes set on tree nodes
    ''' refer to the same images.
    ''' </summary>
    Public Sub New()
        'Aufruf ist bei Initialisierung von Formulare notwendig
        InitializeComponent()
        'Folgende 2 Zeilen sind wichtig bei allen formen, in denen Dokumente gezeigt werden sollen
        Me.DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        ImageList1 = Globals.GueltigImages
        TreeStruktur.ImageList = Globals.GueltigImages
        TreeZuordnung.ImageList = Globals.GueltigImages
    End Sub

    Private Sub frmPruefplanDetail_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Read-only mode hides save and the document toolbar before anything else, so later checks
        ' of TSBtnSave see the hidden state.
        If Me.IsReadonly Then
            TSBtnSave.Visible = False
            DokumenteAllgemein.Show_Toolbar = False
            FormReadonly = True
        End If

        DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Pruefplan
        DokumenteAllgemein.ThemaNr = Me.Pruefplannr
        DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        DokumenteAllgemein.Refresh_Dokumente()

        ' Each combo gets its data source before get_data runs, because setting SelectedValue only
        ' works once the list and ValueMember are bound.
        cbboxPrioritaet.DataSource = Pruefplan.Prioritaet
        cbboxPrioritaet.DisplayMember = "Bezeichnung"
        cbboxPrioritaet.ValueMember = "Prioritaetnr"

        cbboxPeriodizitaet.DataSource = Pruefplan.Periodizitaet
        cbboxPeriodizitaet.DisplayMember = "Bezeichnung"
        cbboxPeriodizitaet.ValueMember = "PeriodizitaetNr"

        cbboxZeitpunkt.DataSource = Pruefplan.Zeitpunkt
        cbboxZeitpunkt.DisplayMember = "Bezeichnung"
        cbboxZeitpunkt.ValueMember = "Zeitpunktnr"

        cbboxVerantwortungKontrolle.DataSource = Pruefplan.VerantwortungISI
        cbboxVerantwortungKontrolle.DisplayMember = "Bezeichnung"
        cbboxVerantwortungKontrolle.ValueMember = "VerantwortungISINr"

        cbboxVerantwortungPlan.DataSource = Pruefplan.VerantwortungPlan
        cbboxVerantwortungPlan.DisplayMember = "Bezeichnung"
        cbboxVerantwortungPlan.ValueMember = "VerantwortungISINr"

        cbboxVerantwortungDurchführung.DataSource = Pruefplan.Verantwortung
        cbboxVerantwortungDurchführung.DisplayMember = "Bezeichnung"
        cbboxVerantwortungDurchführung.ValueMember = "Verantwortungnr"

        cbboxTerminierung.DataSource = Pruefplan.Terminierung
        cbboxTerminierung.DisplayMember = "Bezeichnung"
        cbboxTerminierung.ValueMember = "id"

        If Me.Pruefplannr > 0 Then

            Pruefplan.Get_Definition_Pruefplan(Me.Pruefplannr, TreeZuordnung)
            get_data()
        Else
            ' A new plan still loads the assignment tree for number 0 and gets a default
            ' valid-until date. The string is converted to a Date through the current culture.
            Pruefplan.Get_Definition_Pruefplan(Me.Pruefplannr, TreeZuordnung)
            dtGueltigBis.Value = "31.12.2099"
        End If

        txtBezeichnung.SelectAll()
        txtBezeichnung.Focus()

        ' Wired only after the controls are filled, so loading the record does not set
        ' FormDataChanged.
        AddChanges(Me)

        'Security
        sec.Set_Form_Security(Me)

        ' Toolbarbuttons für Readonly deaktivieren
        If Not TSBtnSave.Visible Or Not TSBtnSave.Enabled Then

            DokumenteAllgemein.Show_Toolbar = False

            FormReadonly = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the record fields into the controls. The three radio buttons are cleared first; an
    ''' assessment type other than 1, 2 or 3 leaves none of them checked.
    ''' </summary>
    Private Sub get_data()
        Pruefplan.Get_Data(Me.Pruefplannr)
        cbboxPeriodizitaet.SelectedValue = Pruefplan.iPeriodizitaetNr.Value
        cbboxPrioritaet.SelectedValue = Pruefplan.iPrioritaetNr.Value
        cbboxZeitpunkt.SelectedValue = Pruefplan.iZeitpunktNr.Value
        dtErstmalsam.Value = Pruefplan.daErstmals_am.Value
        cbboxVerantwortungDurchführung.SelectedValue = Pruefplan.iVerantwortlichNr.Value
        cbboxVerantwortungKontrolle.SelectedValue = Pruefplan.iVerantwortungISINr.Value
        cbboxVerantwortungPlan.SelectedValue = Pruefplan.iVerantwortungPlanNr.Value
        txtBeschreibung.Text = Pruefplan.sBeschreibung.Value
        txtBezeichnung.Text = Pruefplan.sBezeichnung.Value
        txtHilfsmittel.Text = Pruefplan.sHilfsmittel.Value
        txtPruefgegenstand.Text = Pruefplan.sPruefgegenstand.Value
        txtEreignisse.Text = Pruefplan.sErgebnisse.Value
        txtMassnahmen.Text = Pruefplan.sMassnahmen.Value
        txtErstelltam.Text = Pruefplan.daErstellt_am.ToSqlString()
        txtMutiertam.Text = Pruefplan.daMutiert_am
        txtMutierer.Text = Pruefplan.MutiererText
        cbAktiv.Checked = Pruefplan.bAktiv.Value
        dtGueltigBis.Value = Pruefplan.daGueltig_Bis.Value
        cbAktiv.Checked = Pruefplan.bAktiv.Value
        cbboxTerminierung.SelectedValue = Pruefplan.iTerminierungID.Value
        cbSelbstkontrolle.Checked = Pruefplan.bSelbstkontrolle.Value
        cbKeinEMail.Checked = Pruefplan.bKein_Mailversand.Value
        rbAssessmentTyp_Anzahl.Checked = False
        rbAssessmentTyp_Massen.Checked = False
        rbAssessmenttyp_Normal.Checked = False
        Select Case Pruefplan.iAssessmentType.Value
            Case Is = 1
                rbAssessmenttyp_Normal.Checked = True
            Case Is = 2
                rbAssessmentTyp_Anzahl.Checked = True
            Case Is = 3
                rbAssessmentTyp_Massen.Checked = True
        End Select

        cbDurchfuerhung_ISI.Checked = Pruefplan.bDurchfuehrung_ISI.Value
    End Sub

    ''' <summary>
    ''' Expects Pruefplan to hold the current record already, as Save_data ensures, so fields the
    ''' form does not show keep their stored values. After saving the record and the assignment
    ''' tree, the tree is reloaded so it shows the stored state. If no radio button is checked,
    ''' iAssessmentType keeps its loaded value.
    ''' </summary>
    Private Sub Update_Data()
        Pruefplan.iPeriodizitaetNr = CInt(cbboxPeriodizitaet.SelectedValue)
        Pruefplan.iPrioritaetNr = CInt(cbboxPrioritaet.SelectedValue)
        Pruefplan.iZeitpunktNr = CInt(cbboxZeitpunkt.SelectedValue)
        Pruefplan.iVerantwortlichNr = CInt(cbboxVerantwortungDurchführung.SelectedValue)
        Pruefplan.iVerantwortungISINr = CInt(cbboxVerantwortungKontrolle.SelectedValue)
        Pruefplan.iVerantwortungPlanNr = CInt(cbboxVerantwortungPlan.SelectedValue)
        Pruefplan.daErstmals_am = dtErstmalsam.Value
        Pruefplan.sBeschreibung = txtBeschreibung.Text
        Pruefplan.sPruefgegenstand = txtPruefgegenstand.Text
        Pruefplan.sMassnahmen = txtMassnahmen.Text
        Pruefplan.sErgebnisse = txtEreignisse.Text
        Pruefplan.sHilfsmittel = txtHilfsmittel.Text
        Pruefplan.bAktiv = cbAktiv.Checked
        Pruefplan.sBezeichnung = txtBezeichnung.Text
        Pruefplan.bAktiv = cbAktiv.Checked
        Pruefplan.daGueltig_Bis = dtGueltigBis.Value
        Pruefplan.iTerminierungID = CInt(cbboxTerminierung.SelectedValue)
        Pruefplan.bSelbstkontrolle = cbSelbstkontrolle.Checked
        Pruefplan.bKein_Mailversand = cbKeinEMail.Checked
        If rbAssessmenttyp_Normal.Checked Then
            Pruefplan.iAssessmentType = 1
        End If
        If rbAssessmentTyp_Anzahl.Checked Then
            Pruefplan.iAssessmentType = 2
        End If
        If rbAssessmentTyp_Massen.Checked Then
            Pruefplan.iAssessmentType = 3
        End If
        Pruefplan.bDurchfuehrung_ISI = cbDurchfuerhung_ISI.Checked

        Pruefplan.Save_Data()
        Pruefplan.Save_Definition_Pruefplan(TreeZuordnung)
        Pruefplan.Get_Definition_Pruefplan(Me.Pruefplannr, TreeZuordnung)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles TSBtnSave.Click
        Save_data()
    End Sub

    ''' <summary>
    ''' If the form was opened with ShowDialog, setting DialogResult to OK also ends the dialog once
    ''' this handler returns.
    ''' </summary>
    Sub Save_data()
        Me.DialogResult = DialogResult.OK

        If Me.Pruefplannr = 0 Then
            ' Add_New returns the new number. The document control is pointed at it and the fresh
            ' record is loaded, and cbAktiv is checked so that Update_Data stores the new plan as
            ' active.
            Me.Pruefplannr = Pruefplan.Add_New
            DokumenteAllgemein.ThemaNr = Me.Pruefplannr
            Pruefplan.Get_Data(Me.Pruefplannr)
            cbAktiv.Checked = True
        Else
            Pruefplan.Get_Data(Me.Pruefplannr)
        End If

        Update_Data()
        Me.evh.Pruefplandetails_save(Me.PruefplanHandler, Me.Pruefplannr)
        FormDataChanged = False
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole structure tree, then removes every top-level node whose trimmed text
    ''' differs from the filter, so a single branch stays. The loop runs backwards so removing a
    ''' node does not shift nodes not yet visited. Errors are ignored.
    ''' </summary>
    Private Sub tsCbxFilter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsCbxFilter.SelectedIndexChanged

        PruefPlanStruktur.Load_Treeview(TreeStruktur)

        If tsCbxFilter.Text = "-- Alle --" Then
            Exit Sub
        End If

        Try
            For i As Integer = Me.TreeStruktur.Nodes.Count - 1 To 0 Step -1
                Dim nod As DevComponents.AdvTree.Node = Me.TreeStruktur.Nodes(i)
                'nodename entspricht dem InhaltsverzeichnisText = Seitenname
                If Trim(nod.Text) <> Trim(tsCbxFilter.Text) Then
                    nod.Remove()
                End If

            Next

        Catch

        End Try


    End Sub

    Private Sub btnNeueZuordnung_Click(sender As Object, e As EventArgs) Handles btnNeueZuordnung.Click

        ' Pending edits are saved first. A new plan is then saved unconditionally, so assignments
        ' always have a real Pruefplannr to attach to.
        If FormDataChanged And Me.TSBtnSave.Visible And Me.TSBtnSave.Enabled Then
            Save_data()
        End If

        If Me.Pruefplannr = 0 Then
            Save_data()
        End If

        ' Toggles the structure panel. The button text also serves as state for the context-menu
        ' handler below.
        If GrpStruktur.Visible = False Then
            GrpStruktur.Visible = True
            GrpStruktur.Dock = DockStyle.Fill
            PruefPlanStruktur.Load_Treeview(TreeStruktur)
            PruefPlanStruktur.Refresh_Filter(tsCbxFilter)
            btnNeueZuordnung.Text = "Struktur verbergen"
        Else
            GrpStruktur.Visible = False
            btnNeueZuordnung.Text = "Struktur anzeigen"
        End If
    End Sub

    ''' <summary>
    ''' Only leaf nodes can be assigned. Any error, for example when no node is selected, is
    ''' ignored.
    ''' </summary>
    Private Sub TreeStruktur_DoubleClick(sender As Object, e As EventArgs) Handles TreeStruktur.DoubleClick
        If Not TSBtnSave.Visible Or Not TSBtnSave.Enabled Then Exit Sub

        Try
            If TreeStruktur.SelectedNode.Nodes.Count > 0 Then
                MsgBox("Für die Zuordnung können nur Elemente der untersten Stufe (Definitionen) verwendet werden.", vbExclamation)
                Exit Sub
            End If

            ' Integer division is not used: the Double quotient is rounded when stored. Example:
            ' Tag 3000000 gives 3, and 2500000 gives 2.5, which rounds to 2.
            Dim defnodenr As Integer = TreeStruktur.SelectedNode.Tag / 1000000
            Pruefplan.Add_new_Zuordnung(Me.Pruefplannr, defnodenr, TreeStruktur.SelectedNode.Text, TreeZuordnung)
            FormDataChanged = True

        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Expects an assignment node whose first child holds a date as text and a Boolean in Tag. A
    ''' double-click on that date child is redirected to its parent. The dialog is preloaded from
    ''' the child, and its values are applied whatever way it was closed.
    ''' </summary>
    Private Sub TreeZuordnung_DoubleClick(sender As Object, e As EventArgs) Handles TreeZuordnung.DoubleClick

        If Not TSBtnSave.Enabled Or Not TSBtnSave.Visible Then Exit Sub

        If TreeZuordnung.SelectedNode Is Nothing Then Exit Sub

        If IsDate(TreeZuordnung.SelectedNode.Text) Then
            TreeZuordnung.SelectedNode = TreeZuordnung.SelectedNode.Parent
        End If

        Dim neueverbindung As New FrmDefinition_Pruefplan
        neueverbindung.Aktiv = TreeZuordnung.SelectedNode.Nodes(0).Tag
        neueverbindung.Gueltig_Bis = CDate(TreeZuordnung.SelectedNode.Nodes(0).Text)
        neueverbindung.ShowDialog()
        Dim alt_datum As String = TreeZuordnung.SelectedNode.Nodes(0).Text
        Dim alt_tag As String = TreeZuordnung.SelectedNode.Nodes(0).Tag
        Dim neuerKnoten As New DevComponents.AdvTree.Node
        Dim SaveAllowed As Boolean = True
        neuerKnoten = TreeZuordnung.SelectedNode

        TreeZuordnung.SelectedNode.Nodes(0).Tag = neueverbindung.Aktiv
        TreeZuordnung.SelectedNode.Nodes(0).Text = neueverbindung.Gueltig_Bis
        TreeZuordnung.SelectedNode.ImageIndex = 0

        ' Looks for another top-level node with the same text but a different Tag. Because
        ' ImageIndex was just set to 0, the test depends only on the other node's index, and any
        ' index other than 1 or 2 blocks the edit and restores the old date and flag.
        For Each nodi As DevComponents.AdvTree.Node In Me.TreeZuordnung.Nodes
            If nodi.Tag <> TreeZuordnung.SelectedNode.Tag Then
                If nodi.Text = TreeZuordnung.SelectedNode.Text Then
                    If (TreeZuordnung.SelectedNode.ImageIndex = 0 Or TreeZuordnung.SelectedNode.ImageIndex = 3) And nodi.ImageIndex <> 2 And nodi.ImageIndex <> 1 Then
                        MsgBox("Es können nicht 2 aktive Verbindungen hergestellt werden")
                        TreeZuordnung.SelectedNode.Nodes(0).Text = alt_datum
                        TreeZuordnung.SelectedNode.Nodes(0).Tag = alt_tag
                        SaveAllowed = False
                        Exit For
                    End If
                End If
            End If
        Next

        ' The image rules are applied in order, and later ones win. Example: a date in the past on
        ' an entry whose flag is False first gets index 2 and ends with 1. A blocked edit is
        ' judged on its restored values.
        If CDate(TreeZuordnung.SelectedNode.Nodes(0).Text) < New Date(2099, 12, 31) And CDate(TreeZuordnung.SelectedNode.Nodes(0).Text) > Now Then
            TreeZuordnung.SelectedNode.ImageIndex = 3
        End If

        If Date.Compare(TreeZuordnung.SelectedNode.Nodes(0).Text, Now) < 0 Then
            TreeZuordnung.SelectedNode.ImageIndex = 2
        End If

        If TreeZuordnung.SelectedNode.Nodes(0).Tag = False Then
            TreeZuordnung.SelectedNode.ImageIndex = 1
        End If
        If SaveAllowed Then
            ' Only an edit that passed the duplicate check is passed on to the record and marks
            ' the form dirty.
            Pruefplan.Update_Zuordnung(TreeZuordnung.SelectedNode.Tag, neueverbindung.Aktiv, neueverbindung.Gueltig_Bis)
            FormDataChanged = True
        End If
        neueverbindung.Dispose()
    End Sub

    Private Sub TSBtnSuche_Click(sender As Object, e As EventArgs) Handles TSBtnSuche.Click
        ' The search state is reset before each search, so the search starts over rather than
        ' going on from an earlier match.
        PruefPlanStruktur.Init_Search()
        TreeStruktur.SelectedNode = PruefPlanStruktur.SearchNode(TreeStruktur, Trim(tstxtSuche.Text))
        TreeStruktur.SelectedNode.EnsureVisible()
    End Sub

    Private Sub TSBtnFilterAufheben_Click(sender As Object, e As EventArgs) Handles TSBtnFilterAufheben.Click
        tstxtSuche.Text = ""
        PruefPlanStruktur.Init_Search()
    End Sub

    ''' <summary>
    ''' The four navigation buttons move the selection through clsPlanTree's search results.
    ''' </summary>
    Private Sub TSBtnFirst_Click(sender As Object, e As EventArgs) Handles TSBtnFirst.Click
        TreeStruktur.SelectedNode = PruefPlanStruktur.FindFirst(TreeStruktur)
    End Sub

    Private Sub TSBtnPrevious_Click(sender As Object, e As EventArgs) Handles TSBtnPrevious.Click
        TreeStruktur.SelectedNode = PruefPlanStruktur.FindPrevNode(TreeStruktur)
    End Sub

    Private Sub TSBtnNext_Click(sender As Object, e As EventArgs) Handles TSBtnNext.Click
        TreeStruktur.SelectedNode = PruefPlanStruktur.FindNextNode(TreeStruktur)
    End Sub

    Private Sub TSBtnLast_Click(sender As Object, e As EventArgs) Handles TSBtnLast.Click
        TreeStruktur.SelectedNode = PruefPlanStruktur.FindLastNode(TreeStruktur)
    End Sub

    ''' <summary>
    ''' Reuses the double-click edit. Errors such as a selected node with no children, where
    ''' Nodes(0) fails, are ignored.
    ''' </summary>
    Private Sub EintragBearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EintragBearbeitenToolStripMenuItem.Click
        Try
            TreeZuordnung_DoubleClick(sender, e)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub NeuerEintragHinzufügenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuerEintragHinzufügenToolStripMenuItem.Click
        ' Only ever opens the structure panel, never hides it, by checking the button text set in
        ' btnNeueZuordnung_Click.
        If btnNeueZuordnung.Text <> "Struktur verbergen" Then
            btnNeueZuordnung_Click(sender, e)
        End If
    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Self-check copies the execution-responsibility value into the control combo and locks it. If
    ''' the control list has no item with that value, SelectedValue reads back as Nothing; the
    ''' earlier value is then restored and the box unchecked. That unchecking raises this handler
    ''' again, and the Unchecked branch re-enables the combo.
    ''' </summary>
    Private Sub cbSelbstkontrolle_CheckedChanged(sender As Object, e As EventArgs) Handles cbSelbstkontrolle.CheckedChanged
        Dim selectedkontrolle As Integer
        ' The previous control value is captured before it is overwritten, so a rejected
        ' self-check can restore it.
        If cbSelbstkontrolle.Checked Then
            selectedkontrolle = cbboxVerantwortungKontrolle.SelectedValue
        End If
        Select Case cbSelbstkontrolle.CheckState
            Case Is = CheckState.Checked
                cbboxVerantwortungKontrolle.SelectedValue = cbboxVerantwortungDurchführung.SelectedValue
                cbboxVerantwortungKontrolle.Enabled = False
                Try
                    If cbboxVerantwortungKontrolle.SelectedValue Is Nothing Then
                        MsgBox("Selbstkontrolle kann nur gewählt werden, sofern Verantworung-Durchführung ein ISI-Mitarbeiter ist.", MsgBoxStyle.Exclamation)
                        cbboxVerantwortungKontrolle.SelectedValue = selectedkontrolle
                        cbSelbstkontrolle.Checked = False
                    End If
                Catch ex As Exception

                End Try

            Case Is = CheckState.Unchecked
                cbboxVerantwortungKontrolle.Enabled = True
        End Select
    End Sub
End Class
