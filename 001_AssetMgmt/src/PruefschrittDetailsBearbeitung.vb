' Provides the editing form for the result of one test step: the result record, its findings, the
' measures for each finding, and the document panels for the step, the current finding and the
' current measure. Pruefschrittnr must be set before the form loads; it keys both the step and its
' result. Load fills the fields, binds the grids and then wires change handlers, so
' FormDataChanged only turns on for user edits. Changing the current row in the findings grid
' reloads the finding documents and measures. save_data and the completion button write the result
' and then move the step's status and current responsible person. The OnRefresh_Findings flag
' stops measures being reloaded twice while findings are reloaded.
Imports C1.Win.C1TrueDBGrid
Imports System.ComponentModel
Imports AssetMgmt.db

Public Class PruefschrittDetailsBearbeitung

    ''' <summary>
    ''' Always holds the same number as m_pruefschrittnr, because the Pruefschrittnr setter writes
    ''' both; it keys the result record and the findings list.
    ''' </summary>
    Private Pruefresultatnr As Integer
    ''' <summary>
    ''' Set to True by the finding dialog handlers only while Refresh_Findings runs, so
    ''' Refresh_Massnahmen and Refresh_Massnahmen_Dokument exit at once; the handler then calls
    ''' Refresh_Massnahmen itself after clearing the flag.
    ''' </summary>
    Private OnRefresh_Findings As Boolean = False
    Private m_pruefschrittnr As Integer
    Private m_handler As Integer
    Private m_readonly As Boolean
    ''' <summary>
    ''' Setting this also sets Pruefresultatnr, so a step with number 42 loads and saves result 42
    ''' and the findings of result 42.
    ''' </summary>
    Property Pruefschrittnr As Integer
        Get
            Return m_pruefschrittnr
        End Get
        Set(ByVal value As Integer)
            m_pruefschrittnr = value
            Pruefresultatnr = value
        End Set
    End Property
    ''' <summary>
    ''' Passed unchanged with every close and save notification raised through evh, so the receiver
    ''' can tell which caller opened this form.
    ''' </summary>
    Public Property Handler() As Integer
        Get
            Return m_handler
        End Get
        Set(ByVal value As Integer)
            m_handler = value
        End Set
    End Property
    ''' <summary>
    ''' Read in Load to hide toolbars and the save button, so it must be set before the form is
    ''' shown; later changes only affect the refresh methods.
    ''' </summary>
    Property IsReadonly As Boolean
        Get
            Return m_readonly
        End Get
        Set(value As Boolean)
            m_readonly = value
        End Set
    End Property
    ''' <summary>
    ''' Shared event object taken from Globals when the form is built; this form raises
    ''' pruefschrittResultat_Close and PruefplanResultat_Save on it.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder
    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    Dim FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by the change handlers wired in AddChanges and cleared after a save or when the user
    ''' discards changes; Check_Changes reads it on closing.
    ''' </summary>
    Dim FormDataChanged As Boolean = False
    ''' <summary>
    ''' Read-only forms close with no prompt and no close event. Otherwise the close event is raised
    ''' before the unsaved-changes check, so it is sent even when the user then cancels and the form
    ''' stays open.
    ''' </summary>
    Private Sub FormularClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If FormReadonly Then Exit Sub
        If IsReadonly Then Exit Sub
        evh.pruefschrittResultat_Close(Handler, Pruefschrittnr)
        If Not Check_Changes() Then
            e.Cancel = True
        Else
            Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when closing may go on. Yes saves first, No drops the dirty flag, Cancel keeps
    ''' the form open; any other dialog result leaves the Select and returns the function's default,
    ''' False.
    ''' </summary>
    Private Function Check_Changes() As Boolean
        If FormReadonly Then Return True
        If FormDataChanged = True Then
            Select Case msg.Show_MessageYesNoCancel(3)
                Case MsgBoxResult.Yes
                    save_data()
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    FormDataChanged = False
                    Return True
            End Select
        Else
            Return True
        End If
    End Function
    Private Pruefschrittresultat As New clsPruefschrittResultat
    Private pruefschrittstatus As New clsStatus
    Private Pruefschritt As New clsPruefschritt
    ''' <summary>
    ''' Scans the whole form, not the Container argument. The "*" key matches every control with a
    ''' non-empty name at any depth, and each supported editor type gets its change event wired to
    ''' the dirty flag.
    ''' </summary>
    Private Sub AddChanges(Container As Control)
        Dim L As New List(Of Control)
        GetControl(Me, "*", L)
        For Each c In L
            If TypeOf c Is NumericUpDown Then
                Dim c1 As NumericUpDown = c
                AddHandler c1.ValueChanged, AddressOf ChangesMade
            End If
            If TypeOf c Is TextBox Then
                Dim c1 As TextBox = c
                AddHandler c1.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf c Is MaskedTextBox Then
                Dim c1 As MaskedTextBox = c
                AddHandler c1.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf c Is ComboBox Then
                Dim c1 As ComboBox = c
                ' The result text combo is skipped because Load sets its selection after this
                ' wiring, and the completion button copies its text into txtKurzbeschreibung,
                ' which is itself tracked.
                If c1.Name <> "cbboxResultatText" Then
                    AddHandler c1.SelectedValueChanged, AddressOf ChangesMade
                End If
            End If
            If TypeOf c Is RichTextBox Then
                Dim c1 As RichTextBox = c
                AddHandler c1.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf c Is CheckBox Then
                ' This checkbox is excluded, so toggling it never marks the form as changed.
                If c.Name <> "cboxNurAktive" Then
                    Dim c1 As CheckBox = c
                    AddHandler c1.CheckedChanged, AddressOf ChangesMade
                End If
            End If
            ' ItemCheck has its own argument type, so it needs a separate handler with a matching
            ' signature.
            If TypeOf c Is CheckedListBox Then
                Dim c1 As CheckedListBox = c
                AddHandler c1.ItemCheck, AddressOf ChecketListBoxChange
            End If
            If TypeOf c Is DateTimePicker Then
                Dim c1 As DateTimePicker = c
                AddHandler c1.ValueChanged, AddressOf ChangesMade
            End If
        Next
    End Sub
    ''' <summary>
    ''' Uses late binding on sender.Name. The finding and measure text boxes are skipped because the
    ''' row-change handlers fill them from the grids; counting those writes would mark the form
    ''' dirty whenever the user only moved between rows.
    ''' </summary>
    Private Sub ChangesMade(sender As Object, e As EventArgs)
        If UCase(sender.name) = "TXTFINDINGBEZEICHNUNG" Or UCase(sender.NAME) = "TXTFINDINGBESCHREIBUNG" Then Exit Sub
        If UCase(sender.name) = "TXTMASSNAHMEBEZEICHNUNG" Or UCase(sender.NAME) = "TXTMASSNAHMEBESCHREIBUNG" Or UCase(sender.NAME) = "TXTMASSNAHMERESULTAT" Then Exit Sub
        FormDataChanged = True
        ' A masked box that shows 01.01.1900 is reset to its empty mask. That write raises
        ' TextChanged again, but the second pass no longer matches the date, so it does not loop.
        Dim c As Type = sender.GetType
        If c.Name = "MaskedTextBox" Then
            Dim m As MaskedTextBox = sender
            If m.Text = "01.01.1900" Then
                m.Text = "  .  .    "
            End If
        End If
    End Sub
    Private Sub ChecketListBoxChange(sender As Object, e As ItemCheckEventArgs)
        FormDataChanged = True
    End Sub
    Private Sub generalhandler()
        FormDataChanged = True
    End Sub
    ''' <summary>
    ''' Walks the control tree depth first and adds every control whose lower-cased name matches
    ''' Key: "*abc" matches names ending in abc, "abc*" matches names starting with abc, and
    ''' anything else needs the exact name. A Nothing key matches everything. It returns True when L
    ''' holds any entry, including entries that were already there before the call.
    ''' </summary>
    Private Function GetControl(BaseControl As Control, Key As String, ByRef L As List(Of Control), Optional ReturnAtFirstElement As Boolean = False) As Boolean
        If L Is Nothing Then L = New List(Of Control)
        Dim ItemFound As Boolean
        Dim ExitRekursion As Boolean = False
        If Not Key Is Nothing Then Key = Key.ToLower
        If BaseControl.HasChildren Then
            For Each c As Control In BaseControl.Controls
                ' Reset for each child so a match on one sibling does not carry over to the next.
                ItemFound = False 'Setzen fals immer
                If Key Is Nothing Then
                    ItemFound = True
                Else            'Wenn Key angegeben ist
                    ' Names shorter than the key are skipped, which also keeps the Substring calls
                    ' in range. Example: key "*box" against "txtbox" compares Substring(3, 3) =
                    ' "box" and matches; against "cbo" it is skipped.
                    If c.Name.Length >= Key.Length Then
                        Key = Key.ToLower
                        If Key.StartsWith("*") Then          'endet auf
                            If Key.Substring(1) = c.Name.ToLower.Substring(c.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                                ItemFound = True
                            End If
                        ElseIf Key.EndsWith("*") Then     'beginnt mit
                            If Key.Substring(0, Key.Length - 1) = c.Name.ToLower.Substring(0, Key.Length - 1) Then
                                ItemFound = True
                            End If
                        Else                                'gleiches wort
                            If Key = c.Name.ToLower Then
                                ItemFound = True
                            End If
                        End If
                    End If
                End If
                If ItemFound Then
                    L.Add(c)
                    ' After a match with this flag set, later siblings at this level are still
                    ' tested and added, but none of them are searched further; recursive calls
                    ' always use the default False.
                    If ReturnAtFirstElement Then ExitRekursion = True

                End If
                If Not ExitRekursion Then
                    ' Descends into every child whether or not it matched, so nested controls
                    ' inside group boxes and panels are found too.
                    GetControl(c, Key, L)
                End If
            Next
        End If

        If L.Count - 1 > -1 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Order matters: the result and step are loaded, then fields, grids and document panels are
    ''' filled, and only then AddChanges runs, so loading values does not set FormDataChanged.
    ''' Controls written after that point are ones AddChanges and ChangesMade exclude.
    ''' </summary>
    Private Sub PruefschrittDetailsBearbeitung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Try
            Pruefschrittresultat.Get_Data(Pruefresultatnr)
            If Pruefschrittresultat.daten.Rows.Count = 0 Then
                ' When no result row exists for this number, a new one is created under the same
                ' number so the form always has a record to bind to.
                Pruefschrittresultat.Add_New(Pruefresultatnr)
            End If
            Pruefschritt.Get_Data(Pruefschrittnr)

            Refresh_Details()
            Refresh_Finding_Dokumente()
            Refresh_allgemeine_Dokumente()

            pruefschrittstatus.Get_Mögliche_Status(Pruefschritt.iStatusnr, cbboxStatus)

            Dim i As Integer
            ' Rebinds the same table once per row, which ends in a single binding; with zero rows
            ' the combo stays as it was.
            For Each Resultattextrow As DataRow In Pruefschritt.PruefschrittResultattext.Rows
                cbboxResultatText.DataSource = Nothing
                cbboxResultatText.DataSource = Pruefschritt.PruefschrittResultattext
                cbboxResultatText.DisplayMember = "Bezeichnung"
                cbboxResultatText.ValueMember = "PruefschrittTextnr"
            Next
            AddChanges(Me)
            If IsReadonly Then
                sec.Set_Form_Readonly(Me)
                DokumenteFindings.Show_Toolbar = False
                DokumenteMassnahmen.Show_Toolbar = False
                ToolStripFindings.Enabled = False
                ToolStripMassnahmen.Enabled = False
                DokumenteAllgemein.Show_Toolbar = False
            End If
            ' Preselects the result text whose Bezeichnung equals the stored short description,
            ' using the first column as the value; if several rows match, the last one wins.
            If Not txtKurzbeschreibung.Text = "" Then
                For i = 0 To Pruefschritt.PruefschrittResultattext.Rows.Count - 1
                    If Pruefschritt.PruefschrittResultattext.Rows(i).Item("Bezeichnung") = txtKurzbeschreibung.Text Then
                        cbboxResultatText.SelectedValue = Pruefschritt.PruefschrittResultattext.Rows(i).Item(0)
                    End If
                Next
            End If
            ' Assessment type 1 hides the count group. Type 2 shows only the number of checks.
            ' Type 3 also shows the four severity counts. This matches Refresh_Details and
            ' save_data, which only touch these fields for types 2 and 3.
            If Pruefschritt.iAssessmenttyp.Value = 1 Then
                GrpTypAnzahl_Massen.Visible = False
            End If
            If Pruefschritt.iAssessmenttyp.Value = 2 Then
                GrpTypAnzahl_Massen.Visible = True
                lblFidingsTief.Visible = False
                lblFindingsHoch.Visible = False
                lblFindingsMittel.Visible = False
                txtFindingsHoch.Visible = False
                txtFindingsMittel.Visible = False
                txtFindingsTief.Visible = False
                txtFindingsKein.Visible = False
                lblFindingsKein.Visible = False
            End If
            If Pruefschritt.iAssessmenttyp.Value = 3 Then
                GrpTypAnzahl_Massen.Visible = True
                lblFidingsTief.Visible = True
                lblFindingsHoch.Visible = True
                lblFindingsMittel.Visible = True
                txtFindingsHoch.Visible = True
                txtFindingsMittel.Visible = True
                txtFindingsTief.Visible = True
                txtFindingsKein.Visible = True
                lblFindingsKein.Visible = True
            End If
            Do_Massnahmen_RowColChange()
            If IsReadonly Then
                TSBtnSave.Visible = False
            End If

            Try
                ' Fills the measure details when the measure grid has rows; errors here are
                ' ignored so they do not trigger the outer read-only fallback.
                If Me.C1Massnahmen.Splits(0).Rows.Count > 0 Then
                    C1Massnahmen_RowColChange(sender, e)
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Any load failure shows the message, makes the whole form read-only and disables
            ' saving and completion, so a partly loaded result cannot be written back.
            MsgBox(ex.Message)
            sec.Set_Form_Readonly(Me)
            TSBtnSave.Visible = False
            btnPruefungabgeschlossen.Enabled = False
        Finally
            Cursor = Cursors.Default
            Application.DoEvents()
        End Try
    End Sub

    Private Sub PruefschrittDetailsBearbeitung_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' The results group takes a third of the client width and both list groups take two thirds
        ' of the findings group. Example: a 1000-pixel client area gives 1000 / 3 = 333.33, stored
        ' as 333.
        GrpResultate.Width = Me.ClientSize.Width / 3
        GrpFindingList.Width = grpFindings.Width / 3 * 2
        GrpMassnahmenList.Width = GrpFindingList.Width
    End Sub

    ''' <summary>
    ''' Only assessment types 2 and 3 carry counts; for other types the count fields keep whatever
    ''' they showed before. It then reloads findings and, from the current finding, its measures.
    ''' </summary>
    Private Sub Refresh_Details()
        txtKurzbeschreibung.Text = Pruefschrittresultat.sKurzbeschreibung.Value
        txtBeschreibung.Text = Pruefschrittresultat.sBeschreibung.Value
        Select Case Pruefschritt.iAssessmenttyp.Value

            Case 2
                txtAnzahlPruefungen.Value = Pruefschrittresultat.iAnzahl_Pruefungen.Value
            Case 3
                txtAnzahlPruefungen.Value = Pruefschrittresultat.iAnzahl_Pruefungen.Value
                txtFindingsTief.Value = Pruefschrittresultat.iFindings_niedrig.Value
                txtFindingsMittel.Value = Pruefschrittresultat.iFindings_mittel.Value
                txtFindingsHoch.Value = Pruefschrittresultat.iFindings_hoch.Value
                txtFindingsKein.Value = Pruefschrittresultat.iFinding_kein.Value
        End Select
        Refresh_Findings()
        Refresh_Massnahmen()
    End Sub

    ''' <summary>
    ''' The step is read again so the type switch uses stored values. The result is written before
    ''' any status handling, so it is kept whichever branch follows. Each path clears
    ''' FormDataChanged and raises PruefplanResultat_Save.
    ''' </summary>
    Public Sub save_data()
        Pruefschritt.Get_Data(Pruefschrittnr)
        Pruefschrittresultat.sBeschreibung = txtBeschreibung.Text
        Pruefschrittresultat.sKurzbeschreibung = txtKurzbeschreibung.Text
        Select Case Pruefschritt.iAssessmenttyp.Value
            Case 2
                Pruefschrittresultat.iAnzahl_Pruefungen = txtAnzahlPruefungen.Value
            Case 3
                Pruefschrittresultat.iAnzahl_Pruefungen = txtAnzahlPruefungen.Value
                Pruefschrittresultat.iFindings_niedrig = txtFindingsTief.Value
                Pruefschrittresultat.iFindings_mittel = txtFindingsMittel.Value
                Pruefschrittresultat.iFindings_hoch = txtFindingsHoch.Value
                Pruefschrittresultat.iFinding_kein = txtFindingsKein.Value
        End Select
        Pruefschrittresultat.Save_Data()
        ' Read again after the result is saved so the status and responsibility checks below use
        ' the stored step.
        Pruefschritt.Get_Data(Pruefschrittnr)
        ' When the step is carried out by ISI staff and the current user is one of them, the user
        ' is asked before the status becomes 2. Yes saves status 2; No leaves the status as it
        ' was. Both answers end here, so the general rule below is never used for them.
        If Pruefschritt.bDurchfuehrung_ISI And Pruefschritt.Is_IsiMitarbeiter(Globals.clsmitarbeiter.iMitarbeiternr.Value) Then
            If Pruefschritt.iStatusnr <> 2 Then                         'auf laufend setzen
                If MsgBox("Status auf 'In Bearbeitung' setzen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                    Pruefschritt.iStatusnr = 2
                    Pruefschritt.Save_Data()
                    FormDataChanged = False 'Speichern verhindern
                    evh.PruefplanResultat_Save(Handler, Pruefschrittnr)
                    Exit Sub
                Else
                    FormDataChanged = False 'Speichern verhindern
                    evh.PruefplanResultat_Save(Handler, Pruefschrittnr)
                End If
                Exit Sub
            End If
        End If
        ' Outside that branch, any status other than 2 or 5 becomes 2 and the current user becomes
        ' the current responsible person. Example: status 3 becomes 2 with this user assigned,
        ' while status 5 stays as it is.
        If Pruefschritt.iStatusnr <> 2 And Pruefschritt.iStatusnr <> 5 Then
            Pruefschritt.iStatusnr = 2
            Pruefschritt.iAktueller_Verantwortlicher = Globals.clsmitarbeiter.iMitarbeiternr.Value
        End If
        Pruefschritt.Save_Data()
        FormDataChanged = False 'Speichern verhindern
        evh.PruefplanResultat_Save(Handler, Pruefschrittnr)
    End Sub

    ''' <summary>
    ''' Loads the findings of this result into the grid with their icons, then binds the finding
    ''' documents to whatever row is now current.
    ''' </summary>
    Public Sub Refresh_Findings()
        Dim clffing As New clsFinding
        clffing.Get_Eintraege(Me.C1Findings, Pruefresultatnr, ImageListFindings)
        Refresh_Finding_Dokumente()
    End Sub

    Public Sub Refresh_Finding_Dokumente()
        ' With no findings the panel is reset and shows no documents; its toolbar still follows
        ' IsReadonly.
        If Me.C1Findings.Splits(0).Rows.Count < 1 Then
            DokumenteFindings.Init()
            DokumenteFindings.Show_Toolbar = Not IsReadonly
            Exit Sub
        End If
        Try
            DokumenteFindings.Show_Toolbar = Not IsReadonly
            DokumenteFindings.Set_ShowToolbar()
            DokumenteFindings.ConnectionString = Globals.sConnectionString
            DokumenteFindings.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteFindings.Init()
            DokumenteFindings.Doktype = ThemenDokumente.DocumentType.Finding
            ' The panel follows the current grid row, so moving to another finding must call this
            ' again, as the row-change and filter handlers do.
            DokumenteFindings.ThemaNr = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
            DokumenteFindings.Refresh_Dokumente()

            DokumenteFindings.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteFindings.Init()
            DokumenteFindings.Show_Toolbar = False
        End Try
    End Sub
    ''' <summary>
    ''' General documents are keyed by the step number, not by a grid row, so they only need loading
    ''' once in Load.
    ''' </summary>
    Public Sub Refresh_allgemeine_Dokumente()
        Try
            DokumenteAllgemein.Show_Toolbar = Not IsReadonly
            DokumenteAllgemein.ConnectionString = Globals.sConnectionString
            DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteAllgemein.Init()
            DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Pruefschritt
            DokumenteAllgemein.ThemaNr = Pruefschrittnr
            DokumenteAllgemein.Refresh_Dokumente()
            DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteAllgemein.Init()
            DokumenteAllgemein.Show_Toolbar = False
        End Try
    End Sub

    ''' <summary>
    ''' Disables the measure toolbar and documents and clears the grid first. They are enabled again
    ''' only when findings exist and the measures of the current finding load without error, so a
    ''' failure leaves an empty, locked measure area.
    ''' </summary>
    Public Sub Refresh_Massnahmen()
        If OnRefresh_Findings = True Then Exit Sub
        ToolStripMassnahmen.Enabled = False
        DokumenteMassnahmen.Enabled = False
        C1Massnahmen.DataSource = Nothing
        If Me.C1Findings.Splits(0).Rows.Count > 0 Then
            Try
                Dim clsmassn As New clsPruefschrittMassnahme
                clsmassn.Get_Eintraege(Me.C1Massnahmen, Me.C1Findings.Columns("Pruefschrittfindingnr").Value, ImageListeMassnahmen)
                Refresh_Massnahmen_Dokument()
                ToolStripMassnahmen.Enabled = True
            Catch

            End Try
        End If
        ' Runs even with no findings, so the measure text boxes are cleared for the empty grid.
        Do_Massnahmen_RowColChange()
    End Sub

    Public Sub Refresh_Massnahmen_Dokument()
        If OnRefresh_Findings = True Then Exit Sub
        ' With no measures the panel is reset and disabled; otherwise it is bound to the current
        ' measure row and enabled only when every step succeeds.
        If Me.C1Massnahmen.Splits(0).Rows.Count < 1 Then
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Show_Toolbar = Not IsReadonly
            DokumenteMassnahmen.Enabled = False
        Else
            Try
                DokumenteMassnahmen.Show_Toolbar = Not IsReadonly
                DokumenteMassnahmen.ConnectionString = Globals.sConnectionString
                DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
                DokumenteMassnahmen.Init()
                DokumenteMassnahmen.Doktype = ThemenDokumente.DocumentType.Pruefschrittmassnahme
                DokumenteMassnahmen.ThemaNr = Me.C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value
                DokumenteMassnahmen.Refresh_Dokumente()
                DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
                DokumenteMassnahmen.Enabled = True
            Catch ex As Exception
                DokumenteMassnahmen.Init()
                DokumenteMassnahmen.Show_Toolbar = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A key of -1 opens the dialog for a new finding, whereas the edit handler passes the current
    ''' row's id. After OK the findings reload with the flag set, then measures reload once for the
    ''' new current finding.
    ''' </summary>
    Private Sub tsbtnNeuesFinding_Click(sender As Object, e As EventArgs) Handles tsbtnNeuesFinding.Click
        Dim frm As New FrmFinding
        frm.Key = -1
        frm.Pruefschrittresultatnr = Pruefresultatnr
        frm.ShowDialog()
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            OnRefresh_Findings = True
            Refresh_Findings()
            OnRefresh_Findings = False
            Refresh_Massnahmen()

        End If
    End Sub

    ''' <summary>
    ''' The boxes are cleared first so a failed column read, such as on an empty grid, leaves them
    ''' empty instead of showing the previous finding.
    ''' </summary>
    Private Sub C1Findings_RowColChange(sender As Object, e As RowColChangeEventArgs) Handles C1Findings.RowColChange
        Refresh_Finding_Dokumente()
        txtFindingBezeichnung.Text = ""
        txtFindingBeschreibung.Text = ""
        Try
            txtFindingBeschreibung.Text = C1Findings.Columns("Beschreibung").Value
            txtFindingBezeichnung.Text = C1Findings.Columns("Bezeichnung").Value
        Catch
        End Try

        Refresh_Massnahmen()
    End Sub


    ''' <summary>
    ''' Opens the current finding with the form's read-only mode; errors such as an empty grid are
    ''' ignored, so the button then does nothing.
    ''' </summary>
    Private Sub tsbtnFindingBearbeiten_Click(sender As Object, e As EventArgs) Handles tsbtnFindingBearbeiten.Click

        Try
            Dim frm As New FrmFinding
            frm.Key = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
            frm.Pruefschrittresultatnr = Pruefresultatnr
            frm.ISReadOnly = IsReadonly
            frm.ShowDialog()
            If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
                OnRefresh_Findings = True
                Refresh_Findings()
                OnRefresh_Findings = False
                Refresh_Massnahmen()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The dialog's Pruefschrittresultatnr property receives the current finding's number, tying
    ''' the new measure to that finding.
    ''' </summary>
    Private Sub tsbtnMassnahmeerfassen_Click(sender As Object, e As EventArgs) Handles tsbtnMassnahmeerfassen.Click
        Dim frm As New frmMassnahme
        frm.Key = -1
        frm.Pruefschrittresultatnr = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
        frm.ShowDialog()
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Refresh_Massnahmen()
        End If
    End Sub

    Private Sub C1Findings_DoubleClick(sender As Object, e As EventArgs) Handles C1Findings.DoubleClick
        Try
            tsbtnFindingBearbeiten_Click(sender, e)
        Catch

        End Try

    End Sub

    Private Sub C1Massnahmen_DoubleClick(sender As Object, e As EventArgs) Handles C1Massnahmen.DoubleClick
        tsbtnMassnahmeEdit_Click(sender, e)
    End Sub

    Private Sub tsbtnMassnahmeEdit_Click(sender As Object, e As EventArgs) Handles tsbtnMassnahmeEdit.Click
        Dim frm As New frmMassnahme
        frm.Key = Me.C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value
        frm.Pruefschrittresultatnr = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
        ' The person responsible for a measure may edit it even when this form is read-only;
        ' everyone else inherits the form's mode.
        If Me.C1Massnahmen.Columns("Verantwortungnr").Value = Globals.clsmitarbeiter.iMitarbeiternr.Value Then
            frm.IsReadonly = False
        Else
            frm.IsReadonly = IsReadonly
        End If

        frm.ShowDialog()
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            Refresh_Massnahmen()
        End If
    End Sub

    ''' <summary>
    ''' Goes through FormClosing, so the unsaved-changes prompt and the close event still apply.
    ''' </summary>
    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub TSBtnSave_Click(sender As Object, e As EventArgs) Handles TSBtnSave.Click
        save_data()
    End Sub

    ''' <summary>
    ''' The chosen result text is copied into the short description and saved before any check, so
    ''' the data is stored even when a check below stops the completion. Result 0 means no choice, 1
    ''' needs zero findings, 2 and 3 need at least one, and 4 needs a description.
    ''' </summary>
    Private Sub btnPruefungabgeschlossen_Click(sender As Object, e As EventArgs) Handles btnPruefungabgeschlossen.Click
        txtKurzbeschreibung.Text = cbboxResultatText.Text
        save_data()
        Select Case cbboxResultatText.SelectedValue
            Case 0
                MsgBox("Bitte wählen Sie ein Prüfresultat aus, welches zur Prüfung passt.", MsgBoxStyle.Information)
                Exit Sub
            Case 1      'Es wurden keine Findings erfasst
                If Me.C1Findings.Splits(0).Rows.Count > 0 Then
                    MsgBox("Sie haben Feststellungen erfasst. Somit kann das Resultat der Prüfung nicht '" & cbboxResultatText.Text & "' lauten.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Case 2, 3
                If Me.C1Findings.Splits(0).Rows.Count < 1 Then
                    MsgBox("Sie haben keine Feststellungen erfasst. Somit kann das Resultat der Prüfung nicht '" & cbboxResultatText.Text & "' lauten.", MsgBoxStyle.Exclamation)
                    Exit Sub
                End If
            Case 4      'check Beschreibung
                If Trim(txtBeschreibung.Text) = "" Then
                    MsgBox("Für den Status 'Nicht durchgeführt' ist zwingend eine Beschreibung notwendig.", MsgBoxStyle.Exclamation)
                    txtBeschreibung.Select()
                    Exit Sub
                End If
        End Select

        If MsgBox("Haben Sie die Prüfung abgeschlossen und alle Feststellungen und Massnahmen festgehalten?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
            Pruefschritt.Get_Data(Pruefschrittnr)
            ' While the step is still with its assigned tester, completion sends it to ISI as
            ' status 5. With Selbstkontrolle set on the plan it goes straight to status 6.
            ' Otherwise, status 5 becomes 6, and any other status returns the step to the tester
            ' as status 3 with message type 3.
            If Pruefschritt.iVerantwortlichNr.Value = Pruefschritt.iAktueller_Verantwortlicher.Value Then
                'Wenn Pruefung noch beim Pruefer, TRansferieren zur ISI
                Pruefschritt.iStatusnr = 5
                Pruefschritt.iAktueller_Verantwortlicher = Pruefschritt.iVeramtwortungISINr.Value
                '---Pruefung bei Selbstkontrolle direkt in Review nehmen--------------------
                Dim pp As New clsPruefplan
                pp.cpMainConnectionProvider = Globals.conn
                pp.iPruefplanNr = Pruefschritt.iPruefplanNr.Value
                pp.SelectOne()
                If pp.bSelbstkontrolle.Value Then
                    Pruefschritt.iStatusnr = 6
                    Pruefschritt.Save_Data()
                End If
                pp = Nothing
                '--------------------------------------------------------------------------------------------------------------------
            Else
                If Pruefschritt.iStatusnr.Value = 5 Then            'Wenn der Prüfschritt in pruefung-ISI ist
                    Pruefschritt.iStatusnr = 6
                Else                       'Status setzen verantwortlicher
                    Pruefschritt.iAktueller_Verantwortlicher = Pruefschritt.iVerantwortlichNr.Value
                    Pruefschritt.iStatusnr = 3
                    Pruefschritt.Insert_Message(3, Pruefschritt.iPruefschrittNr.Value, Pruefschritt.iAktueller_Verantwortlicher.Value, 0, "")
                End If

            End If
            ' Saves the status chosen above and closes the form; the dirty flag was already
            ' cleared by save_data, so no prompt appears.
            Pruefschritt.Save_Data()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Each row change in the measure grid reloads the measure details and rights.
    ''' </summary>
    Private Sub C1Massnahmen_RowColChange(sender As Object, e As RowColChangeEventArgs) Handles C1Massnahmen.RowColChange
        Do_Massnahmen_RowColChange()
    End Sub

    ''' <summary>
    ''' Clears the measure boxes, then loads the current measure from the database and binds its
    ''' documents. An empty grid throws inside the Try, leaving the boxes empty. Read-only disables
    ''' the toolbar. Otherwise the measure's own responsible person, when not the step's current
    ''' responsible person, may only edit; for measures belonging to others the document toolbar is
    ''' hidden.
    ''' </summary>
    Public Sub Do_Massnahmen_RowColChange()
        Try
            txtMassnahmeBezeichnung.Text = ""
            txtMassnahmebeschreibung.Text = ""
            txtMassnahmeResultat.Text = ""
            Dim pm As New clsPruefschrittMassnahme
            pm.Get_Data(Me.C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value)
            txtMassnahmeBezeichnung.Text = pm.sKurzbeschreibung.Value
            txtMassnahmebeschreibung.Text = pm.sBeschreibung.Value
            txtMassnahmeResultat.Text = pm.sMassnahmeResultat.Value
            Refresh_Massnahmen_Dokument()
            If IsReadonly Then     'Wenn prüfungsliste nur als Lesebrille angezeigt werden kann
                ToolStripMassnahmen.Enabled = False
                Exit Sub
            End If
            tsbtnMassnahmeerfassen.Enabled = True
            tsbtnMassnahmeLoeschen.Enabled = True
            If Me.C1Massnahmen.Columns("Verantwortungnr").Value = Globals.clsmitarbeiter.iMitarbeiternr.Value Then      'Für eigene
                If Pruefschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr.Value Then
                    ToolStripMassnahmen.Enabled = True
                    tsbtnMassnahmeerfassen.Enabled = False
                    tsbtnMassnahmeLoeschen.Enabled = False
                    tsbtnMassnahmeEdit.Enabled = True
                    DokumenteMassnahmen.Show_Toolbar = True
                End If
            Else            'ANdere Personen: Für delegierte Prüflung (assistenten)
                DokumenteMassnahmen.Show_Toolbar = False
            End If


        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the current finding after confirmation, then reloads findings and measures; any
    ''' database error is shown as a message.
    ''' </summary>
    Private Sub tsbtnFindingDelete_Click(sender As Object, e As EventArgs) Handles tsbtnFindingDelete.Click
        Try
            If MsgBox("Datensatz wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                Dim l As New clsFinding
                l.Delete_Data(Me.C1Findings.Columns("Pruefschrittfindingnr").Value)
                l.Dispose()
                Refresh_Findings()
                Refresh_Massnahmen()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DokumenteFindings_Load(sender As Object, e As EventArgs) Handles DokumenteFindings.Load

    End Sub

    ''' <summary>
    ''' Deletes the current measure after confirmation and reloads the measure grid and details.
    ''' </summary>
    Private Sub tsbtnMassnahmeLoeschen_Click(sender As Object, e As EventArgs) Handles tsbtnMassnahmeLoeschen.Click
        Try
            If MsgBox("Datensatz wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
                Dim pm As New clsPruefschrittMassnahme
                pm.Delete_Data(Me.C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value)
                pm.Dispose()
                Refresh_Massnahmen()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Goes through FormClosing like the quit button.
    ''' </summary>
    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Filtering can change the current finding row, so its documents and measures are reloaded to
    ''' follow it.
    ''' </summary>
    Private Sub C1Findings_FilterChange(sender As Object, e As EventArgs) Handles C1Findings.FilterChange
        Refresh_Finding_Dokumente()
        Refresh_Massnahmen()
    End Sub
End Class
