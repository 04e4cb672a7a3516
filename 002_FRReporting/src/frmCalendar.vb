''' <summary>
''' Date-picking dialog: OK closes the form with DialogResult.OK, and Escape on either the calendar
''' or the form closes it with DialogResult.Cancel, so a ShowDialog caller can read the outcome.
''' </summary>
Public Class frmCalendar

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged

    End Sub

    Private Sub MonthCalendar1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MonthCalendar1.KeyDown
        ' The form's own KeyDown handler repeats this check, so Escape cancels whether the key
        ' reaches the calendar or the form.
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub frmCalendar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub

    Private Sub btnok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmCalendar_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
