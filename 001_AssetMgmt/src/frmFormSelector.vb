''' <summary>
''' Closes with DialogResult OK when an entry in ListForms is double-clicked, so the calling code
''' sees a confirmed choice.
''' </summary>
Public Class frmFormSelector

    Private Sub ListForms_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListForms.DoubleClick
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub frmFormSelector_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub




End Class
