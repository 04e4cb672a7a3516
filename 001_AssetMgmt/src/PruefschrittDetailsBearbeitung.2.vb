' Edits the result of one inspection step in a form: its descriptions, its counts of checks and
' findings, its findings, the measures under each finding, and the documents attached to each
' level. Load reads the step and its result (creating the result if none exists), fills every
' control, and only then wires change tracking, so that filling does not count as an edit.
' Selecting a finding row reloads its documents and its measures, and selecting a measure row
' reloads that measure's texts and documents; a shared flag suppresses these cascades while the
' findings grid is rebuilt. Saving writes the result, may move the step's status, and reports
' through the shared event handler, as does closing. Completing the check validates the chosen
' result text against the findings, then routes the step to its next responsible person and
' status.
Imports System.Data.SqlTypes
Public Class PruefschrittDetailsBearbeitung
    ''' <summary>
    ''' Key of the result record, always set together with Pruefschrittnr, so a step and its result
    ''' share the same number.
    ''' </summary>
    Private Pruefresultatnr As Integer
    ''' <summary>
    ''' True while Refresh_Findings rebuilds the findings grid; the measure refresh methods return
    ''' at once while it is set, and the caller refreshes measures once afterwards.
    ''' </summary>
    Private OnRefresh_Findings As Boolean = False
    Private m_pruefschrittnr As Integer
    ''' <summary>
    ''' Identifier passed back with every close and save notification raised on evh.
    ''' </summary>
    Private m_handler As Integer
    Private m_readonly As Boolean

    Public Property Pruefschrittnr() As Integer
        Get
            Return m_pruefschrittnr
        End Get
        Set(ByVal value As Integer)
            m_pruefschrittnr = value
            Pruefresultatnr = value
        End Set
    End Property

    Public Property Handler() As Integer
        Get
            Return m_handler
        End Get
        Set(ByVal value As Integer)
            m_handler = value
        End Set
    End Property
    ''' <summary>
    ''' Shared event hub from Globals, through which this form reports closing and saving.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder
    Public Property IsReadonly() As Boolean
        Get
            Return m_readonly
        End Get
        Set(ByVal value As Boolean)
            m_readonly = value
        End Set
    End Property

    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    ''' <summary>
    ''' Checked by FormClosing and Check_Changes to skip the closing logic and the unsaved-changes
    ''' prompt.
    ''' </summary>
    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by the change handlers wired in AddChanges and cleared only when save_data completes or
    ''' the user declines to save.
    ''' </summary>
    Private FormDataChanged As Boolean = False

    ''' <summary>
    ''' Raises the close notification first, then asks about unsaved changes; a Cancel answer sets
    ''' e.Cancel and keeps the form open. Read-only forms close without notification or prompt.
    ''' </summary>
    Private Sub FormularClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If FormReadonly Then Exit Sub
        If IsReadonly Then Exit Sub

        evh.pruefschrittResultat_Close(Handler, Pruefschrittnr)

        If Not Check_Changes() Then
            e.Cancel = True
            Exit Sub
        End If

        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Returns True when the form may close. Yes saves and then closes, No discards by clearing the
    ''' dirty flag, and Cancel returns False so the caller cancels the close.
    ''' </summary>
    Private Function Check_Changes() As Boolean
        If FormReadonly Then Return True

        If FormDataChanged Then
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

    ''' <summary>
    ''' Walks every named control below the form (a "*" pattern matches any non-empty name) and
    ''' subscribes the editable ones to the dirty-flag handlers. The result-text combo and
    ''' cboxNurAktive are skipped, so choosing a result text or toggling that box never marks the
    ''' form as changed.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)
        Dim mycontrollist As New List(Of Control)
        GetControl(Me, "*", mycontrollist, False)

        For Each con As Control In mycontrollist

            If TypeOf con Is NumericUpDown Then
                Dim tmp As NumericUpDown = con
                AddHandler tmp.ValueChanged, AddressOf ChangesMade
            End If

            If TypeOf con Is TextBox Then
                Dim tmp As TextBox = con
                AddHandler tmp.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf con Is MaskedTextBox Then
                Dim tmp As MaskedTextBox = con
                AddHandler tmp.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf con Is ComboBox Then
                Dim tmp As ComboBox = con
                If tmp.Name = "cbboxResultatText" Then Continue For
                AddHandler tmp.SelectedValueChanged, AddressOf ChangesMade
            End If
            If TypeOf con Is RichTextBox Then
                Dim tmp As RichTextBox = con
                AddHandler tmp.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf con Is System.Windows.Forms.CheckBox Then
                If con.Name = "cboxNurAktive" Then Continue For
                Dim tmp As CheckBox = con
                AddHandler tmp.CheckedChanged, AddressOf ChangesMade
            End If
            If TypeOf con Is CheckedListBox Then
                Dim tmp As CheckedListBox = con
                ' ItemCheck has its own ItemCheckEventArgs signature, so it gets a separate
                ' handler rather than ChangesMade.
                AddHandler tmp.ItemCheck, AddressOf ChecketListBoxChange
            End If
            If TypeOf con Is DateTimePicker Then
                Dim tmp As DateTimePicker = con
                AddHandler tmp.ValueChanged, AddressOf ChangesMade
            End If

        Next

    End Sub

    ''' <summary>
    ''' Ignores the finding and measure text boxes, matched by upper-cased name, because
    ''' C1Findings_RowColChange and Do_Massnahmen_RowColChange overwrite them whenever the grid row
    ''' changes; without this, browsing the grids would mark the form as dirty.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As EventArgs)
        If UCase(sender.name) = "TXTFINDINGBEZEICHNUNG" Or _
            UCase(sender.NAME) = "TXTFINDINGBESCHREIBUNG" Then Exit Sub

        If UCase(sender.name) = "TXTMASSNAHMEBEZEICHNUNG" Or _
            UCase(sender.NAME) = "TXTMASSNAHMEBESCHREIBUNG" Or UCase(sender.NAME) = "TXTMASSNAHMERESULTAT" Then Exit Sub


        FormDataChanged = True
        Dim type1 As System.Type
        type1 = sender.GetType()

        ' A masked box showing the literal "01.01.1900" is reset to the empty mask pattern. That
        ' assignment raises TextChanged again, but the second pass no longer matches, so there is
        ' no loop.
        If type1.Name = "MaskedTextBox" Then
            Dim tmpsender As MaskedTextBox = sender
            If tmpsender.Text = "01.01.1900" Then tmpsender.Text = "  .  .    "
        End If

    End Sub

    Private Sub ChecketListBoxChange(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        FormDataChanged = True
    End Sub

    Private Sub generalhandler()
        FormDataChanged = True
    End Sub

    ''' <summary>
    ''' Recursively collects child controls whose lower-cased name matches Key and returns True if L
    ''' holds any entries afterwards, including entries it held before the call. Key "*suffix"
    ''' compares the end of the name, "prefix*" compares the start, and anything else must match
    ''' exactly; a Nothing key accepts every control.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean

        If L Is Nothing Then
            L = New List(Of Control)
        End If
        Dim tmpL As Control
        Dim blnInsert As Boolean
        Dim blnReturnExecuted As Boolean = False

        If Not Key Is Nothing Then
            Key = Key.ToLower
        End If

        If BaseControl.HasChildren Then
            For Each tmpControl As Control In BaseControl.Controls
                blnInsert = False
                If Key Is Nothing Then blnInsert = True
                If Not blnInsert Then


                    ' Names shorter than the key are skipped before any Substring call, which also
                    ' skips unnamed controls; their children are still searched by the recursive
                    ' call below.
                    If tmpControl.Name.Length >= Key.Length Then

                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            ' Example: Key "*resultat" (length 9) against "txtMassnahmeResultat"
                            ' (length 20) compares "resultat" with the 8 characters starting at
                            ' index 12, "resultat", so the control is inserted.
                            If Key.Substring(1) = tmpControl.Name.ToLower.Substring((tmpControl.Name.Length) - (Key.Length - 1), Key.Length - 1) Then blnInsert = True
                        Else
                            If Key.EndsWith("*") Then
                                'Anzahlzeichen ohne den Stern *
                                If Key.Substring(0, Key.Length - 1) = tmpControl.Name.ToLower.Substring(0, Key.Length - 1) Then
                                    blnInsert = True
                                End If
                            Else
                                If Key = tmpControl.Name.ToLower Then
                                    blnInsert = True
                                End If
                            End If
                        End If
                    End If
                End If

                If blnInsert Then
                    tmpL = tmpControl
                    L.Add(tmpL)
                    If ReturnAtFirstElement Then
                        blnReturnExecuted = True
                    End If
                End If
                ' Recursion runs into every child, matched or not, so nested controls inside
                ' panels and group boxes are found; once a match occurs with ReturnAtFirstElement,
                ' deeper levels are no longer searched.
                If Not blnReturnExecuted Then GetControl(tmpControl, Key, L, False)

            Next
        End If

        If L.Count - 1 > -1 Then Return True
        Return False
    End Function

    Private Sub PruefschrittDetailsBearbeitung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' DoEvents lets the wait cursor appear before the blocking database reads.
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Try
            Pruefschrittresultat.Get_Data(Pruefresultatnr)
            ' A step without a stored result gets a new one under the same number, so every later
            ' read and save has a record to work on.
            If Pruefschrittresultat.daten.Rows.Count = 0 Then Pruefschrittresultat.Add_New(Pruefresultatnr)
            Pruefschritt.Get_Data(Pruefschrittnr)
            Refresh_Details()
            Refresh_Finding_Dokumente()
            Refresh_allgemeine_Dokumente()
            pruefschrittstatus.Get_Mögliche_Status(Pruefschritt.iStatusnr, cbboxStatus)

            ' Rebinds the combo once per text row. The end result equals a single binding, but if
            ' the table has no rows the combo stays unbound.
            For Each Prozess As DataRow In Pruefschritt.PruefschrittResultattext.Rows
                cbboxResultatText.DataSource = Nothing
                cbboxResultatText.DataSource = Pruefschritt.PruefschrittResultattext
                cbboxResultatText.DisplayMember = "Bezeichnung"
                cbboxResultatText.ValueMember = "PruefschrittTextnr"

            Next

            ' Wired only after all controls are filled, so the programmatic loading above does not
            ' set FormDataChanged.
            AddChanges(Me)

            If IsReadonly Then
                sec.Set_Form_Readonly(Me)
                Me.DokumenteFindings.Show_Toolbar = False
                Me.DokumenteMassnahmen.Show_Toolbar = False
                ToolStripFindings.Enabled = False
                ToolStripMassnahmen.Enabled = False
                Me.DokumenteAllgemein.Show_Toolbar = False

            End If

            Dim cnt As Integer
            ' Reselects the result text whose Bezeichnung equals the stored short description,
            ' which btnPruefungabgeschlossen_Click copies there before saving. If several rows
            ' match, the last one wins; the value taken is the row's first column.
            If txtKurzbeschreibung.Text <> Nothing Then
                For cnt = 0 To Pruefschritt.PruefschrittResultattext.Rows.Count - 1
                    If Pruefschritt.PruefschrittResultattext.Rows(cnt).Item("Bezeichnung") = txtKurzbeschreibung.Text Then
                        cbboxResultatText.SelectedValue = Pruefschritt.PruefschrittResultattext.Rows(cnt).Item(0)
                    End If
                Next
            End If

            ' Type 1 hides the whole counts group, type 2 shows only the number of checks, and
            ' type 3 also shows the four severity counts. These match the fields that
            ' Refresh_Details reads and save_data writes per type; any other value leaves the
            ' designer visibility.
            If Pruefschritt.iAssessmenttyp.Value = 1 Then
                GrpTypAnzahl_Massen.Visible = False
            ElseIf Pruefschritt.iAssessmenttyp.Value = 2 Then
                GrpTypAnzahl_Massen.Visible = True
                lblFidingsTief.Visible = False
                lblFindingsHoch.Visible = False
                lblFindingsMittel.Visible = False
                txtFindingsHoch.Visible = False
                txtFindingsMittel.Visible = False
                txtFindingsTief.Visible = False
                txtFindingsKein.Visible = False
                lblFindingsKein.Visible = False
            ElseIf Pruefschritt.iAssessmenttyp.Value = 3 Then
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

            Me.Do_Massnahmen_RowColChange()


            If Me.IsReadonly = True Then
                TSBtnSave.Visible = False
            End If

            ' Errors from the measures grid, for example when it has no current row, are ignored
            ' here so that they do not abort loading.
            Try
                If C1Massnahmen.Splits(0).Rows.Count > 0 Then
                    C1Massnahmen_RowColChange(sender, e)
                End If
            Catch ex As Exception

            End Try


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ' On a load error the close is queued with BeginInvoke instead of being called
            ' directly, so it runs after the Load handler has returned.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        Finally
            Me.Cursor = Cursors.Default
            Application.DoEvents()
        End Try
    End Sub
    Private Sub PruefschrittDetailsBearbeitung_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
        ' Example: client width 1200 gives GrpResultate 400; a grpFindings width of 900 then gives
        ' both list groups 600. The Double result is rounded on assignment to the Integer width.
        Me.GrpResultate.Width = Me.ClientSize.Width / 3

        Me.GrpFindingList.Width = Me.grpFindings.Width / 3 * 2
        Me.GrpMassnahmenList.Width = Me.GrpFindingList.Width
    End Sub

    ''' <summary>
    ''' Shared data objects, created with the form; Pruefschritt is reloaded in save_data and before
    ''' completion so that status decisions use the stored values.
    ''' </summary>
    Dim Pruefschrittresultat As New clsPruefschrittResultat
    Dim pruefschrittstatus As New clsStatus
    Dim Pruefschritt As New clsPruefschritt

    ''' <summary>
    ''' Copies the result record into the controls, filling only the counts that the step's
    ''' assessment type shows, then rebuilds the findings and their measures.
    ''' </summary>
    Private Sub Refresh_Details()
        Me.txtKurzbeschreibung.Text = Me.Pruefschrittresultat.sKurzbeschreibung.Value
        Me.txtBeschreibung.Text = Me.Pruefschrittresultat.sBeschreibung.Value

        'Anzahl findings usw. je nach typ anzeigen.
        Select Case Me.Pruefschritt.iAssessmenttyp.Value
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
    ''' Reloads the step first so that the assessment type decides which counts are written, saves
    ''' the result, then reloads the step again and decides whether its status moves to 2 ("In
    ''' Bearbeitung"). Every path clears FormDataChanged and raises PruefplanResultat_Save.
    ''' </summary>
    Public Sub save_data()
        Pruefschritt.Get_Data(Me.Pruefschrittnr)

        Me.Pruefschrittresultat.sBeschreibung = Me.txtBeschreibung.Text
        Me.Pruefschrittresultat.sKurzbeschreibung = Me.txtKurzbeschreibung.Text

        Select Case Me.Pruefschritt.iAssessmenttyp.Value
            Case 2
                Pruefschrittresultat.iAnzahl_Pruefungen = CInt(txtAnzahlPruefungen.Value)
            Case 3
                Pruefschrittresultat.iAnzahl_Pruefungen = CInt(txtAnzahlPruefungen.Value)
                Pruefschrittresultat.iFindings_niedrig = CInt(txtFindingsTief.Value)
                Pruefschrittresultat.iFindings_mittel = CInt(txtFindingsMittel.Value)
                Pruefschrittresultat.iFindings_hoch = CInt(txtFindingsHoch.Value)
                Pruefschrittresultat.iFinding_kein = CInt(txtFindingsKein.Value)

        End Select
        Me.Pruefschrittresultat.Save_Data()

        Pruefschritt.Get_Data(Me.Pruefschrittnr)
        ' When the step is flagged for ISI execution and the current user is an ISI member, the
        ' user is asked about the status change, and the method returns on either answer, skipping
        ' the automatic status and owner change below.
        If Me.Pruefschritt.bDurchfuehrung_ISI.Value = True And Pruefschritt.Is_IsiMitarbeiter(Globals.clsmitarbeiter.iMitarbeiternr) = True Then
            'Prüfung vom ISI Mitarbeiter durchgeführt.
            If Me.Pruefschritt.iStatusnr <> 2 Then
                If MsgBox("Status auf 'In Bearbeitung' setzen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Me.Pruefschritt.iStatusnr = 2
                    Me.Pruefschritt.Save_Data()
                    FormDataChanged = False
                    evh.PruefplanResultat_Save(Handler, Pruefschrittnr)
                    Exit Sub
                Else
                    FormDataChanged = False
                    evh.PruefplanResultat_Save(Handler, Pruefschrittnr)
                    Exit Sub
                End If
            End If
        End If

        ' Any status other than 2 or 5 is moved to 2 and the current user becomes the current
        ' responsible person.
        If Me.Pruefschritt.iStatusnr.Value <> 2 And Me.Pruefschritt.iStatusnr.Value <> 5 Then
            'Falls die ISI die Prüfung durchführt und nur Dokumente hochläd
            Me.Pruefschritt.iStatusnr = 2
            Me.Pruefschritt.iAktueller_Verantwortlicher = Globals.clsmitarbeiter.iMitarbeiternr.Value
        End If

        Me.Pruefschritt.Save_Data()

        FormDataChanged = False
        evh.PruefplanResultat_Save(Handler, Pruefschrittnr)
    End Sub
    ''' <summary>
    ''' Loads the findings of this result into C1Findings with their icons, then refreshes the
    ''' document panel for the now current finding.
    ''' </summary>
    Public Sub Refresh_Findings()
        Dim F As New clsFinding
        F.Get_Eintraege(C1Findings, Me.Pruefresultatnr, Me.ImageListFindings)
        Refresh_Finding_Dokumente()

    End Sub

    ''' <summary>
    ''' With no findings the panel is only reset. Otherwise it is bound to the current finding's
    ''' number, and on any error it is reset with its toolbar hidden, so no document can be attached
    ''' to an unknown finding.
    ''' </summary>
    Public Sub Refresh_Finding_Dokumente()
        If (C1Findings.Splits(0).Rows.Count < 1) Then
            DokumenteFindings.Init()
            DokumenteFindings.Show_Toolbar = Not IsReadonly
        Else


            Try
                DokumenteFindings.Show_Toolbar = Not IsReadonly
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
        End If
    End Sub

    ''' <summary>
    ''' Binds the general document panel to the step number itself, independent of the grid rows; on
    ''' error it is reset and its toolbar hidden.
    ''' </summary>
    Public Sub Refresh_allgemeine_Dokumente()

        Try
            DokumenteAllgemein.Show_Toolbar = Not IsReadonly
            DokumenteAllgemein.ConnectionString = Globals.sConnectionString
            DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteAllgemein.Init()
            DokumenteAllgemein.Doktype = 4
            DokumenteAllgemein.ThemaNr = Pruefschrittnr
            DokumenteAllgemein.Refresh_Dokumente()
            DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        Catch ex As Exception
            DokumenteAllgemein.Init()
            DokumenteAllgemein.Show_Toolbar = False
        End Try

    End Sub

    ''' <summary>
    ''' Disables the measure toolbar and documents and clears the grid first, then loads the
    ''' measures of the current finding; the toolbar is re-enabled only if loading succeeded. The
    ''' measure detail fields are refreshed in every case.
    ''' </summary>
    Public Sub Refresh_Massnahmen()
        If OnRefresh_Findings = True Then Exit Sub

        ToolStripMassnahmen.Enabled = False
        DokumenteMassnahmen.Enabled = False
        C1Massnahmen.DataSource = Nothing
        If C1Findings.Splits(0).Rows.Count > 0 Then
            Try
                Dim M As New clsPruefschrittMassnahme
                M.Get_Eintraege(C1Massnahmen, C1Findings.Columns("Pruefschrittfindingnr").Value, ImageListeMassnahmen)
                Refresh_Massnahmen_Dokument()
                ToolStripMassnahmen.Enabled = True
            Catch ex As Exception

            End Try
        End If

        Me.Do_Massnahmen_RowColChange()
    End Sub
    ''' <summary>
    ''' Same guard and pattern as Refresh_Finding_Dokumente, keyed by the current measure number;
    ''' the panel stays disabled when there is no measure row.
    ''' </summary>
    Public Sub Refresh_Massnahmen_Dokument()
        If OnRefresh_Findings = True Then Exit Sub
        If C1Massnahmen.Splits(0).Rows.Count < 1 Then
            DokumenteMassnahmen.Init()
            DokumenteMassnahmen.Show_Toolbar = Not IsReadonly
            DokumenteMassnahmen.Enabled = False
        Else

            Try
                DokumenteMassnahmen.Show_Toolbar = Not IsReadonly
                DokumenteMassnahmen.ConnectionString = Globals.sConnectionString
                DokumenteMassnahmen.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
                DokumenteMassnahmen.Init()
                DokumenteMassnahmen.Doktype = 6
                DokumenteMassnahmen.ThemaNr = C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value
                DokumenteMassnahmen.Refresh_Dokumente()
                DokumenteMassnahmen.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
                DokumenteMassnahmen.Enabled = True

            Catch ex As Exception
                DokumenteMassnahmen.Init()
                DokumenteMassnahmen.Show_Toolbar = False
            End Try
        End If

    End Sub

    'Findingsroutine
    Private Sub tsbtnNeuesFinding_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnNeuesFinding.Click

        ' Key -1 opens the dialog for a new finding under this result.
        Dim Frm As New FrmFinding
        Frm.Key = -1
        Frm.Pruefschrittresultatnr = Me.Pruefresultatnr
        Frm.ShowDialog()
        If Frm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The flag stops the row-change cascade from refreshing measures repeatedly while the
            ' grid is rebuilt; the single Refresh_Massnahmen call afterwards brings them up to
            ' date.
            OnRefresh_Findings = True
            Me.Refresh_Findings()
            OnRefresh_Findings = False
            Refresh_Massnahmen()
        End If
    End Sub
    Private Sub C1Findings_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Findings.RowColChange
        Refresh_Finding_Dokumente()
        ' Cleared first so that, if no current row exists and the reads throw, the boxes stay
        ' empty instead of keeping the previous finding's text.
        txtFindingBezeichnung.Text = ""
        txtFindingBeschreibung.Text = ""
        Try
            txtFindingBeschreibung.Text = C1Findings.Columns("Beschreibung").Value
            txtFindingBezeichnung.Text = C1Findings.Columns("Bezeichnung").Value
        Catch ex As Exception

        End Try
        Refresh_Massnahmen()
    End Sub

    ''' <summary>
    ''' Opens the current finding for editing with the form's read-only state. Errors, for example
    ''' from an empty grid, are swallowed.
    ''' </summary>
    Private Sub tsbtnFindingBearbeiten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbtnFindingBearbeiten.Click
        Try

            Dim Frm As New FrmFinding
            Frm.Key = C1Findings.Columns("Pruefschrittfindingnr").Value
            Frm.Pruefschrittresultatnr = Pruefresultatnr
            Frm.ISReadOnly = Me.IsReadonly
            Frm.ShowDialog()
            If Frm.DialogResult = Windows.Forms.DialogResult.OK Then
                OnRefresh_Findings = True
                Me.Refresh_Findings()
                OnRefresh_Findings = False
                Refresh_Massnahmen()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbtnMassnahmeerfassen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnMassnahmeerfassen.Click
        Dim Frm As New frmMassnahme
        Frm.Key = -1
        ' The dialog's Pruefschrittresultatnr receives the current finding's number, which becomes
        ' the parent of the new measure (Key -1).
        Frm.Pruefschrittresultatnr = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
        Frm.ShowDialog()
        If Frm.DialogResult = Windows.Forms.DialogResult.OK Then
            Me.Refresh_Massnahmen()
        End If
    End Sub

    Private Sub C1Findings_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Findings.DoubleClick
        Try
            tsbtnFindingBearbeiten_Click(sender, e)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub C1Massnahmen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Massnahmen.DoubleClick
        tsbtnMassnahmeEdit_Click(sender, e)
    End Sub
    'Massnahmeroutine
    Private Sub tsbtnMassnahmeEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnMassnahmeEdit.Click
        Dim Frm As New frmMassnahme
        Frm.Key = Me.C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value
        Frm.Pruefschrittresultatnr = Me.C1Findings.Columns("Pruefschrittfindingnr").Value
        ' The person responsible for the measure may always edit it, even when this form is
        ' read-only.
        If C1Massnahmen.Columns("Verantwortungnr").Value = Globals.clsmitarbeiter.iMitarbeiternr.Value Then
            Frm.IsReadonly = False
        Else
            Frm.IsReadonly = Me.IsReadonly
        End If
        Frm.ShowDialog()
        If Frm.DialogResult = Windows.Forms.DialogResult.OK Then
            Refresh_Massnahmen()
        End If
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub
    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        save_data()
    End Sub

    ''' <summary>
    ''' Copies the chosen result text into the short description and saves before validating, so the
    ''' choice is stored even when validation stops the completion.
    ''' </summary>
    Private Sub btnPruefungabgeschlossen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPruefungabgeschlossen.Click
        'Daten abspeichern
        Dim tmp As Object
        'Prüfresultat sicher m Kurzbeschreibung übernehmen, das wird beim Load verwendet
        Me.txtKurzbeschreibung.Text = cbboxResultatText.Text
        Me.save_data()

        tmp = Me.cbboxResultatText.SelectedValue
        ' Validates the selected result value against the findings: 0 means nothing chosen, 1
        ' requires no findings, 2 or 3 require at least one finding, and 4 requires a non-blank
        ' description.
        If tmp = 0 Then
            MsgBox("Bitte wählen Sie ein Prüfresultat aus, welches zur Prüfung passt.", MsgBoxStyle.Information)
            Exit Sub
        ElseIf tmp = 1 Then
            If Me.C1Findings.Splits(0).Rows.Count > 0 Then
                MsgBox("Sie haben Feststellungen erfasst. Somit kann das Resultat der Prüfung nicht '" & Me.cbboxResultatText.Text & "' lauten.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        ElseIf tmp = 2 OrElse tmp = 3 Then
            If Me.C1Findings.Splits(0).Rows.Count < 1 Then
                MsgBox("Sie haben keine Feststellungen erfasst. Somit kann das Resultat der Prüfung nicht '" & Me.cbboxResultatText.Text & "' lauten.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If

        ElseIf tmp = 4 Then
            'Eine Beschreibung, weshalb die Prüfung nicht durchgeführt wurde ist jetzt zwingend
            If Trim(Me.txtBeschreibung.Text) = "" Then
                MsgBox("Für den Status 'Nicht durchgeführt' ist zwingend eine Beschreibung notwendig.", MsgBoxStyle.Exclamation)
                txtBeschreibung.Select()
                Exit Sub

            End If


        End If

        If MsgBox("Haben Sie die Prüfung abgeschlossen und alle Feststellungen und Massnahmen festgehalten?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        Pruefschritt.Get_Data(Pruefschrittnr)
        ' When the step's responsible person is also its current holder, it moves to status 5 and
        ' goes to the ISI responsible person; if the plan is flagged for self-control it moves
        ' straight on to status 6.
        If Pruefschritt.iVerantwortlichNr.Value = Pruefschritt.iAktueller_Verantwortlicher.Value Then
            'Verantwortlicher, welcher das Resultat erfasst

            Pruefschritt.iStatusnr = 5
            Pruefschritt.iAktueller_Verantwortlicher = Pruefschritt.iVeramtwortungISINr.Value

            'Abfragen, ob kontrolle notwendig und je nachdem selbstständig weiterleiten
            Dim Pruefplan As New db.clsPruefplan
            Pruefplan.cpMainConnectionProvider = Globals.conn

            Pruefplan.iPruefplanNr = Pruefschritt.iPruefplanNr.Value
            Pruefplan.SelectOne()
            If Pruefplan.bSelbstkontrolle.Value = True Then
                Pruefschritt.iStatusnr = 6
                Pruefschritt.Save_Data()
            End If


            Pruefplan = Nothing


        Else
            'Falls die ISI das Resultat erfasst.
            'Falls die Prüfung abgeschlosen wird, wird Sie an den nächsten Verantwortlichen weitergeleitet.
            If Pruefschritt.iStatusnr.Value = 5 Then
                Pruefschritt.iStatusnr = 6
            Else
                Pruefschritt.iAktueller_Verantwortlicher = Pruefschritt.iVerantwortlichNr.Value
                Pruefschritt.iStatusnr = 3
                'Kontrolle bestätigen 
                Pruefschritt.Insert_Message(3, Pruefschritt.iPruefschrittNr.Value, Pruefschritt.iAktueller_Verantwortlicher.Value, 0, "")
            End If


        End If
        Pruefschritt.Save_Data()

        ' Closing goes through FormClosing; save_data has already cleared FormDataChanged, so no
        ' unsaved-changes prompt appears.
        Me.Close()
    End Sub

    Private Sub C1Massnahmen_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Massnahmen.RowColChange
        Do_Massnahmen_RowColChange()

    End Sub

    ''' <summary>
    ''' Clears the measure texts, then reloads the current measure from the database. If there is no
    ''' current row the read throws, the error is swallowed, and the fields stay empty.
    ''' </summary>
    Public Sub Do_Massnahmen_RowColChange()
        Try
            txtMassnahmeBezeichnung.Text = ""
            txtMassnahmebeschreibung.Text = ""
            txtMassnahmeResultat.Text = ""



            Dim M As New clsPruefschrittMassnahme

            M.Get_Data(C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value)

            txtMassnahmeBezeichnung.Text = M.sKurzbeschreibung.Value
            txtMassnahmebeschreibung.Text = M.sBeschreibung.Value
            txtMassnahmeResultat.Text = M.sMassnahmeResultat.Value
            Refresh_Massnahmen_Dokument()


            If Me.IsReadonly = True Then
                ToolStripMassnahmen.Enabled = False
            End If

            tsbtnMassnahmeerfassen.Enabled = True
            tsbtnMassnahmeLoeschen.Enabled = True
            ' The measure's responsible person, when they are not the step's current holder, may
            ' only edit it and attach documents: create and delete are disabled. A user who is not
            ' responsible for the measure loses the document toolbar.
            If C1Massnahmen.Columns("Verantwortungnr").Value = Globals.clsmitarbeiter.iMitarbeiternr.Value Then
                If Pruefschritt.iAktueller_Verantwortlicher <> Globals.clsmitarbeiter.iMitarbeiternr.Value Then
                    ToolStripMassnahmen.Enabled = True
                    tsbtnMassnahmeerfassen.Enabled = False
                    tsbtnMassnahmeLoeschen.Enabled = False
                    tsbtnMassnahmeEdit.Enabled = True

                    DokumenteMassnahmen.Show_Toolbar = True
                End If
            Else
                DokumenteMassnahmen.Show_Toolbar = False

            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' After deletion both grids are rebuilt, because the current finding row, and with it the
    ''' measure list, has changed. Errors are ignored.
    ''' </summary>
    Private Sub tsbtnFindingDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnFindingDelete.Click
        Try
            If MsgBox("Datensatz wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim F As New clsFinding
                F.Delete_Data(C1Findings.Columns("Pruefschrittfindingnr").Value)
                F.Dispose()
                Refresh_Findings()
                Refresh_Massnahmen()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub DokumenteFindings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DokumenteFindings.Load

    End Sub

    ''' <summary>
    ''' Unlike the finding delete, errors here are shown to the user.
    ''' </summary>
    Private Sub tsbtnMassnahmeLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnMassnahmeLoeschen.Click
        Try
            If MsgBox("Datensatz wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim M As New clsPruefschrittMassnahme
                M.Delete_Data(C1Massnahmen.Columns("Pruefschrittmassnahmenr").Value)
                M.Dispose()
                Refresh_Massnahmen()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Close()
    End Sub

    Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    ''' <summary>
    ''' Filtering can change the current finding row, so its documents and measures are reloaded.
    ''' </summary>
    Private Sub C1Findings_FilterChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Findings.FilterChange
        Refresh_Finding_Dokumente()
        Refresh_Massnahmen()
    End Sub
End Class
