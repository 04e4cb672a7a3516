' Stand-in for DevComponents AdvTree (DevComponents.AdvTree), built on the WinForms TreeView:
' nodes with Text, Tag, ImageIndex and child nodes, selection with AfterNodeSelect, NodeClick,
' expansion, and dragging nodes within the tree.
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.AdvTree

    Public Class AdvTree
        Inherits TreeView
        Implements ISupportInitialize

        ''' <summary>
        ''' Both events pass argument objects with no members, unlike DevComponents, whose arguments
        ''' name the node concerned; handlers here can only read SelectedNode.
        ''' </summary>
        Public Event AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs)
        Public Event NodeClick(sender As Object, e As TreeNodeMouseEventArgs)

        Private m_Auswahl As Node
        Private m_Lose, m_Intern As Boolean

        ''' <summary>
        ''' AllowExternalDrop, AllowUserToResizeColumns and LicenseKey are only stored: drops are
        ''' taken only from this same tree whatever AllowExternalDrop holds, whereas DevComponents
        ''' accepts outside drops when it is set.
        ''' </summary>
        Public Property AllowExternalDrop As Boolean
        Public Property AllowUserToResizeColumns As Boolean
        Public Property DragDropEnabled As Boolean = True
        Public Property DragDropNodeCopyEnabled As Boolean = True
        Public Property LicenseKey As String
        ''' <summary>
        ''' NodesConnector, NodeStyle, BackgroundStyle and Styles are only stored; the tree looks
        ''' like a plain WinForms TreeView, while DevComponents paints with them.
        ''' </summary>
        Public Property NodesConnector As NodeConnector
        Public Property NodeStyle As ElementStyle
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public ReadOnly Property Styles As New List(Of ElementStyle)

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                Return New NodeCollection(MyBase.Nodes, Me)
            End Get
        End Property

        ' A node that is not in this tree (kept from before the tree was reloaded, or one of another
        ' tree) selects the node of this tree with the same Tag; without one it is kept as it is.
        Public Shadows Property SelectedNode As Node
            Get
                If Not m_Lose AndAlso m_Auswahl IsNot Nothing AndAlso m_Auswahl.TreeView IsNot Me Then m_Auswahl = Nothing
                Return m_Auswahl
            End Get
            Set(value As Node)
                If value IsNot Nothing AndAlso value.TreeView IsNot Me Then value = If(Suchen(MyBase.Nodes, value.Tag), value)
                Dim alt As Node = SelectedNode
                m_Auswahl = value
                m_Lose = value IsNot Nothing AndAlso value.TreeView IsNot Me
                If Not m_Lose Then
                    m_Intern = True
                    MyBase.SelectedNode = value
                    m_Intern = False
                End If
                If alt IsNot value Then RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs)
            End Set
        End Property

        Private Function Suchen(liste As TreeNodeCollection, tag As Object) As Node
            For Each n As Node In liste
                If Equals(n.Tag, tag) Then Return n
                Dim t As Node = Suchen(n.Nodes.m_Liste, tag)
                If t IsNot Nothing Then Return t
            Next
            Return Nothing
        End Function

        Friend Sub AuswahlLoeschen()
            m_Auswahl = Nothing
            m_Lose = False
        End Sub

        Protected Overrides Sub OnAfterSelect(e As TreeViewEventArgs)
            MyBase.OnAfterSelect(e)
            If m_Intern OrElse e.Node Is m_Auswahl Then Return
            m_Auswahl = CType(e.Node, Node)
            m_Lose = False
            RaiseEvent AfterNodeSelect(Me, New AdvTreeNodeEventArgs)
        End Sub

        Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
            MyBase.OnNodeMouseClick(e)
            RaiseEvent NodeClick(Me, New TreeNodeMouseEventArgs)
        End Sub

        Protected Overrides Sub OnItemDrag(e As ItemDragEventArgs)
            MyBase.OnItemDrag(e)
            If DragDropEnabled Then DoDragDrop(e.Item, DragDropEffects.Move Or DragDropEffects.Copy)
        End Sub

        Private Function Gezogen(e As DragEventArgs) As Node
            Dim n As Node = TryCast(e.Data.GetData(GetType(Node)), Node)
            Return If(n IsNot Nothing AndAlso n.TreeView Is Me, n, Nothing)
        End Function

        Protected Overrides Sub OnDragOver(e As DragEventArgs)
            MyBase.OnDragOver(e)
            If Gezogen(e) IsNot Nothing Then e.Effect = If(DragDropNodeCopyEnabled AndAlso (e.KeyState And 8) <> 0, DragDropEffects.Copy, DragDropEffects.Move)
        End Sub

        ' A node dropped on another node becomes its last child; dropped on empty space, a root node.
        Protected Overrides Sub OnDragDrop(e As DragEventArgs)
            MyBase.OnDragDrop(e)
            Dim n As Node = Gezogen(e)
            If n Is Nothing Then Return
            Dim ziel As Node = CType(GetNodeAt(PointToClient(New Point(e.X, e.Y))), Node)
            Dim z As Node = ziel
            While z IsNot Nothing
                If z Is n Then Return
                z = z.Parent
            End While
            If DragDropNodeCopyEnabled AndAlso (e.KeyState And 8) <> 0 Then n = n.Kopie() Else n.Remove()
            If ziel Is Nothing Then Nodes.Add(n) Else ziel.Nodes.Add(n)
            SelectedNode = n
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Node
        Inherits TreeNode

        Public Shadows ReadOnly Property Nodes As NodeCollection
            Get
                Return New NodeCollection(MyBase.Nodes, Nothing)
            End Get
        End Property

        Public Shadows ReadOnly Property Parent As Node
            Get
                Return TryCast(MyBase.Parent, Node)
            End Get
        End Property

        Public Shadows ReadOnly Property NextNode As Node
            Get
                Return CType(MyBase.NextNode, Node)
            End Get
        End Property

        Public Shadows ReadOnly Property PrevNode As Node
            Get
                Return CType(MyBase.PrevNode, Node)
            End Get
        End Property

        ' The selected node shows its own image too.
        Public Shadows Property ImageIndex As Integer
            Get
                Return MyBase.ImageIndex
            End Get
            Set(value As Integer)
                MyBase.ImageIndex = value
                MyBase.SelectedImageIndex = value
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return IsExpanded
            End Get
            Set(value As Boolean)
                If value Then Expand() Else Collapse()
            End Set
        End Property

        ' Nothing to release: the node stays usable.
        Public Sub Dispose()
        End Sub

        Friend Function Kopie() As Node
            Dim n As New Node With {.Text = Text, .Tag = Tag, .Name = Name, .ImageIndex = ImageIndex}
            For Each k As Node In Nodes
                n.Nodes.Add(k.Kopie())
            Next
            Return n
        End Function
    End Class

    Public Class NodeCollection
        Implements IEnumerable(Of Node)

        Friend ReadOnly m_Liste As TreeNodeCollection
        Private ReadOnly m_Baum As AdvTree

        Friend Sub New(liste As TreeNodeCollection, baum As AdvTree)
            m_Liste = liste
            m_Baum = baum
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Node
            Get
                If index < 0 OrElse index >= m_Liste.Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
                Return CType(m_Liste(index), Node)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_Liste.Count
            End Get
        End Property

        ' A node that already belongs to a tree stays there; this collection gets a copy of it.
        Public Sub Add(n As Node)
            If n.TreeView IsNot Nothing OrElse n.Parent IsNot Nothing Then n = n.Kopie()
            m_Liste.Add(n)
        End Sub

        Public Sub AddRange(nodes As Node())
            For Each n As Node In nodes
                Add(n)
            Next
        End Sub

        Public Sub Clear()
            m_Liste.Clear()
            If m_Baum IsNot Nothing Then m_Baum.AuswahlLoeschen()
        End Sub

        ' Enumerates a snapshot, so nodes may be removed or changed while looping.
        Public Function GetEnumerator() As IEnumerator(Of Node) Implements IEnumerable(Of Node).GetEnumerator
            Return m_Liste.Cast(Of Node)().ToList().GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class NodeConnector
        Public Property LineColor As Color
    End Class

    Public Class AdvTreeNodeEventArgs
        Inherits EventArgs
    End Class

    Public Class TreeNodeMouseEventArgs
        Inherits EventArgs
    End Class

End Namespace
