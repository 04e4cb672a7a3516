' Builds a category hierarchy from the result of the stored procedure sp_get_finma_struktur and
' shows it either in an AdvTree or in a tree of ComboTreeNode items, with text search over the
' loaded rows. Load_Treeview and Load_ComboboxTree both call Load_Treedata, which refills the
' shared treedata DataSet and imports its rows into treedata_for_search. They then copy the table
' into a DataSet with an id-to-Parentid relation and recurse from each row whose Parentid is 0.
' SearchNode puts the matching rows into the hidden Treesearch control. FindFirst, FindNextNode,
' FindPrevNode and FindLastNode move its selection and return the visible node with the same id,
' so Load_Treedata must have run before searching.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree
Imports System.Data.SqlClient

Public Class clsKategorieTree

    ''' <summary>
    ''' Holds only the result of the most recent Load_Treedata call, because that call clears its
    ''' tables first.
    ''' </summary>
    Dim treedata As New DataSet
    Dim TreeaufbauSuche As Boolean = False 'Treeaufbau für Suche
    Dim TreeaufbauNr As Integer = 0
    Dim FoundNode As Integer = 0
    Dim Searchstring As String = ""
    'für Suche im Tree
    Public Treesearch As New DevComponents.AdvTree.AdvTree()

    ''' <summary>lädt den Baum</summary>
    ''' <param name="Tree">Übergebenes Tree Control</param>
    Public Sub Load_Treeview(ByRef Tree As DevComponents.AdvTree.AdvTree)
        Tree.Nodes.Clear()
        TreeaufbauNr = -1

        ' An empty string is passed as the @Root parameter of the stored procedure.
        Load_Treedata("")
        If treedata IsNot Nothing Then
            'DataSet für Tree!
            Dim treedata1 = treedata.Tables(0).DefaultView
            Dim t As DataTable = treedata1.Table
            ' The table is copied because a DataTable can belong to only one DataSet, and the
            ' relation below must live in the DataSet that holds the table.
            Dim ds As New DataSet
            ds.Tables.Add(t.Copy())
            ' With id as the parent column and Parentid as the child column, GetChildRows on a row
            ' returns the rows whose Parentid equals its id.
            If Not ds.Relations.Contains("SelfRefenceRelation") Then ds.Relations.Add("SelfRefenceRelation", ds.Tables(0).Columns("id"), ds.Tables(0).Columns("Parentid"))
            t.Dispose()
            t = Nothing
            LoadTreeView(ds, Tree)
            ds.Dispose()
            ds = Nothing
            Tree.ExpandAll()
        End If
    End Sub
    ''' <summary>
    ''' The function result is set to Nothing and not assigned again, so callers read the data from
    ''' treedata and treedata_for_search instead.
    ''' </summary>
    Public Function Load_Treedata(ByVal datatype As String) As DataTable
        treedata.Tables.Clear()
        Load_Treedata = Nothing

        Dim cmdLoadTree As New SqlCommand
        Dim myConnection As New SqlConnection
        Dim da As New SqlDataAdapter("", myConnection)

        cmdLoadTree.CommandText = "sp_get_finma_struktur"
        cmdLoadTree.Parameters.Add("@Root", SqlDbType.VarChar)
        cmdLoadTree.Parameters(0).Value = datatype

        cmdLoadTree.CommandType = CommandType.StoredProcedure
        cmdLoadTree.Connection = myConnection

        Try
            myConnection.ConnectionString = sConnectionString
            myConnection.Open()

            da.SelectCommand = cmdLoadTree
            ' Because the tables were cleared above, the filled "Tree" table is always Tables(0).
            da.Fill(treedata, "Tree")
            ' The columns of treedata_for_search are built only once, on the first fill, and
            ' follow the names and order of the procedure's result columns. Errors from
            ' Columns.Add are swallowed, so a column name that is already present is skipped.
            If treedata_for_search.Rows.Count < 1 Then
                'Struktur für Treedata_for_Search erstellen
                For Each column_old As DataColumn In treedata.Tables(0).Columns
                    If column_old.ColumnName = "ErweiterteSuche" Then
                        Dim column As New DataColumn()
                        column.ColumnName = "ErweiterteSuche"
                        column.DataType = System.Type.GetType("System.String")
                        ' The blank default gives ErweiterteSuche a string value in rows created
                        ' with NewRow, such as those from GetAllNodes, so the InStr test in
                        ' SearchNode has text to search.
                        column.DefaultValue = "                                                                                                                          "
                        Try
                            treedata_for_search.Columns.Add(column)
                        Catch
                        End Try
                    Else
                        Try
                            treedata_for_search.Columns.Add(column_old.ColumnName)
                        Catch
                        End Try
                    End If
                Next
            End If
            ' ImportRow copies the values by column name, and rows are appended on each load.
            For Each dr As DataRow In treedata.Tables(0).Rows
                treedata_for_search.ImportRow(dr)
            Next


        Catch ex As System.Exception
            ' Throw without an argument rethrows and keeps the stack trace, and the Finally block
            ' still closes the connection.
            Throw

        Finally
            myConnection.Close()
            da.Dispose()
            cmdLoadTree.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Walks every root and its subtree depth first, adding one row per node to
    ''' treedata_for_search. The returned list is passed along but nothing is ever added to it.
    ''' </summary>
    Protected Function GetAllNodes(treestruktur As DevComponents.AdvTree.AdvTree) As List(Of System.Windows.Forms.TreeNode)
        GetAllNodes = New List(Of System.Windows.Forms.TreeNode)
        ' for each root node we call the recursive method GetAllNodes
        For i As Integer = 0 To treestruktur.Nodes.Count - 1
            GetAllNodes(treestruktur.Nodes(i), GetAllNodes)
        Next i
        Return GetAllNodes
    End Function

    Protected Sub GetAllNodes(subRoot As DevComponents.AdvTree.Node, allNodes As List(Of System.Windows.Forms.TreeNode))
        If subRoot Is Nothing Then Exit Sub

        ' Values are set by column position, so positions 0 to 3 must be id, parent id, text and
        ' image index in the procedure's column order.
        Dim newRow As DataRow = treedata_for_search.NewRow()
        newRow(0) = subRoot.Tag
        Try
            ' A root node has no Parent, so reading .Tag throws and the parent id becomes 0, which
            ' is the value LoadTreeView treats as a root.
            newRow(1) = subRoot.Parent.Tag
        Catch ex As Exception
            newRow(1) = 0
        End Try
        newRow(2) = subRoot.Text
        newRow(3) = subRoot.ImageIndex
        treedata_for_search.Rows.Add(newRow)

        ' but call GetAllNodes if you have subnodes
        For i As Integer = 0 To subRoot.Nodes.Count - 1
            GetAllNodes(subRoot.Nodes(i), allNodes)
        Next i
    End Sub
    Private Sub LoadTreeView(ByVal oDS As DataSet, ByRef oTreeview As DevComponents.AdvTree.AdvTree)
        Dim drow As DataRow

        ' Only rows with Parentid 0 start a branch, and rows with a null Parentid are skipped. A
        ' row appears in the tree only if its Parentid chain reaches a root row.
        For Each drow In oDS.Tables(0).Rows
            If Not drow.IsNull("Parentid") Then
                ' The comparison is late-bound on an Object, so a numeric 0 in any integer column
                ' type matches.
                If drow("Parentid") = 0 Then
                    Dim rootnode As New DevComponents.AdvTree.Node()
                    rootnode.Text = Trim(drow("Bezeichnung").ToString())

                    Try
                    Catch : End Try

                    ' The Tag holds the id as a string. FindNode compares it with an Integer, so
                    ' the Tag "17" equals the search value 17 after conversion.
                    rootnode.Tag = drow("id").ToString()
                    rootnode.ImageIndex = drow("ImageIndex")
                    oTreeview.Nodes.Add(rootnode)
                    RecursivelyLoadTree(drow, rootnode)
                End If
            End If
        Next
        oDS.Dispose()
        oDS = Nothing
    End Sub

    Private Sub RecursivelyLoadTree(ByVal oDataRow As DataRow, ByRef oNode As DevComponents.AdvTree.Node)
        Dim drowChild As DataRow
        ' Recursion depth equals the depth of the hierarchy, and children keep the order of the
        ' rows in the table.
        For Each drowChild In oDataRow.GetChildRows("SelfRefenceRelation")
            Dim nodeChild As New DevComponents.AdvTree.Node()
            nodeChild.Text = Trim(drowChild("Bezeichnung").ToString())
            nodeChild.Tag = drowChild("id").ToString()
            nodeChild.ImageIndex = drowChild("ImageIndex")
            oNode.Nodes.Add(nodeChild)
            RecursivelyLoadTree(drowChild, nodeChild)
        Next
    End Sub
    ''' <summary>
    ''' Searches depth first in pre-order, checking a node before its subtree, and returns the first
    ''' node whose Tag equals SearchVal, or Nothing.
    ''' </summary>
    Public Function FindNode(ByVal _nodeCollection As DevComponents.AdvTree.NodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As DevComponents.AdvTree.Node
        For Each n As DevComponents.AdvTree.Node In _nodeCollection
            If n.Tag = SearchVal Then
                Return n
            End If
            Dim node2 As DevComponents.AdvTree.Node = FindNode(n.Nodes, SearchVal, SearchString)
            If Not (node2 Is Nothing) Then
                Return node2
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Clears the search position and the list of matches.
    ''' </summary>
    Public Function Init_Search()
        FoundNode = 0
        Searchstring = ""
        Me.Treesearch.Nodes.Clear()
    End Function
    ''' <summary>
    ''' Collects every row whose Bezeichnung or ErweiterteSuche contains the search text, ignoring
    ''' case. For example, "pum" matches "Pumpe". An empty search text makes InStr return 1, so
    ''' every row matches.
    ''' </summary>
    Public Function SearchNode(ByRef tree As DevComponents.AdvTree.AdvTree, ByVal SearchString As String) As DevComponents.AdvTree.Node
        Treesearch.Nodes.Clear()
        For Each row As DataRow In treedata_for_search.Rows
            If InStr(UCase(row("Bezeichnung")), UCase(SearchString)) > 0 Or InStr(UCase(row("ErweiterteSuche")), UCase(SearchString)) > 0 Then
                Dim newnode As New DevComponents.AdvTree.Node
                newnode.Text = row("Bezeichnung")
                newnode.Tag = row("id")
                ' Matches are added as top-level nodes in the order of the rows, so sibling order
                ' is the order used by Next and Prev.
                Treesearch.Nodes.Add(newnode)
            End If
        Next
        Return FindFirst(tree)
    End Function
    Public Function FindFirst(ByRef Tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' If there are no matches, SelectedNode is not set here. Reading its Tag can then
            ' throw, the exception is swallowed, and the function returns Nothing.
            If Treesearch.Nodes.Count > 0 Then Treesearch.SelectedNode = Treesearch.Nodes(0)
            Return FindNode(Tree.Nodes, Treesearch.SelectedNode.Tag, "")
        Catch

        End Try
    End Function
    Public Function FindNextNode(ByRef tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' NextNode is the next sibling. Moving past the last match gives Nothing and wraps to
            ' the first match.
            Me.Treesearch.SelectedNode = Me.Treesearch.SelectedNode.NextNode()
            If Me.Treesearch.SelectedNode Is Nothing Then
                Return FindFirst(tree)
            End If
            Return FindNode(tree.Nodes, Me.Treesearch.SelectedNode.Tag, "")
        Catch ex As Exception
        End Try
    End Function
    Public Function FindPrevNode(ByRef tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' Moving before the first match wraps to the last match.
            Me.Treesearch.SelectedNode = Me.Treesearch.SelectedNode.PrevNode()
            If Me.Treesearch.SelectedNode Is Nothing Then
                Return FindLastNode(tree)
            End If
            Return FindNode(tree.Nodes, Me.Treesearch.SelectedNode.Tag, "")
        Catch ex As Exception
        End Try
    End Function
    Public Function FindLastNode(ByRef tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' With no matches the index is -1, so the lookup throws, the exception is swallowed,
            ' and the function returns Nothing.
            Me.Treesearch.SelectedNode = Me.Treesearch.Nodes((Me.Treesearch.Nodes.Count - 1))
            Return FindNode(tree.Nodes, Me.Treesearch.SelectedNode.Tag, "")
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' The tree is late-bound as Object, so Nodes.Clear, Nodes.Add and ExpandAll are resolved at
    ''' run time and the control must provide them.
    ''' </summary>
    Public Sub Load_ComboboxTree(ByRef tree As Object)
        tree.Nodes.Clear()
        TreeaufbauNr = -1

        Load_Treedata("")
        If treedata IsNot Nothing Then
            'DataSet für Tree!
            Dim treedata1 = treedata.Tables(0).DefaultView
            Dim t As DataTable = treedata1.Table
            Dim ds As New DataSet
            ds.Tables.Add(t.Copy())
            If Not ds.Relations.Contains("SelfRefenceRelation") Then ds.Relations.Add("SelfRefenceRelation", ds.Tables(0).Columns("id"), ds.Tables(0).Columns("Parentid"))
            t.Dispose()
            t = Nothing
            LoadTreeView1(ds, tree)
            ds.Dispose()
            ds = Nothing
            tree.ExpandAll()
        End If
    End Sub
    ''' <summary>
    ''' Builds the same structure as LoadTreeView, but with ComboTreeNode items.
    ''' </summary>
    Private Sub LoadTreeView1(ByVal oDS As DataSet, ByRef oTreeview As Object)
        Dim drow As DataRow

        For Each drow In oDS.Tables(0).Rows
            If Not drow.IsNull("Parentid") Then
                If drow("Parentid") = 0 Then
                    Dim rootnode As New ComboTreeNode()
                    rootnode.Text = Trim(drow("Bezeichnung").ToString())
                    Try
                    Catch : End Try
                    rootnode.Tag = drow("id").ToString()
                    rootnode.ImageIndex = drow("ImageIndex")
                    oTreeview.Nodes.Add(rootnode)
                    RecursivelyLoadTree1(drow, rootnode)
                End If
            End If
        Next
        oDS.Dispose()
        oDS = Nothing
    End Sub

    Private Sub RecursivelyLoadTree1(ByVal oDataRow As DataRow, ByRef oNode As ComboTreeNode)
        Dim drowChild As DataRow
        For Each drowChild In oDataRow.GetChildRows("SelfRefenceRelation")
            Dim nodeChild As New ComboTreeNode()
            nodeChild.Text = Trim(drowChild("Bezeichnung").ToString())
            nodeChild.Tag = drowChild("id").ToString()
            nodeChild.ImageIndex = drowChild("ImageIndex")
            oNode.Nodes.Add(nodeChild)
            RecursivelyLoadTree1(drowChild, nodeChild)
        Next
    End Sub
    ''' <summary>
    ''' Works the same way as FindNode, but over a ComboTreeNodeCollection. The string Tag is
    ''' compared numerically with SearchVal.
    ''' </summary>
    Public Function ComboboxTree_FindNode(ByVal _nodeCollection As ComboTreeNodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As ComboTreeNode
        For Each n As ComboTreeNode In _nodeCollection
            If n.Tag = SearchVal Then
                Return n
            End If
            Dim node2 As ComboTreeNode = ComboboxTree_FindNode(n.Nodes, SearchVal, SearchString)
            If Not (node2 Is Nothing) Then
                Return node2
            End If
        Next
        Return Nothing
    End Function
End Class
