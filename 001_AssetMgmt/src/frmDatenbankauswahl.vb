''' <summary>
''' Dialog that closes when the button is clicked, a list entry is double-clicked or Enter is
''' pressed in the list; it sets no result value here, so whatever was chosen remains only as the
''' list's selection.
''' </summary>
Public Class frmDatenbankauswahl


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmDatenbankauswahl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ListBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        Me.Close()
    End Sub

    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown

        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If

    End Sub

End Class
