' Declares frmISI as a designer-generated Windows Forms form holding a components container.
Imports DevComponents.AdvTree

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmISI
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

#Region "Members"

#End Region

End Class
