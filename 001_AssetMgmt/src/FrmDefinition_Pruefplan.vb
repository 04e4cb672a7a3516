''' <summary>
''' Bearbeitet eine Zuordnung Definition - Plan. Die Aufrufer setzen Aktiv und Gueltig_Bis, zeigen den
''' Dialog und lesen beide danach; nur OK übernimmt die Eingaben, Abbrechen lässt die Werte unverändert.
''' </summary>
Public Class FrmDefinition_Pruefplan
    Public Property Aktiv As Boolean
    Public Property Gueltig_Bis As Date

    Private Sub FrmDefinition_Pruefplan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        chkAktiv.Checked = Aktiv
        dtpGueltigBis.Value = Gueltig_Bis
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Aktiv = chkAktiv.Checked
        Gueltig_Bis = dtpGueltigBis.Value.Date
    End Sub
End Class
