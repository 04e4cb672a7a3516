''' <summary>
''' Displays a PDF in an embedded browser and closes when the toolbar quit button is clicked.
''' </summary>
Public Class frmFindingHilfe

    Private Sub frmFindingHilfe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The PDF is looked up next to the executable, in the application's startup folder.
        WebBrowser1.Navigate(Application.StartupPath & "\findinghelp.pdf")
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub
End Class
