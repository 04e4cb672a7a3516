Imports C1.Win.C1TrueDBGrid
Imports DevComponents.AdvTree
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Runtime.InteropServices.Guid("B7BE2DB2-11FB-4D05-A213-6416AD82BE79")> _
Partial Public Class frmPruefschrittUebersicht
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

#Region "Membervariablen"
#End Region

End Class
