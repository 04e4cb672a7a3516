''' <summary>
''' Lets the user pick an employee from a combo box and returns the choice through Mitarbeiternr and
''' DialogResult. Loading borrows the shared Globals.conn, fills the list from
''' SelectAllwithFullname, then closes the connection.
''' </summary>
Public Class frmLogin

    Private m_mitarbeiternr As Integer
    Private tmp_madaten As New DataTable
    Private tmp_clsmitarbeiter As New DB.MyMitarbeiter
    Private conn As New DB.clsConnectionProvider

    ''' <summary>
    ''' Mitarbeiter
    ''' </summary>
    Public Property Mitarbeiternr() As Integer
        Get
            Return Me.m_mitarbeiternr
        End Get
        Set(ByVal value As Integer)
            Me.m_mitarbeiternr = value
        End Set
    End Property

    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Replaces the provider made by the field initializer, so the query runs on the shared
        ' connection.
        conn = Globals.conn

        tmp_clsmitarbeiter.cpMainConnectionProvider = conn
        conn.OpenConnection()
        tmp_madaten = tmp_clsmitarbeiter.SelectAllwithFullname
        Me.cbMitarbeiter.DataSource = Me.tmp_madaten
        ' The list shows Fullname while SelectedValue yields the Mitarbeiternr column, which the
        ' login button reads.
        Me.cbMitarbeiter.DisplayMember = "Fullname"
        Me.cbMitarbeiter.ValueMember = "Mitarbeiternr"
        conn.CloseConnection(True)
    End Sub

    Private Sub btnAnmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnmelden.Click
        ' With no selection SelectedValue is Nothing and CInt yields 0.
        Me.Mitarbeiternr = CInt(Me.cbMitarbeiter.SelectedValue)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbruch.Click
        ' -1 marks cancellation for callers that read Mitarbeiternr.
        Me.Mitarbeiternr = -1
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
