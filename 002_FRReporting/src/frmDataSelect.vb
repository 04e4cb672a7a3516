' Lookup dialog that lists rows in a grid and returns the first column of a double-clicked row
' through SelectedValue, closing with DialogResult.OK. MouseDown first moves the grid's current
' row to the row under the pointer, so the double-click reads that row.
Imports C1.Win.C1TrueDBGrid
Public Class frmDataSelect
    Private m_selectedvalue As String

    Public Property SelectedValue As String
        Get
            Return m_selectedvalue
        End Get
        Set(value As String)
            m_selectedvalue = value
        End Set
    End Property

    Private Sub frmDataSelect_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Zero width hides the first column on screen, yet its value stays readable for
        ' SelectedValue.
        Me.C1Daten.Splits(0).DisplayColumns(0).Width = 0
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub C1Daten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Daten.DoubleClick
        Me.SelectedValue = C1Daten.Columns(0).Value
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub C1Beziehungen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Daten.MouseDown
        C1Daten.Bookmark = C1Daten.RowContaining(e.Y)
    End Sub


End Class
