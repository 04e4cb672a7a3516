' Edits one measure record in a dialog. The caller sets Key (-1 for a new record),
' Pruefschrittresultatnr and IsReadonly before the form loads. On load, the form fills the
' responsibility combo box, copies a stored record into the controls unless Key is -1, and locks
' the form when IsReadonly is set. On save, it creates or reloads the record, copies every control
' back into it, writes it and reports OK through DialogResult.
Option Strict On
Option Explicit On

Imports System.Data.SqlTypes

Public Class frmMassnahme
    Dim Massnahme As New clsPruefschrittMassnahme
    Private m_key As Integer
    Private m_pruefschrittfinding_nr As Integer

    Private m_isReadonly As Boolean

    Private sec As New AssetMgmt.Utils.MySecurity
    Public Property Key() As Integer
        Get
            Return m_key
        End Get
        Set(ByVal Value As Integer)
            m_key = Value

        End Set
    End Property

    Public Property Pruefschrittresultatnr() As Integer
        Get
            Return m_pruefschrittfinding_nr
        End Get
        Set(ByVal Value As Integer)
            m_pruefschrittfinding_nr = Value

        End Set
    End Property

    Public Property IsReadonly As Boolean
        Get
            Return m_isReadonly
        End Get
        Set(ByVal Value As Boolean)
            m_isReadonly = Value

        End Set
    End Property

    Private Sub frmMassnahme_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The combo box is bound before SelectedValue is set below, so the stored responsibility
        ' number has a matching item to select.
        Me.cbboxVerantwortlich.DataSource = Massnahme.Verantwortung
        Me.cbboxVerantwortlich.DisplayMember = "Bezeichnung"
        Me.cbboxVerantwortlich.ValueMember = "Verantwortungnr"

        ' -1 marks a new record, which starts active while the other controls keep their defaults.
        If Key = -1 Then 'neuer Datensatz
            cbaktiv.Checked = True
        Else

            Massnahme.Get_Data(Key)

            Me.txtBeschreibung.Text = Massnahme.sBeschreibung.Value
            Me.txtBezeichnung.Text = Massnahme.sKurzbeschreibung.Value
            Me.cbaktiv.Checked = Massnahme.bAktiv.Value
            Me.dtTermin.Value = Massnahme.daTermin.Value
            Me.cbboxVerantwortlich.SelectedValue = Massnahme.iVerantwortungNr.Value
            Me.txtResultat.Text = Massnahme.sMassnahmeResultat.Value
        End If

        If IsReadonly Then

            sec.Set_Form_Readonly(Me)

        End If

    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Abort
        Me.Close()
    End Sub

    Private Sub btnAbbruch_Click(sender As Object, e As EventArgs) Handles btnAbbruch.Click
        ' When the form is shown with ShowDialog, setting DialogResult alone closes it.
        Me.DialogResult = Windows.Forms.DialogResult.Abort
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK

        If Key = -1 Then
            Massnahme.Add_New()
            ' Key now holds the new record's number, so the caller can read it after the dialog
            ' returns.
            Key = CInt(Massnahme.iPruefschrittmassnahmeNr)

        Else
            Massnahme.Get_Data(Key)
        End If

        Massnahme.sKurzbeschreibung = Me.txtBezeichnung.Text
        Massnahme.sBeschreibung = Me.txtBeschreibung.Text
        Massnahme.sMassnahmeResultat = Me.txtResultat.Text
        ' CShort throws an OverflowException for numbers outside -32768 to 32767.
        Massnahme.iPruefschrittfindingnr = CShort(m_pruefschrittfinding_nr)

        Massnahme.bAktiv = Me.cbaktiv.Checked
        Massnahme.daTermin = Me.dtTermin.Value
        Massnahme.iVerantwortungNr = CInt(cbboxVerantwortlich.SelectedValue)

        Massnahme.Save_Data()

        Me.Close()
    End Sub


End Class
