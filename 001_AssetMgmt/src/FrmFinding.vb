' A dialog for creating or editing a single finding record through one clsFinding instance. Load
' binds three lookup combo boxes and then either defaults to an active new entry (key -1) or fills
' the controls from the stored record. Read-only mode locks the controls through MySecurity and
' hides both buttons. Saving copies the control values into the instance and stores it. Key,
' Pruefschrittresultatnr and ISReadOnly must be set before the form loads.
Imports AssetMgmt.Utils

Public Class FrmFinding

    Dim Finding As New clsFinding
    ''' <summary>
    ''' A value of -1 means a new record; after that record is saved, it holds the number that
    ''' Add_New assigned.
    ''' </summary>
    Dim m_key As Integer

    Property Key() As Integer
        Get
            Return m_key
        End Get
        Set(ByVal value As Integer)
            m_key = value
        End Set
    End Property

    Dim m_pruefschrittresultatnr As Integer
    ''' <summary>
    ''' This value is written into the finding on every save through CShort, so a value outside the
    ''' Short range raises an overflow there.
    ''' </summary>
    Property Pruefschrittresultatnr() As Integer
        Get
            Return m_pruefschrittresultatnr
        End Get
        Set(ByVal value As Integer)
            m_pruefschrittresultatnr = value
        End Set
    End Property
    Dim m_isreadonly As Boolean
    Dim sec As New MySecurity 'sicherheitscheck
    Property ISReadOnly() As Boolean
        Get

            Return m_isreadonly
        End Get
        Set(ByVal value As Boolean)

            m_isreadonly = value
        End Set
    End Property

    Private Sub FrmFinding_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.cbboxkritikalitaet.DataSource = Finding.Kritikalitaet
        Me.cbboxkritikalitaet.DisplayMember = "Bezeichnung"
        Me.cbboxkritikalitaet.ValueMember = "kritikalitaetnr"

        Me.cbboxauswirkung.DataSource = Finding.auswirkung
        Me.cbboxauswirkung.DisplayMember = "Bezeichnung"
        Me.cbboxauswirkung.ValueMember = "Auswirkungnr"

        Me.cbboxWichtigkeit.DataSource = Finding.Wichtigkeit
        Me.cbboxWichtigkeit.DisplayMember = "Bezeichnung"
        Me.cbboxWichtigkeit.ValueMember = "WichtigkeitNr"

        If m_key = -1 Then
            Me.cbaktiv.Checked = True
        Else
            Finding.Get_Data(m_key)
            Me.txtBeschreibung.Text = Finding.sBeschreibung.Value
            Me.txtBezeichnung.Text = Finding.sBezeichnung.Value
            Me.cbaktiv.Checked = Finding.bAktiv.Value

            ' These run after DataSource and ValueMember are set, so each number is matched
            ' against the lookup's number column.
            Me.cbboxkritikalitaet.SelectedValue = Finding.iKritikalitaetnr.Value
            Me.cbboxWichtigkeit.SelectedValue = Finding.iWichtigkeitnr.Value
            Me.cbboxauswirkung.SelectedValue = Finding.iAuswirkungnr.Value

        End If
        If ISReadOnly Then
            Me.sec.Set_Form_Readonly(Me) 'set readonly
            Me.btnAbbruch.Visible = False
            Me.btnSave.Visible = False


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
        DialogResult = Windows.Forms.DialogResult.OK

        If Key = -1 Then 'neu
            Finding.Add_New()
            Key = Finding.iPruefschrittfindingNr

        Else
            ' The stored record is reloaded first, so the edited fields are written over current
            ' data.
            Finding.Get_Data(Key)
        End If
        Finding.sBezeichnung = Me.txtBezeichnung.Text
        Finding.sBeschreibung = Me.txtBeschreibung.Text
        Finding.iPruefschrittresultatnr = CShort(Pruefschrittresultatnr)
        Finding.bAktiv = Me.cbaktiv.Checked
        ' With no selection, SelectedValue is Nothing and CInt gives 0.
        Finding.iAuswirkungnr = CInt(Me.cbboxauswirkung.SelectedValue)
        Finding.iKritikalitaetnr = CInt(Me.cbboxkritikalitaet.SelectedValue)
        Finding.iWichtigkeitnr = CInt(Me.cbboxWichtigkeit.SelectedValue)


        Finding.Save_Data()


        Me.Close()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim frmhilfe As New frmFindingHilfe

        ' The help form is shown modeless, so this dialog stays usable alongside it.
        frmhilfe.Show()

    End Sub
End Class
