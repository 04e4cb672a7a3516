''' <summary>
''' On load, fills two labels with the version from clsapplication.sVersion and the Versionsdatum
''' value; the OK button closes the form.
''' </summary>
Public Class frmAbout

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & clsapplication.sVersion.Value
        lblversiondatum.Text = Versionsdatum
    End Sub
End Class
