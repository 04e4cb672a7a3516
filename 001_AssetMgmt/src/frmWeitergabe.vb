''' <summary>
''' A dialog for choosing who an assessment step is passed to, with a note; after ShowDialog returns
''' OK the caller reads cbboxmitarbeiter.SelectedValue and txtNotiz. The constructor used decides
''' the list. With a responsible number the combo lists responsibles keyed by verantwortungisinr and
''' is locked to that number. With AlsEmpfaenger True it lists employees and is locked to the given
''' one; otherwise the user picks freely.
''' </summary>
Public Class frmWeitergabe

    Dim Pruefschrittnr As Integer
    Dim clsNotiz As New clsPruefschrittNotiz
    Dim Mitarbeiter As New clsMitarbeiterDaten
    ''' <summary>
    ''' Zero in Verantwortlich or empfaenger means no preset, and frmWeitergabe_Load checks both
    ''' against zero.
    ''' </summary>
    Dim Verantwortlich As Integer = 0
    Dim empfaenger As Integer
    Public Sub New(Pruefschrittnr As Integer)
        MyBase.New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()


        Me.Pruefschrittnr = Pruefschrittnr

    End Sub
    Public Sub New(Pruefschrittnr As Integer, verantwortungnr As Integer)
        MyBase.New()
        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Me.Pruefschrittnr = Pruefschrittnr
        Verantwortlich = verantwortungnr
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Public Sub New(Pruefschrittnr As Integer, verantwortungnr As Integer, AlsEmpfaenger As Boolean)
        MyBase.New()
        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        Me.Pruefschrittnr = Pruefschrittnr
        If AlsEmpfaenger Then
            empfaenger = verantwortungnr
        End If
    End Sub
    Private Sub frmWeitergabe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cbboxmitarbeiter.DataSource = Mitarbeiter.Mitarbeiterdaten
        cbboxmitarbeiter.DisplayMember = "Bezeichnung"
        cbboxmitarbeiter.ValueMember = "Mitarbeiternr"
        ' A responsible preset replaces the employee list, so SelectedValue then holds a
        ' responsibility number rather than an employee number.
        If Not Verantwortlich = 0 Then
            cbboxmitarbeiter.DataSource = Nothing
            cbboxmitarbeiter.DataSource = Mitarbeiter.VerantwortlichISIdaten
            cbboxmitarbeiter.DisplayMember = "Bezeichnung"
            cbboxmitarbeiter.ValueMember = "verantwortungisinr"
            cbboxmitarbeiter.SelectedValue = Verantwortlich
            cbboxmitarbeiter.Enabled = False
        End If
        If Not empfaenger = 0 Then
            cbboxmitarbeiter.SelectedValue = empfaenger
            cbboxmitarbeiter.Enabled = False
        End If

    End Sub

    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click

        ' DialogResult is set before Close so the caller's check after ShowDialog sees OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnabbruch_Click(sender As Object, e As EventArgs) Handles btnabbruch.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
