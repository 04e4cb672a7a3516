''' <summary>
''' Startbild, das frmMain während des Starts als MDI-Kind zeigt. Niemand schliesst es: es schliesst
''' sich nach Ablauf von Timer1 selbst.
''' </summary>
Public Class frmSplash

    Private Sub frmSplash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Versionsangaben wie in frmAbout.
        lblVersion.Text = "Version " & clsapplication.sVersion.Value
        lblversiondatum.Text = Versionsdatum
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        Close()
    End Sub
End Class
