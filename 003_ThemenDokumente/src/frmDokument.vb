' Provides a Windows Forms dialog for viewing, creating, copying, editing and deleting one
' document record held by a ThemenDokumente.DMS.clsDok object. The constructor picks or creates
' the record number, Load binds the lookup combos, wires change tracking and calls Get_Data to
' fill the controls, and Save_data writes the controls back and, for storage type 1, uploads the
' chosen file. FormDataChanged is set by any edit and cleared after each load or save;
' Check_Changes reads it to decide whether to ask before leaving the record. A record created in
' this session stays flagged as new in Dokument until it is deleted, so closing the form deletes
' it again.
Imports System.IO
Imports System.Data.SqlTypes


Public Class frmDokument

    Private Dokument As New ThemenDokumente.DMS.clsDok
    Private DokumentAblageTyp As New ThemenDokumente.DB.clsDokumentAblageTyp
    Private DokumentAblageTypen As New DataTable

    ''' <summary>
    ''' True when the save button is disabled or hidden; it turns off Check_Changes, the search
    ''' handler and the close-time prompt and delete.
    ''' </summary>
    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by ChangesMade on any edit; reset after Get_Data and after a successful save.
    ''' </summary>
    Private FormDataChanged As Boolean = False
    Private SpaltenTitel As New ThemenDokumente.Utils.Tabellenspalte()
    ''' <summary>
    ''' Number of the record currently shown; Get_Data, Show_Doc, New and Copy all work on this
    ''' value.
    ''' </summary>
    Private Aktuelles_Dokument As Integer
    ''' <summary>
    ''' Element key stored into Dokument.iKeyValue on save and passed to Add_New together with
    ''' Doktype.
    ''' </summary>
    Private Aktuelles_Element As Integer
    Private Doktype As Integer
    Private Aktueller_Doktype As Integer
    ''' <summary>
    ''' Display-only mode from the constructor; Load then disables search and save, which in turn
    ''' makes the form read-only.
    ''' </summary>
    Private Anzeige As Boolean = False
    ''' <summary>
    ''' File name as last loaded or saved; kept in step with txtDateiname.
    ''' </summary>
    Private SaveFileName As String = ""
    ''' <summary>
    ''' Holds the constructor's "created" flag until Load hands it to Dokument, after which it is
    ''' cleared.
    ''' </summary>
    Private Neuer_Datensatz As Boolean = False


#Region "Events"

    ''' <summary>
    ''' Runs on every close request, including Me.Close from Quit and Delete.
    ''' </summary>
    Private Sub FormularClosing(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                Handles Me.FormClosing
        If Me.FormReadonly Then Exit Sub
        ' Cancel in the save prompt, or a failed save, keeps the form open.
        If Not Check_Changes() Then
            e.Cancel = True
        Else
            ' A record created by the constructor, New or Copy and still flagged as new is
            ' removed, so closing without keeping it leaves no empty record behind.
            If Dokument.Neuer_Datensatz Then Dokument.Delete(Dokument.iDokumentNr.Value)
            Me.Dispose()
        End If
    End Sub

    Private Sub frmDokument_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Anzeige = True Then
            Me.TSBtnSuche.Enabled = False
            Me.TSBtnSave.Enabled = False
        Else
            Me.TSBtnSuche.Enabled = True

        End If


        If Not Me.TSBtnSave.Enabled Or Not Me.TSBtnSave.Visible Then
            Me.FormReadonly = True
            Me.TSBtnCopy.Enabled = False
            Me.TSBtnNew.Enabled = False
            Me.TSBtnDelete.Enabled = False
        Else
            Me.FormReadonly = False
        End If

        Dokument.Get_Dokumenttypen()
        cboxDokumenttyp.DataSource = Dokument.Dokumenttypdaten

        cboxDokumenttyp.DisplayMember = "Bezeichnung"
        cboxDokumenttyp.ValueMember = "Dokumenttypnr"

        ' Speichertyp cbbox
        Dokument.Get_Speichertypen()
        cbboxSpeicherung.DataSource = Dokument.Speichertypdaten

        cbboxSpeicherung.DisplayMember = "Bezeichnung"
        cbboxSpeicherung.ValueMember = "Speichertypnr"

        ComboBoxEx1.DataSource = Dokument.Dokumenttypdaten
        ComboBoxEx1.DisplayMember = "Bezeichnung"
        ComboBoxEx1.ValueMember = "Dokumenttypnr"


        ' Defaults are set before AddChanges wires the handlers, so they do not mark the form as
        ' changed.
        ComboBoxEx1.SelectedValue = 2
        cboxDokumenttyp.SelectedValue = 2

        ' Handlers are attached before Get_Data so later user edits are tracked; Get_Data itself
        ' clears the flag afterwards.
        AddChanges(Me)

        Get_Data(Aktuelles_Dokument)

        ' For hyperlinks the stored path is copied into txtHyperlink; its TextChanged handler
        ' mirrors it into the other name fields and marks a change, which is reset here.
        If cbboxSpeicherung.Text = "Hyperlink" Then
            Me.txtHyperlink.Text = Me.txtOriginalFilename_incl_path.Text
            Me.FormDataChanged = False
        End If

        If Neuer_Datensatz Then
            Me.Dokument.Neuer_Datensatz = True
            Neuer_Datensatz = False
        End If

        Me.txtBezeichnung.Focus()

    End Sub


    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' The timer only clears the status text 5000 ms after a save; see speichertimer_Tick.
    ''' </summary>
    WithEvents speichertimer As New Timer
    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        ' Started before saving, so the status label is also cleared after a save that fails.
        speichertimer.Interval = 5000
        speichertimer.Enabled = True

        If Not Me.Save_data() Then Exit Sub
        ' The modification date is reread from Dokument because Save_data only writes the fields
        ' and does not refresh the form.
        txtMutiert_am.Text = Dokument.daMutiert_am.ToString()

        Me.FormDataChanged = False
        Me.ToolStripStatusLabel1.Text = "Daten wurden gespeichert"

    End Sub

    Private Sub TSBtnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnCopy.Click
        ' Unsaved edits of the current record are saved or discarded first; Cancel aborts the
        ' copy.
        If Not Check_Changes() Then Exit Sub
        Aktuelles_Dokument = Dokument.Create_Copy(Dokument.iDokumentNr.Value)
        Get_Data(Aktuelles_Dokument)
        ' Flagged as new so that closing without keeping the copy deletes it in FormularClosing.
        Dokument.Neuer_Datensatz = True
    End Sub

    Private Sub TSBtnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnNew.Click
        If Not Check_Changes() Then Exit Sub
        Aktuelles_Dokument = Dokument.Add_New(Me.Aktuelles_Element, Me.Doktype)
        Get_Data(Aktuelles_Dokument)
        ' Get_Data never sets txtFilename, so the previous record's source path is cleared here;
        ' otherwise Save_data would check and upload that file for the new record.
        Me.txtFilename.Text = ""
        Dokument.Neuer_Datensatz = True
        Me.txtBezeichnung.Focus()
    End Sub

    Private Sub TSBtnDelete_Click(ByVal senderBeendenToolStripMenuItem As System.Object, ByVal e As System.EventArgs) Handles TSBtnDelete.Click
        If MsgBox("Das Dokument wirklich löschen?", _
                   MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Assessment-Managmenet") = MsgBoxResult.Yes Then
            Dokument.Delete_Dokument(Me.Dokument.iDokumentNr.Value)
            ' Both flags are cleared so the Close below neither prompts to save nor calls Delete a
            ' second time.
            Me.FormDataChanged = False
            Dokument.Neuer_Datensatz = False
            Me.Close()
        End If

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Call Me.TSBtnQuit_Click(sender, e)
    End Sub

    Private Sub TSBtnSuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSuche.Click
        ' Only resolves pending changes; nothing else happens after the prompt.
        If Me.FormReadonly Then Exit Sub


        If Not Check_Changes() Then Exit Sub


    End Sub
#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Returns True when the caller may leave the current record. With no pending changes it
    ''' returns True; "Yes" returns the result of Save_data, so a failed save blocks the action. In
    ''' read-only mode Exit Function returns the Boolean default False.
    ''' </summary>
    Private Function Check_Changes() As Boolean
        If Me.FormReadonly Then Exit Function
        If Me.FormDataChanged Then
            Select Case MsgBox("Möchten Sie die Änderungen speichern?", _
                               MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "Assessment-Managmenet")
                Case MsgBoxResult.Yes
                    Return Save_data()
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    Return True
            End Select
            Exit Function
        End If
        Return True
    End Function

    ''' <summary>
    ''' Collects every named control of the whole form through GetControl with the wildcard "*" and
    ''' attaches ChangesMade to the change event that fits each control type.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)
        Dim L As New List(Of Control)
        Me.GetControl(Me, "*", L)
        Dim eh As New EventHandler(AddressOf ChangesMade)
        For Each C As Control In L
            If TypeOf (C) Is TextBox Then
                Dim B As TextBox = DirectCast(C, TextBox)
                AddHandler B.TextChanged, eh
            End If
            If TypeOf (C) Is MaskedTextBox Then
                Dim B As MaskedTextBox = DirectCast(C, MaskedTextBox)
                AddHandler B.TextChanged, eh
            End If
            If TypeOf (C) Is ComboBox Then
                Dim B As ComboBox = DirectCast(C, ComboBox)
                AddHandler B.SelectedValueChanged, eh
            End If

            If TypeOf (C) Is CheckBox Then
                Dim B As CheckBox = DirectCast(C, CheckBox)
                AddHandler B.CheckedChanged, eh
            End If

        Next
    End Sub

    ''' <summary>
    ''' Shared handler for all edit events; any text, selection or check change marks the form as
    ''' modified.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.FormDataChanged = True

        Dim basetype As Type = sender.GetType()
        If basetype.Name = "MaskedTextBox" Then
            Dim A As MaskedTextBox = sender
            ' The literal "01.01.1900" is replaced by the empty mask pattern; the resulting
            ' TextChanged runs this handler again but stops since the text now differs.
            If A.Text = "01.01.1900" Then
                A.Text = "  .  .    "
            End If
        End If

    End Sub

    ''' <summary>
    ''' Recursively collects child controls of BaseControl whose name matches Key into L and returns
    ''' True when L holds at least one control. Key is compared case-insensitively: "*abc" matches
    ''' names ending in "abc", "abc*" names starting with "abc", otherwise the whole name must
    ''' match. Example: Key "*" has an empty suffix, so every control whose name has at least one
    ''' character matches. Names shorter than Key are skipped.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean
        If L Is Nothing Then L = New List(Of Control)
        Dim found As Boolean
        Dim returns As Boolean = False
        If Key IsNot Nothing Then Key = Key.ToLower
        If BaseControl.HasChildren Then
            For Each con As Control In BaseControl.Controls
                found = False
                If Key Is Nothing Then
                    found = True

                Else
                    ' This length check keeps the Substring calls below inside the name.
                    If con.Name.Length >= Key.Length Then
                        Key = Key.ToLower

                        If Key.StartsWith("*") Then
                            If Key.Substring(1) = con.Name.ToLower.Substring(con.Name.Length - (Key.Length - 1), Key.Length - 1) Then found = True
                        Else
                            If Key.EndsWith("*") Then
                                If Key.Substring(0, Key.Length - 1) = con.Name.ToLower.Substring(0, Key.Length - 1) Then
                                    found = True
                                End If
                            Else
                                If Key = con.Name.ToLower Then found = True
                            End If
                        End If


                    End If

                End If

                If found Then
                    L.Add(con)
                    ' After the first match at this level the loop stops descending into children
                    ' but still adds matching siblings; the recursive call passes no flag, so
                    ' deeper levels collect all matches.
                    If ReturnAtFirstElement Then returns = True
                End If
                If Not returns Then
                    Me.GetControl(con, Key, L)
                End If

            Next
        End If

        If L.Count - 1 > -1 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Copies the picked date into the MaskedTextBox named after the picker. Example:
    ''' "dtPickerVersionsdatum" drops its first 8 characters ("dtPicker") and becomes
    ''' "txtVersionsdatum".
    ''' </summary>
    Private Sub DateTimePicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtPickerVersionsdatum.ValueChanged

        Dim D As DateTimePicker = DirectCast(sender, DateTimePicker)
        Dim B As MaskedTextBox
        Dim ename As String

        ename = D.Name
        ename = "txt" & ename.Substring(8, ename.Length - 8)

        Dim L As New List(Of Control)
        Me.GetControl(Me, ename, L)
        For Each con As Control In L
            B = con
            ' The Date is converted to text implicitly; the textbox's TextChanged then marks the
            ' form as changed.
            B.Text = D.Value

        Next
    End Sub

    ''' <summary>
    ''' Loads the record through Dokument and copies each field into its control. Assigning controls
    ''' fires ChangesMade, so the flag is reset at the end.
    ''' </summary>
    Private Sub Get_Data(ByVal Dokumentnr As Integer)

        Try
            ' Refreshes the type lookup before reading the record.
            Dokument.Get_Dokumenttypen()
            Dokument.Get_Dokument(Dokumentnr)

            txtBezeichnung.Text = Dokument.sBezeichnung.Value
            Me.cboxDokumenttyp.SelectedValue = Dokument.iDokumenttypNr.Value
            txtBeschreibung.Text = Dokument.sBeschreibung.Value
            txtVersion.Text = Dokument.sVersion.ToString
            txtVersionsdatum.Text = Dokument.daVersionsdatum.ToString
            txtDateiname.Text = Dokument.sFilename.Value
            If txtDateiname.Text <> "" Then btnDokumentAnzeigen.Enabled = True Else btnDokumentAnzeigen.Enabled = False
            Me.txtDateiname.ReadOnly = True
            SaveFileName = txtDateiname.Text

            Me.txtOriginalFilename_incl_path.Text = Dokument.sOriginalFilename_incl_Path.Value

            Me.txtErstellt_am.Text = Dokument.daErstellt_am.ToString
            Me.txtMutiert_am.Text = Dokument.daMutiert_am.ToString
            Me.txtMutierer.Text = Dokument.iMutierer.Value

            Me.cbboxSpeicherung.SelectedValue = Dokument.iSpeichertypNr.Value

            ' If reading the stored active flag throws, the checkbox defaults to checked instead
            ' of failing the whole load.
            Try
                cbaktiv.Checked = Dokument.bAktiv.Value
            Catch ex As Exception
                cbaktiv.Checked = True
            End Try


            If Anzeige = False Then
                For Each item As ToolStripButton In ToolStrip1.Items

                    item.Enabled = True

                Next
            End If
            Me.FormDataChanged = False

        Catch ex As Exception

            ' Any failure while loading disables every toolbar button except Quit and Search, so
            ' no action runs on a half-filled form.
            For Each item As ToolStripButton In ToolStrip1.Items

                item.Enabled = False

            Next
            Me.TSBtnQuit.Enabled = True
            Me.TSBtnSuche.Enabled = True

        End Try

        Me.FormDataChanged = False
    End Sub

    ''' <summary>
    ''' Validates the source file, copies all controls into Dokument, saves the record and, for
    ''' storage type 1, uploads the file. Returns False only when validation stops the save; an
    ''' upload failure shows a message but still returns True.
    ''' </summary>
    Private Function Save_data() As Boolean

        ' Storage type 3 is the hyperlink case set in cboxDokumenttyp_SelectedIndexChanged, so a
        ' URL in txtFilename is not checked as a local file.
        If Me.txtFilename.Text <> "" And Me.cbboxSpeicherung.SelectedValue <> 3 Then
            If Not System.IO.File.Exists(txtFilename.Text) Then
                MsgBox("Die gewählte Datei ist nicth vorhanden.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Assessment-Managmenet")
                Return False
            End If
        End If

        ' FileInUse returns False for paths that do not exist, so empty names and hyperlinks pass
        ' this check.
        If FileInUse(txtFilename.Text) Then
            MsgBox("Die Datei ist in einem anderen Programm geöffnet und kann nicht gespeichert werden. Bitte schliessen Sie das Programm und versuchen Sie es erneut.", MsgBoxStyle.OkOnly, "Assessment-Managmenet")
            Return False
        End If

        Dokument.iKeyValue = Aktuelles_Element
        Dokument.iDokumenttypNr = CType(cboxDokumenttyp.SelectedValue, Integer)
        Dokument.sBezeichnung = txtBezeichnung.Text
        Dokument.sBeschreibung = txtBeschreibung.Text
        Dokument.sVersion = txtVersion.Text
        If IsDate(txtVersionsdatum.Text) Then
            Dokument.daVersionsdatum = CDate(txtVersionsdatum.Text)
        Else
            ' Text that is not a date, including the empty mask, is stored as a database null.
            Dokument.daVersionsdatum = SqlDateTime.Null
        End If
        Dokument.sFilename = txtDateiname.Text
        Dokument.sOriginalFilename_incl_Path = Me.txtOriginalFilename_incl_path.Text
        Dokument.bAktiv = cbaktiv.Checked
        Dokument.iSpeichertypNr = CType(cbboxSpeicherung.SelectedValue, Integer)

        ' The record is saved before the upload, so Save_File is called with the record's number.
        Dokument.Save_Data()
        If cbboxSpeicherung.SelectedValue = 1 Then
            If Not Dokument.Save_File(Dokument.iDokumentNr.Value, txtFilename.Text) Then
                MsgBox("Die Datei konnte nicht gespeichert werden.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Assessment-Managmenet")
            End If
        End If

        SaveFileName = txtDateiname.Text

        Return True


    End Function

    ''' <summary>
    ''' Returns True when an existing file cannot be opened for exclusive read/write access. The
    ''' stream is closed right away by Using. Any open error counts as "in use", including missing
    ''' rights.
    ''' </summary>
    Function FileInUse(ByVal sFile As String) As Boolean

        Dim b As Boolean = False

        If System.IO.File.Exists(sFile) Then
            Try
                Using ff As New FileStream(sFile, _
                                           FileMode.Open, _
                                           FileAccess.ReadWrite, _
                                           FileShare.None)
                End Using
            Catch
                b = True  'file is in use by another process
            End Try

        End If

        Return b

    End Function

    ''' <summary>
    ''' The dialog result is not checked: on Cancel FileName keeps its earlier value, and the path
    ''' and name fields are refreshed from txtFilename either way.
    ''' </summary>
    Private Sub brnFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnFileOpen.Click
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then Me.txtFilename.Text = OpenFileDialog1.FileName
        Me.txtOriginalFilename_incl_path.Text = Me.txtFilename.Text
        ' Only the bare name is shown in txtDateiname, while the full path goes to
        ' txtOriginalFilename_incl_path for storing.
        Me.txtDateiname.Text = System.IO.Path.GetFileName(Me.txtFilename.Text)
    End Sub

    Private Sub btnDokumentAnzeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDokumentAnzeigen.Click
        If Trim(Aktuelles_Dokument) = "" Then Exit Sub
        Try
            ' Show_Doc returning False leads to a prompt to save and a second display attempt.
            If Not Dokument.Show_Doc(Aktuelles_Dokument) Then

                If MsgBox("Daten wurden noch nicht gespeichert. Sollen sie gespeichert werden?", _
                          MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Assessment-Managmenet") = MsgBoxResult.Yes Then
                    Me.TSBtnSave_Click(sender, e)
                    Dokument.Show_Doc(Aktuelles_Dokument)
                End If
            End If
        Catch ex As Exception
            MsgBox("Die Datei konnte nicht geöffnet werden.", MsgBoxStyle.Exclamation, "Assessment-Managmenet")
        End Try
    End Sub

    Private Sub txtDateiname_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDateiname.TextChanged
        If txtDateiname.Text <> "" Then btnDokumentAnzeigen.Enabled = True Else btnDokumentAnzeigen.Enabled = False
        Me.txtDateiname.ReadOnly = True
    End Sub

#End Region

    ''' <summary>
    ''' Switches the layout by document type: "Hyperlink" shows the hyperlink panel and forces
    ''' storage type 3; any other type shows the file panel and turns storage type 3 back into 1.
    ''' The form height is the sum of the visible bars and panel plus 20 pixels. Exceptions are
    ''' ignored.
    ''' </summary>
    Private Sub cboxDokumenttyp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboxDokumenttyp.SelectedIndexChanged
        Try
            If Me.cboxDokumenttyp.Text = "Hyperlink" Then
                Me.pnlDokument.Visible = False
                Me.pnlHyperlink.Visible = True
                Me.cbboxSpeicherung.SelectedValue = 3
                Me.Height = Me.ToolStrip1.Height + Me.Panel1.Height + Me.pnlHyperlink.Height + Me.MenuStrip1.Height + 20
            Else
                Me.pnlDokument.Visible = True
                Me.pnlHyperlink.Visible = False
                If Me.cbboxSpeicherung.SelectedValue = 3 Then Me.cbboxSpeicherung.SelectedValue = 1
                Me.Height = Me.ToolStrip1.Height + Me.Panel1.Height + Me.pnlDokument.Height + Me.MenuStrip1.Height + 20
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the URL into all three name fields, so Save_data stores it as both file name and
    ''' original path.
    ''' </summary>
    Private Sub txtHyperlink_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHyperlink.TextChanged
        Me.txtFilename.Text = Me.txtHyperlink.Text
        Me.txtOriginalFilename_incl_path.Text = Me.txtHyperlink.Text
        Me.txtDateiname.Text = Me.txtHyperlink.Text
    End Sub

    ''' <summary>
    ''' Creates the form for an existing record, or with CreateNew adds a new record at once for
    ''' Elementnr and Doktype. Load later passes the new-record flag to Dokument.
    ''' </summary>
    Public Sub New(ByVal DokumentNr As Integer, ByVal Doktype As Integer, Optional ByVal Elementnr As Integer = -1, Optional ByVal Anzeige As Boolean = False, Optional ByVal CreateNew As Boolean = False)
        Me.InitializeComponent()

        If CreateNew Then
            Aktuelles_Dokument = Dokument.Add_New(Elementnr, Doktype)
            Me.Neuer_Datensatz = True
        Else
            Aktuelles_Dokument = DokumentNr
        End If

        Me.Anzeige = Anzeige
        Me.Aktuelles_Element = Elementnr
        Me.Doktype = Doktype

    End Sub

    ''' <summary>
    ''' Like the other constructor, but with CreateNew it also names the new record after Filename
    ''' and saves it immediately.
    ''' </summary>
    Public Sub New(ByVal DokumentNr As Integer, _
                   ByVal Doktype As Integer, _
                   Optional ByVal Elementnr As Integer = -1, _
                   Optional ByVal Anzeige As Boolean = False, _
                   Optional ByVal CreateNew As Boolean = False, _
                   Optional ByVal Filename As String = "")
        Me.InitializeComponent()

        If CreateNew Then
            Aktuelles_Dokument = Dokument.Add_New(Elementnr, Doktype)
            Me.Neuer_Datensatz = True
            Dokument.sBezeichnung = System.IO.Path.GetFileName(Filename)
            Dokument.sFilename = System.IO.Path.GetFileName(Filename)
            Dokument.sOriginalFilename_incl_Path = Filename
            Dokument.Save_Data()
            ' txtFilename is never set by Get_Data, so the full path given here survives Load and
            ' is checked and uploaded by Save_data.
            Me.txtDateiname.Text = System.IO.Path.GetFileName(Filename)
            Me.txtFilename.Text = Filename
        Else
            Aktuelles_Dokument = DokumentNr
        End If

        Me.Anzeige = Anzeige
        Me.Aktuelles_Element = Elementnr
        Me.Doktype = Doktype

    End Sub

    ''' <summary>
    ''' One-shot: the timer disables itself so the status is cleared once per save.
    ''' </summary>
    Private Sub speichertimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles speichertimer.Tick
        speichertimer.Enabled = False
        Me.ToolStripStatusLabel1.Text = ""
    End Sub
End Class
