''' <summary>
''' Meldungsdialog hinter Utils.MyMessage.ShowMyDialog, das Knöpfe und Bild wählt und den Text
''' setzt. Jeder Knopf schliesst mit seinem DialogResult (im Designer gesetzt).
''' </summary>
Public Class frmMsgBox
End Class
