' Builds a hierarchy from the rows returned by the stored procedure sp_get_Isi_Struktur and shows
' it either in an AdvTree control or in a combo box tree, then supports searching it. Both loaders
' call Load_Treedata, which fills the treedata field and appends every fetched row to the shared
' Globals.treedata_for_search table. They then copy the fetched table, relate id to Parentid, add
' rows with Parentid 0 as roots and recurse through their child rows. SearchNode collects matching
' rows from the shared table as nodes of Treesearch, and the Find methods move through that list
' and locate the matching node in the visible tree by id, so SearchNode must run before any of
' them.
Imports System.Data.SqlClient
Imports DevComponents.AdvTree

Public Class IsiTree

    ''' <summary>
    ''' Holds only the latest result of Load_Treedata, because its tables are cleared on every call.
    ''' </summary>
    Dim treedata As New DataSet
    Dim TreeaufbauSuche As Boolean = False

    Dim TreeaufbauNr As Integer = 0
    Dim FoundNode As Integer = 0
    Dim Searchstring As String = ""

    ''' <summary>
    ''' Holds one node per search hit, in the row order of Globals.treedata_for_search. Its
    ''' SelectedNode is the cursor that FindFirst, FindNextNode, FindPrevNode and FindLastNode move.
    ''' </summary>
    Public Treesearch As New DevComponents.AdvTree.AdvTree

    Public Sub Load_Treeview(ByRef tree As DevComponents.AdvTree.AdvTree)
        'Neue Version auf DevComponents.AdvTree.Trees

        tree.Nodes.Clear()

        '' Daten laden
        TreeaufbauNr = -1

        ' The return value is not used; the rows arrive through the treedata field.
        Load_Treedata("")
        If Not treedata Is Nothing AndAlso treedata.Tables.Count > 0 Then
            Dim asView As DataView = treedata.Tables(0).DefaultView
            Dim dt As DataTable = asView.Table

            Dim dsas As New DataSet

            ' The relation is added to a copy in a separate DataSet, so treedata itself never
            ' carries it.
            dsas.Tables.Add(dt.Copy())
            If Not dsas.Relations.Contains("SelfRefenceRelation") Then
                ' Each row's children are the rows whose Parentid equals its id. The relation
                ' creates no constraints, so a Parentid without a matching id is allowed.
                dsas.Relations.Add("SelfRefenceRelation", dsas.Tables(0).Columns("id"), dsas.Tables(0).Columns("Parentid"), False)
            End If

            dt.Dispose()
            dt = Nothing

            ' LoadTreeView already disposes the DataSet it receives before the Dispose below runs.
            LoadTreeView(dsas, tree)
            dsas.Dispose()
            dsas = Nothing
            tree.ExpandAll()
        End If

    End Sub
    Public Function Load_Treedata(ByVal datatype As String) As DataTable
        treedata.Tables.Clear()
        Dim cmd As New SqlCommand
        Dim conn As New SqlConnection
        Dim dataadp As New SqlDataAdapter("", conn)

        cmd.CommandText = "sp_get_Isi_Struktur"
        cmd.Parameters.Add("@Root", SqlDbType.VarChar)
        cmd.Parameters(0).Value = datatype


        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = conn
        Try
            conn.ConnectionString = Globals.sConnectionString 'Mandantenfähig
            conn.Open()
            dataadp.SelectCommand = cmd
            ' Because the tables were cleared above, the filled "Tree" table is always Tables(0).
            dataadp.Fill(treedata, "Tree")
            ' Columns of the shared search table are copied by name only while it has no rows.
            ' Columns added by name alone get the String type, and a name that already exists
            ' throws and is skipped.
            If Globals.treedata_for_search.Rows.Count < 1 Then
                For Each thiscolumn As DataColumn In treedata.Tables(0).Columns
                    If thiscolumn.ColumnName = "ErweiterteSuche" Then
                        'fehlend anlegen
                        Dim newcolumn As New DataColumn
                        newcolumn.ColumnName = "ErweiterteSuche"
                        newcolumn.DataType = Type.GetType("System.String")
                        ' Rows made with NewRow that never set this column, such as those in
                        ' GetAllNodes, get this blank text instead of DBNull.
                        newcolumn.DefaultValue = "                                                                                                                          "
                        Try
                            Globals.treedata_for_search.Columns.Add(newcolumn)
                        Catch
                            'falls es bereits solch eine Spalte gibt, Fehler übergehen
                        End Try
                    Else
                        Try
                            Globals.treedata_for_search.Columns.Add(thiscolumn.ColumnName)
                        Catch
                            'falls es bereits solch eine Spalte gibt, Fehler übergehen
                        End Try
                    End If
                Next
            End If
            ' Nothing here clears the shared table, so each load appends the rows again, and
            ' SearchNode then reports every hit once per load.
            For Each thisrow As DataRow In treedata.Tables(0).Rows
                Globals.treedata_for_search.ImportRow(thisrow)
            Next
        Catch ex As Exception
        Finally
            ' Runs even when the fill fails. The exception is swallowed, so a failed load only
            ' shows up as an empty or missing table.
            conn.Close()
            dataadp.Dispose()
            cmd.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Walks each root and its descendants depth first, writing one row per node into
    ''' Globals.treedata_for_search. Nothing is added to the returned list, so it comes back empty.
    ''' </summary>
    Protected Function GetAllNodes(ByVal treestruktur As DevComponents.AdvTree.AdvTree) As List(Of TreeNode)
        Dim allNodes As List(Of TreeNode) = New List(Of TreeNode)()

        For i As Integer = 0 To treestruktur.Nodes.Count - 1
            GetAllNodes(treestruktur.Nodes(i), allNodes)
        Next

        Return allNodes
    End Function

    Protected Sub GetAllNodes(ByVal subRoot As DevComponents.AdvTree.Node, ByVal allNodes As List(Of TreeNode))
        If subRoot Is Nothing Then Return
        ' Columns are written by position, 0 to 3: tag, parent tag, text and image index. The
        ' shared table's first four columns must be in that order.
        Dim drow As DataRow = Globals.treedata_for_search.NewRow()
        drow.Item(0) = subRoot.Tag
        ' A root node has no Parent, so reading Parent.Tag throws and the catch stores 0. That
        ' matches the Parentid 0 that LoadTreeView treats as a root.
        Try
            drow.Item(1) = subRoot.Parent.Tag
        Catch
            drow.Item(1) = 0
        End Try

        drow.Item(2) = subRoot.Text
        drow.Item(3) = subRoot.ImageIndex
        Globals.treedata_for_search.Rows.Add(drow)
        For i As Integer = 0 To subRoot.Nodes.Count - 1
            GetAllNodes(subRoot.Nodes(i), allNodes)
        Next
    End Sub

    Private Sub LoadTreeView(ByVal oDS As DataSet, ByRef oTreeview As DevComponents.AdvTree.AdvTree)
        Dim oDataRow As DataRow
        For Each oDataRow In oDS.Tables(0).Rows
            ' A row with a null Parentid is neither a root nor anyone's child, so it never appears
            ' in the tree.
            If oDataRow.IsNull("Parentid") = True Then Continue For
            ' Only rows with Parentid 0 start a branch; every other row appears only through
            ' recursion under its parent. For example, rows (1,0), (2,1) and (3,7) with no id 7
            ' give node 1 with child 2, and row 3 is left out.
            If oDataRow.Item("Parentid") = 0 Then
                Dim oNode As New DevComponents.AdvTree.Node
                oNode.Text = Trim(oDataRow.Item("Bezeichnung").ToString())
                Try
                Catch
                End Try

                ' The id is stored as text. FindNode later compares this Tag with an Integer
                ' through implicit conversion.
                oNode.Tag = oDataRow.Item("id").ToString()
                oNode.ImageIndex = oDataRow.Item("ImageIndex")
                oTreeview.Nodes.Add(oNode)
                RecursivelyLoadTree(oDataRow, oNode)
            End If
        Next
        oDS.Dispose()
        oDS = Nothing
    End Sub

    Private Sub RecursivelyLoadTree(ByVal oDataRow As DataRow, ByRef oNode As DevComponents.AdvTree.Node)
        ' Uses the relation added by the caller, so this only works on a DataSet prepared by
        ' Load_Treeview.
        Dim oDataRows() As DataRow = oDataRow.GetChildRows("SelfRefenceRelation")
        Dim drTreenode As DataRow
        For Each drTreenode In oDataRows
            Dim oChildNode As New DevComponents.AdvTree.Node
            oChildNode.Text = Trim(drTreenode.Item("Bezeichnung").ToString())
            oChildNode.Tag = drTreenode.Item("id").ToString()
            oChildNode.ImageIndex = drTreenode.Item("ImageIndex")
            oNode.Nodes.Add(oChildNode)
            RecursivelyLoadTree(drTreenode, oChildNode)
        Next
    End Sub
    ''' <summary>
    ''' Searches depth first in pre-order and returns the first node whose Tag equals SearchVal, or
    ''' Nothing. SearchString is not read.
    ''' </summary>
    Public Function FindNode(_nodeCollection As DevComponents.AdvTree.NodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As DevComponents.AdvTree.Node
        For Each _node As DevComponents.AdvTree.Node In _nodeCollection
            If _node.Tag = SearchVal Then
                Return _node
            End If

            Dim ret As DevComponents.AdvTree.Node = FindNode(_node.Nodes, SearchVal, SearchString)

            If ret IsNot Nothing Then
                Return ret
            End If

        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Resets the search state; declared without a type, it returns Nothing.
    ''' </summary>
    Public Function Init_Search()
        FoundNode = 0
        Searchstring = ""
        Treesearch.Nodes.Clear()
    End Function
    Public Function SearchNode(ByRef tree As DevComponents.AdvTree.AdvTree, ByVal SearchString As String) As DevComponents.AdvTree.Node
        'Suchbegriff: SearchString

        Treesearch.Nodes.Clear()
        For Each dro As DataRow In Globals.treedata_for_search.Rows
            ' Matching is a case-insensitive substring test on either column. For example, "pump"
            ' matches "Wasserpumpe" because "PUMP" occurs in "WASSERPUMPE".
            If InStr(UCase(dro.Item("Bezeichnung")), UCase(SearchString)) > 0 Or InStr(UCase(dro.Item("ErweiterteSuche")), UCase(SearchString)) > 0 Then
                Dim testnode As New DevComponents.AdvTree.Node
                testnode.Text = dro.Item("Bezeichnung")
                ' The raw id value is kept here. The Find methods convert it with CInt before
                ' matching the visible tree.
                testnode.Tag = dro.Item("id")
                Treesearch.Nodes.Add(testnode)
            End If
        Next
        Return FindFirst(tree)
    End Function
    ''' <summary>
    ''' Selects the first hit and finds its node in Tree. Any exception, such as reading Tag when
    ''' nothing is selected, is caught and Nothing is returned.
    ''' </summary>
    Public Function FindFirst(ByRef Tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            If Treesearch.Nodes.Count > 0 Then
                Treesearch.SelectedNode = Treesearch.Nodes(0)
            End If
            Return FindNode(Tree.Nodes, CInt(Treesearch.SelectedNode.Tag), "")
        Catch

        End Try
    End Function

    Public Function FindNextNode(ByRef tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' NextNode of the last hit is Nothing, which wraps the cursor to the first hit. With
            ' three hits, moving on from the third returns the first.
            Treesearch.SelectedNode = Treesearch.SelectedNode.NextNode
            If Treesearch.SelectedNode Is Nothing Then
                Return FindFirst(tree)
            Else
                Return FindNode(tree.Nodes, CInt(Treesearch.SelectedNode.Tag), "")
            End If
        Catch ex As Exception
        End Try

    End Function


    Public Function FindPrevNode(ByRef tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' Moving back from the first hit yields Nothing, which wraps the cursor to the last
            ' hit.
            Treesearch.SelectedNode = Treesearch.SelectedNode.PrevNode
            If Treesearch.SelectedNode Is Nothing Then
                Return FindLastNode(tree)
            Else
                Return FindNode(tree.Nodes, CInt(Treesearch.SelectedNode.Tag), "")
            End If
        Catch ex As Exception
        End Try
    End Function

    Public Function FindLastNode(ByRef tree As DevComponents.AdvTree.AdvTree) As DevComponents.AdvTree.Node
        Try
            ' With no hits the index is -1, which throws, so the catch returns Nothing.
            Treesearch.SelectedNode = Treesearch.Nodes(Treesearch.Nodes.Count - 1)
            Return FindNode(tree.Nodes, CInt(Treesearch.SelectedNode.Tag), "")
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' The parameter is typed Object, so Nodes, Clear and ExpandAll are late-bound calls. Any
    ''' control exposing them works, and a control without them fails at run time.
    ''' </summary>
    Public Sub Load_ComboboxTree(ByRef tree As Object)
        'Neue Version für ComboxBox-*Combobox gefüllt  mit TreeView, nicht die darstellungsform Tree
        tree.Nodes.Clear()

        '' Daten laden
        TreeaufbauNr = -1
        Load_Treedata("")
        If Not treedata Is Nothing AndAlso treedata.Tables.Count > 0 Then
            Dim asView As DataView = treedata.Tables(0).DefaultView
            Dim dt As DataTable = asView.Table

            Dim dsas As New DataSet

            dsas.Tables.Add(dt.Copy())
            If Not dsas.Relations.Contains("SelfRefenceRelation") Then
                dsas.Relations.Add("SelfRefenceRelation", dsas.Tables(0).Columns("id"), dsas.Tables(0).Columns("Parentid"), False)
            End If

            dt.Dispose()
            dt = Nothing

            LoadTreeView1(dsas, tree)
            dsas.Dispose()
            dsas = Nothing
            tree.ExpandAll()
        End If
    End Sub

    ''' <summary>
    ''' Same root selection as LoadTreeView, but it builds ComboTreeNode items for the combo box
    ''' tree.
    ''' </summary>
    Private Sub LoadTreeView1(ByVal oDS As DataSet, ByRef oTreeview As Object)
        Dim oDataRow As DataRow
        For Each oDataRow In oDS.Tables(0).Rows
            If oDataRow.IsNull("Parentid") = True Then Continue For
            If oDataRow.Item("Parentid") = 0 Then
                Dim oNode As New ComboTreeNode
                oNode.Text = Trim(oDataRow.Item("Bezeichnung").ToString())
                Try
                Catch
                End Try

                oNode.Tag = oDataRow.Item("id").ToString()
                oNode.ImageIndex = oDataRow.Item("ImageIndex")
                oTreeview.Nodes.Add(oNode)
                RecursivelyLoadTree1(oDataRow, oNode)
            End If
        Next
        oDS.Dispose()
        oDS = Nothing
    End Sub

    ''' <summary>
    ''' Recurses through the same relation as RecursivelyLoadTree, adding ComboTreeNode children.
    ''' </summary>
    Private Sub RecursivelyLoadTree1(ByVal oDataRow As DataRow, ByRef oNode As ComboTreeNode)
        Dim oDataRows() As DataRow = oDataRow.GetChildRows("SelfRefenceRelation")
        Dim drTreenode As DataRow
        For Each drTreenode In oDataRows
            Dim oChildNode As New ComboTreeNode
            oChildNode.Text = Trim(drTreenode.Item("Bezeichnung").ToString())
            oChildNode.Tag = drTreenode.Item("id").ToString()
            oChildNode.ImageIndex = drTreenode.Item("ImageIndex")
            oNode.Nodes.Add(oChildNode)
            RecursivelyLoadTree1(drTreenode, oChildNode)
        Next
    End Sub
    ''' <summary>
    ''' Same depth-first Tag match as FindNode, applied to a ComboTreeNodeCollection; SearchString
    ''' is not read.
    ''' </summary>
    Public Function ComboboxTree_FindNode(_nodeCollection As ComboTreeNodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As ComboTreeNode
        For Each _node As ComboTreeNode In _nodeCollection
            If _node.Tag = SearchVal Then
                Return _node
            End If

            Dim ret As ComboTreeNode = ComboboxTree_FindNode(_node.Nodes, SearchVal, SearchString)

            If ret IsNot Nothing Then
                Return ret
            End If

        Next

        Return Nothing
    End Function


End Class
