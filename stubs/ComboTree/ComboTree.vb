' Stand-in for the combo-tree component's node types (ComboTreeNode, ComboTreeNodeCollection), which
' the code uses unqualified; they live in the global namespace.

Public Class ComboTreeNode
    Public Property Text As String = ""
    Public Property Tag As Object
    Public Property ImageIndex As Integer = -1
    Public ReadOnly Property Nodes As New ComboTreeNodeCollection
End Class

Public Class ComboTreeNodeCollection
    Inherits System.Collections.ObjectModel.Collection(Of ComboTreeNode)
End Class
