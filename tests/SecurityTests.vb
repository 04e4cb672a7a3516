' Formular-Sicherheit (AssetMgmt.Utils.MySecurity) mit den Rechten aus database/07_security_seed.sql:
' Rolle 2 "Benutzer" blendet auf frmVorgabe ToolStripStruktur aus und sperrt "Eintrag bearbeiten".
Public Class SecurityTests

    Private Function Vorgabe() As Form
        Dim ctx As New ContextMenuStrip With {.Name = "CtxMenuTree"}
        ctx.Items.Add(New ToolStripMenuItem("Eintrag bearbeiten") With {.Name = "EintragBearbeitenToolStripMenuItem"})
        Dim f As New Form With {.Name = "frmVorgabe", .ShowInTaskbar = False}
        f.Controls.Add(New TreeView With {.Name = "TreeVorgabe", .ContextMenuStrip = ctx})
        f.Controls.Add(New ToolStrip With {.Name = "ToolStripStruktur"})
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Set_Form_Security_wendet_Rollenrechte_an()
        ' Mitarbeiter 2 hat nur Rolle 2, Mitarbeiter 1 auch Rolle 1 (Administrator, ohne Einschränkung);
        ' ein neuer Aufruf auf demselben Formular (Neu anmelden) wendet die Rechte des neuen Mitarbeiters an
        Using f = Vorgabe()
            Dim sec As New AssetMgmt.Utils.MySecurity
            For Each nr In {2, 1}
                AssetMgmt.Globals.clsmitarbeiter.iMitarbeiternr = nr
                sec.Set_Form_Security(f)
                Assert.Equal(nr = 1, f.Controls("ToolStripStruktur").Visible)
                Assert.Equal(nr = 1, f.Controls("TreeVorgabe").ContextMenuStrip.Items(0).Enabled)
            Next
        End Using
    End Sub
End Class
