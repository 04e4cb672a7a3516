''' <summary>
''' An editing form for the result text of one Massnahme record, identified by Massnahmenr, which
''' the caller must set before the form loads. Load reads the record and makes the form read-only
''' when the logged-in employee is not its current responsible. It then fills the text box and
''' document control and wires change handlers, which set FormDataChanged. Saving, closing and the
''' completion button write the record through clsMassnahme with status changes. They clear the flag
''' or prompt through Check_Changes, and they report to the shared event handler together with
''' Handler.
''' </summary>
Public Class MassnahmeDetailBearbeitung

    Public Sub New()
        InitializeComponent()
    End Sub

    Private OnRefresh_Findings As Boolean = False
    Private m_MassnahmeNr As Integer
    Public Property Massnahmenr() As Integer
        Set(value As Integer)
            m_MassnahmeNr = value
        End Set
        Get
            Return m_MassnahmeNr
        End Get
    End Property
    Private m_handler As Integer
    ''' <summary>
    ''' Passed unchanged to the shared event handler on save and close, so the receiver can tell
    ''' which caller the notification belongs to.
    ''' </summary>
    Public Property Handler() As Integer
        Set(value As Integer)
            m_handler = value
        End Set
        Get
            Return m_handler
        End Get
    End Property
    Private m_readonly As Boolean
    ''' <summary>
    ''' Callers may set this before showing the form; Load only ever switches it to True, never back
    ''' to False.
    ''' </summary>
    Public Property IsReadonly() As Boolean
        Set(value As Boolean)
            m_readonly = value
        End Set
        Get
            Return m_readonly
        End Get
    End Property

    ''' <summary>
    ''' Shared global event source used for the close and save notifications sent by this form.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder
    '-------------------------------------------------------------------------------------------------
    '****DECLARATIONS
    '-------------------------------------------------------------------------------------------------

    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by any wired control change and cleared after a save, after completion, or when the user
    ''' answers No at closing.
    ''' </summary>
    Private FormDataChanged As Boolean = False
    Private status As New clsStatus
    Private massnahme As New clsMassnahme

    '-------------------------------------------------------------------------------------------------
    '****GENERAL Form functions
    '-------------------------------------------------------------------------------------------------
    Private Sub FormularClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If FormReadonly Then Exit Sub
        ' The notification is sent before the unsaved-changes prompt, so it also fires when the
        ' close is then cancelled.
        evh.pruefschrittResultat_Close(Handler, Massnahmenr)

        If Check_Changes() = False Then
            e.Cancel = True
        Else
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when closing may go on: Yes saves first, No drops the pending changes, Cancel
    ''' returns False and keeps the form open.
    ''' </summary>
    Private Function Check_Changes() As Boolean
        If FormReadonly Then
            Return True
        End If

        Select Case FormDataChanged
            Case True
                Select Case msg.Show_MessageYesNoCancel(3)
                    Case MsgBoxResult.Yes
                        Save_Data()
                        Return True
                    Case MsgBoxResult.Cancel
                        Return False
                    Case MsgBoxResult.No
                        FormDataChanged = False
                        Return True
                End Select
            Case Else
                Return True
        End Select
    End Function
    Private Sub AddChanges(ByVal Container As Control)
        Dim L As New List(Of Control)
        ' The scan always starts at Me with key "*", which matches every named control at any
        ' depth, whatever Container is passed.
        Me.GetControl(Me, "*", L)
        Dim eCheck As EventHandler = AddressOf ChangesMade

        For Each ctll As Control In L
            If TypeOf ctll Is TextBox Then
                AddHandler CType(ctll, TextBox).TextChanged, eCheck
            End If
            If TypeOf ctll Is MaskedTextBox Then
                AddHandler CType(ctll, MaskedTextBox).TextChanged, eCheck
            End If
            If TypeOf ctll Is ComboBox Then
                AddHandler CType(ctll, ComboBox).SelectedValueChanged, eCheck
            End If
            If TypeOf ctll Is RichTextBox Then
                AddHandler CType(ctll, RichTextBox).TextChanged, eCheck
            End If
            If TypeOf ctll Is CheckBox Then
                ' cboxNurAktive is left unwired, so toggling it never marks the form as changed.
                If ctll.Name <> "cboxNurAktive" Then AddHandler CType(ctll, CheckBox).CheckedChanged, eCheck
            End If
            If TypeOf ctll Is CheckedListBox Then
                ' ItemCheck has its own argument type, so it needs a separate handler rather than
                ' eCheck.
                AddHandler CType(ctll, CheckedListBox).ItemCheck, AddressOf ChecketListBoxChange
            End If
            If TypeOf ctll Is DateTimePicker Then
                AddHandler CType(ctll, DateTimePicker).ValueChanged, eCheck
            End If
        Next
    End Sub
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As EventArgs)

        ' The handler compares names late-bound and upper-cased, so these description boxes never
        ' mark the form dirty, in any letter case.
        If UCase(sender.name) = "TXTFINDINGBEZEICHNUNG" Or UCase(sender.NAME) = "TXTFINDINGBESCHREIBUNG" Then Exit Sub
        If UCase(sender.name) = "TXTMASSNAHMEBEZEICHNUNG" Or UCase(sender.NAME) = "TXTMASSNAHMEBESCHREIBUNG" Then Exit Sub

        FormDataChanged = True
        Dim typ As Type
        typ = sender.GetType
        If typ.Name = "MaskedTextBox" Then
            Dim ctl_mask As MaskedTextBox = sender
            ' A masked field showing 01.01.1900 is replaced with the empty mask pattern.
            If ctl_mask.Text = "01.01.1900" Then
                ctl_mask.Text = "  .  .    "
            End If
        End If

    End Sub
    Private Sub ChecketListBoxChange(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        FormDataChanged = True
    End Sub
    Private Sub generalhandler()
        FormDataChanged = True
    End Sub
    ''' <summary>
    ''' Matching ignores case: "*nr" matches names ending in "nr", "txt*" matches names starting
    ''' with "txt", and any other key must equal the whole name. Unnamed controls are still searched
    ''' into but never collected. The result is True whenever L holds any entry, including entries
    ''' already in L before the call.
    ''' </summary>
    Private Function GetControl(BaseControl As Control, Key As String, ByRef L As List(Of Control), Optional ReturnAtFirstElement As Boolean = False) As Boolean

        '---------------------------------------------------------------------------------------------
        'This Function return a Control represented by Key in a given Container
        'These Function work recursively!
        '
        'BaseControl: Current Control Container
        'Key: Variable length, code-wildcard *
        '---------------------------------------------------------------------------------------------
        Dim bln As Boolean
        Dim breaK_L As Boolean = False

        If L Is Nothing Then L = New List(Of Control)

        If Key IsNot Nothing Then
            Key = Key.ToLower
        End If

        If BaseControl.HasChildren Then
            For Each ctl As Control In BaseControl.Controls
                bln = False

                If Key Is Nothing Then
                    bln = True

                ElseIf ctl.Name.Length >= Key.Length Then
                    Key = Key.ToLower
                    If Key.StartsWith("*") Then
                        ' Example: key "*nr" and name "txtMassnahmeNr" give Substring(1) = "nr"
                        ' and the last 2 characters "nr", so the control matches. With key "*"
                        ' both sides are empty, so every named control matches.
                        If Key.Substring(1) = ctl.Name.ToLower.Substring((ctl.Name.Length - (Key.Length - 1)), Key.Length - 1) Then bln = True
                    ElseIf Key.EndsWith("*") Then
                        If Key.Substring(0, Key.Length - 1) = ctl.Name.ToLower.Substring(0, Key.Length - 1) Then bln = True
                    Else
                        If Key = ctl.Name.ToLower Then bln = True
                    End If
                End If


                If bln Then
                    L.Add(ctl)
                    ' After a match, later siblings are still tested but no longer searched into,
                    ' and the recursive call does not pass ReturnAtFirstElement.
                    If ReturnAtFirstElement Then breaK_L = True
                End If

                If Not breaK_L Then
                    Me.GetControl(ctl, Key, L)
                End If
            Next
        End If
        If L.Count - 1 > -1 Then
            Return True
        Else
            Return False
        End If

    End Function
    Private Sub MassnahmeDetailBearbeitung_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Call massnahme.Get_Data(Massnahmenr)
        ' The record becomes read-only for anyone other than the current responsible employee.
        If massnahme.iAktueller_Verantwortlicher.Value <> Globals.clsmitarbeiter.iMitarbeiternr.Value Then IsReadonly = True

        Call Refresh_Details()
        ' The status combo box is filled from the record's current status number.
        Call status.Get_Mögliche_Status(massnahme.iStatusNr, cbboxStatus)

        ' Handlers are wired after the fields are filled, so the initial load does not mark the
        ' form as changed.
        Call AddChanges(Me)

        If IsReadonly() Then
            Call sec.Set_Form_Readonly(Me)

            ' In read-only mode the document control also loses its toolbar.
            DokumenteAllgemein.Show_Toolbar = False
        End If

        ' The document control is bound to this Massnahme number and the logged-in employee, and
        ' its list is loaded afterwards.
        DokumenteAllgemein.ConnectionString = Globals.sConnectionString
        DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Massnahme
        DokumenteAllgemein.ThemaNr = Massnahmenr
        DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value
        DokumenteAllgemein.Refresh_Dokumente()

    End Sub
    ''' <summary>
    ''' Retrieve Master Data and writes to form fields
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Refresh_Details()
        txtBeschreibung.Text = massnahme.sMassnahmeResultat.Value

        DokumenteAllgemein.Refresh_Dokumente()

    End Sub
    ''' <summary>
    ''' Write data in master file and details
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        Save_Data()
    End Sub
    ''' <summary>
    ''' Write data in master file and details
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Save_Data()
        ' The text is saved first, then the record is reloaded, so the status check below sees the
        ' stored value.
        massnahme.sMassnahmeResultat = txtBeschreibung.Text

        Call massnahme.Save_Data()

        Call massnahme.Get_Data(Massnahmenr)

        '2 = In Bearbeitung
        If massnahme.iStatusNr.Value <> 2 Then
            ' A record not yet at status 2 is moved to 2, assigned to the saving employee and
            ' saved a second time.
            massnahme.iStatusNr = 2
            massnahme.iAktueller_Verantwortlicher = Globals.clsmitarbeiter.iMitarbeiternr.Value
            Call massnahme.Save_Data()
        End If


        FormDataChanged = False
        ' The save is reported with the same Handler and number that the close notification uses.
        evh.PruefplanResultat_Save(Handler, Massnahmenr)

    End Sub
    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click, BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub NeuAnmeldenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuAnmeldenToolStripMenuItem.Click
        ' This assumes the MDI parent is frmMain and reuses its re-login menu action.
        CType(MdiParent, frmMain).NeuAnmeldenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnPruefungabgeschlossen_Click(sender As Object, e As EventArgs) Handles btnPruefungabgeschlossen.Click
        If MsgBox("Haben Sie die Prüfung abgeschlossen und das Resultat festgehlaten?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            ' The record is reloaded so only the current text is written over the stored state.
            Call massnahme.Get_Data(Massnahmenr)
            massnahme.sMassnahmeResultat = txtBeschreibung.Text
            ' während der Dauer der Prüfung ist entweder der verantwortliche in der Massnahme angemeldet oder ein Mitarbeiter, der prüft (aktueller verantwortlicher)
            ' das bedeuted: Mitarbeiter trägt die prüfung ein
            '------------------------------------------------------------------------------------------------------------------------------------------------    

            massnahme.iStatusNr = 8 '8 = Resultat in Arbeit
            ' Status 8 is saved first, so the record passes through that status before it is set
            ' to 3 below.
            Call massnahme.Save_Data()

            'der verantwortliche muss jetzt noch auf sich selber wechseln
            ' wenn die Mitarbeiter identisch sind, (verantwortlicher = aktueller verantwortlicher) ist der status = zur Prüfung(3). Das bedeutet, dass der verantwortliche der prüfmitarbeiter ist und gleichzeitig das prüfende war.
            '---------------------------------------------------------------------------------------------------------------------------------------------------------
            If massnahme.iVerantwortlichNr.Value = massnahme.iAktueller_Verantwortlicher.Value Then
                massnahme.iStatusNr = 3 'Zur Prüfung
            Else
                massnahme.iAktueller_Verantwortlicher = massnahme.iVerantwortlichNr.Value
                massnahme.iStatusNr = 3
            End If
            Call massnahme.Save_Data()

            ' The flag is cleared before Close, so FormularClosing does not ask about unsaved
            ' changes.
            FormDataChanged = False
            Me.Close()
        End If
    End Sub


End Class
