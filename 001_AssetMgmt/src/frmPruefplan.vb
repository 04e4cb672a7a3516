''' <summary>
''' Form that, on load, passes its TreeStammdaten control to a new clsKategorieTree instance, and
''' closes itself from either the toolbar quit button or the Beenden menu item.
''' </summary>
Public Class frmPruefplan

    Private Sub frmFinmaStammdaten_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim tree As New clsKategorieTree
        tree.Load_Treeview(TreeStammdaten)
    End Sub


    Private Sub TreeStammdaten_Click(sender As Object, e As System.EventArgs) Handles TreeStammdaten.Click

    End Sub

    Private Sub TSBtnQuit_Click(sender As System.Object, e As System.EventArgs) Handles TSBtnQuit.Click

        'Schliessen des Fensters
        Me.Close()
    End Sub


    ''' <summary>
    ''' Does the same as TSBtnQuit_Click, so both exits close the form.
    ''' </summary>
    Private Sub BeendenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub


End Class
