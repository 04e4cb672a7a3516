' Builds a hierarchical AdvTree of Vorgabe entries from stored-procedure results and lets the
' caller step through text matches in it. Load_Treeview and Search_Eintraege clear the tree and
' call one loader, which fills the shared treedata DataSet with a "Tree" table and appends the
' same rows to treedata_for_search. That table is copied into a new DataSet with a self-relation
' from id to Parentid, so LoadTreeView can add each Parentid-0 row as a root and
' RecursivelyLoadTree can attach its descendants. SearchNode fills the hidden Treesearch list with
' matching rows, and its SelectedNode is the cursor that the Find methods move and map back to the
' visible tree through FindNode.
Imports DevComponents.AdvTree
Imports System.Data
Imports System.Data.SqlClient
Imports AssetMgmt.Utils
Imports System.Windows.Forms

Public Class clsVorgabeTree
    ''' <summary>
    ''' Holds only the result of the most recent load, because every loader clears its tables before
    ''' Fill; Load_Treeview, Search_Eintraege and Refresh_Filter all read Tables(0) from it.
    ''' </summary>
    Private treedata As New DataSet
    Private TreeaufbauSuche As Boolean = False
    Private TreeaufbauNr As Integer = 0
    Private FoundNode As Integer = 0
    Private Searchstring As String = ""
    ''' <summary>
    ''' Never shown; a flat list of search hits whose SelectedNode records the current position for
    ''' FindNextNode, FindPrevNode and FindLastNode.
    ''' </summary>
    Public Treesearch As New AdvTree
    Private SpaltenTitel As New Tabellenspalte
    Public Property imagelist As ImageList
    Public Property Pruefplannr As Integer
    ''' <summary>
    ''' Checked before Tree_from_Massnahmeplan, so when both flags are True the Pruefplan procedure
    ''' is used.
    ''' </summary>
    Public Property Tree_From_Pruefplan As Boolean = False
    Public Property Tree_from_Massnahmeplan As Boolean = False

    ''' <summary>
    ''' Ladet Vorgabendaten in den TreeView
    ''' </summary>
    ''' <param name="tree"></param>
    ''' <remarks>Wird nur aus Globals.BaumLaden aufgerufen</remarks>
    Public Sub Load_Treeview(ByRef tree As AdvTree)
        tree.Nodes.Clear()
        TreeaufbauNr = -1
        If Tree_From_Pruefplan Then
            Load_Treedata_Pruefplan()
        ElseIf Tree_from_Massnahmeplan = True Then
            Load_Treedata_Massnahmeplan()
        Else
            Load_Treedata("")
        End If

        'load children for  root node(s)
        If Not treedata Is Nothing AndAlso treedata.Tables.Count > 0 Then
            ' DataView.Table returns the underlying table, so UnsortedDT is treedata.Tables(0)
            ' itself; it is copied because a DataTable can belong to only one DataSet and treedata
            ' still owns it.
            Dim UnsortedView As DataView = treedata.Tables(0).DefaultView
            Dim UnsortedDT As DataTable = UnsortedView.Table()
            Dim DS As New DataSet
            DS.Tables.Add(UnsortedDT.Copy())
            If DS.Relations.Contains("SelfRefenceRelation") = False Then
                ' The relation puts a unique constraint on id, so duplicate ids make Add throw. In
                ' Search_Eintraege that exception is shown in a message and the tree stays empty.
                DS.Relations.Add("SelfRefenceRelation", DS.Tables(0).Columns("id"), DS.Tables(0).Columns("Parentid"))
            End If
            UnsortedDT.Dispose()
            UnsortedDT = Nothing
            LoadTreeView(DS, tree)
            DS.Dispose()
            DS = Nothing
            ' Every level is expanded, so the full hierarchy is visible at once.
            tree.ExpandAll()
        End If
    End Sub
    Public Sub Search_Eintraege(ByRef tree As AdvTree, ByVal Searchstring As String)
        tree.Nodes.Clear()
        TreeaufbauNr = -1
        ' The search text goes to the same procedure as a normal load, passed as @Root.
        Load_Treedata(Searchstring)
        Try
            ' Tables(0) is read without checking the count. If the load failed, the exception is
            ' shown in a message and the tree stays empty.
            If Not treedata Is Nothing Then
                'load children for  root node(s)
                Dim UnsortedView As DataView = treedata.Tables(0).DefaultView
                Dim UnsortedDT As DataTable = UnsortedView.Table()
                Dim DS As New DataSet
                DS.Tables.Add(UnsortedDT.Copy())
                If DS.Relations.Contains("SelfRefenceRelation") = False Then
                    DS.Relations.Add("SelfRefenceRelation", DS.Tables(0).Columns("id"), DS.Tables(0).Columns("Parentid"))
                End If
                UnsortedDT.Dispose()
                UnsortedDT = Nothing
                LoadTreeView(DS, tree)
                DS.Dispose()
                DS = Nothing
                tree.ExpandAll()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Ladet Baumstruktur von Vorgaben
    ''' </summary>
    Public Function Load_Treedata(ByVal datatype As String) As DataTable
        ' Clearing first means Fill creates a new "Tree" table at index 0 instead of merging rows
        ' into the previous one.
        treedata.Tables.Clear()
        Dim myCommand As New System.Data.SqlClient.SqlCommand()
        Dim myConnection As New System.Data.SqlClient.SqlConnection
        Dim MyDBAdapter = New SqlDataAdapter("", myConnection)

        With myCommand
            .CommandText = ("sp_get_vorgabetree")
            .Parameters.Add("@Root", SqlDbType.VarChar)
            .Parameters(0).Value = datatype
            .CommandType = CommandType.StoredProcedure
            .Connection = myConnection

        End With

        Try
            ' The connection string is set inside the Try, so a bad string or an unreachable
            ' server ends in the MsgBox and the Finally still closes and disposes.
            myConnection.ConnectionString = sConnectionString
            myConnection.Open()
            MyDBAdapter.SelectCommand = myCommand
            MyDBAdapter.Fill(treedata, "Tree")

            ' The search table gets its columns only while it has no rows. Columns are copied by
            ' name, and ErweiterteSuche alone gets an explicit String type and a fixed default.
            ' Each Add is wrapped because a column that already exists makes Add throw, and that
            ' case is silently ignored.
            If treedata_for_search.Rows.Count < 1 Then
                For Each column As DataColumn In treedata.Tables(0).Columns
                    If column.ColumnName = "ErweiterteSuche" Then
                        Dim dc As New DataColumn
                        dc.ColumnName = "ErweiterteSuche"
                        dc.DataType = Type.GetType("System.String")
                        dc.DefaultValue = "                                                                                                                          "
                        Try
                            treedata_for_search.Columns.Add(dc)
                        Catch
                        End Try
                    Else
                        Try
                            treedata_for_search.Columns.Add(column.ColumnName)
                        Catch
                        End Try
                    End If
                Next
            End If
            ' ImportRow matches columns by name and drops source columns the search table lacks.
            ' Rows are appended on every call and nothing here removes earlier ones, so SearchNode
            ' also sees rows from previous loads.
            For Each row As DataRow In treedata.Tables(0).Rows
                treedata_for_search.ImportRow(row)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConnection.Close()
            MyDBAdapter.Dispose()
            myCommand.Dispose()
        End Try
    End Function
    Public Function Load_Treedata_Pruefplan() As DataTable
        treedata.Tables.Clear()
        Dim myCommand As New System.Data.SqlClient.SqlCommand()
        Dim myConnection As New System.Data.SqlClient.SqlConnection
        Dim MyDBAdapter = New SqlDataAdapter("", myConnection)

        With myCommand
            .CommandText = ("sp_get_vorgabetree_pruefplan")
            .Parameters.Add("@Root", SqlDbType.VarChar)
            ' The integer plan number goes into a VarChar parameter and is therefore sent as its
            ' text form.
            .Parameters(0).Value = Pruefplannr
            .CommandType = CommandType.StoredProcedure
            .Connection = myConnection

        End With

        Try
            myConnection.ConnectionString = sConnectionString
            myConnection.Open()
            MyDBAdapter.SelectCommand = myCommand
            MyDBAdapter.Fill(treedata, "Tree")

            If treedata_for_search.Rows.Count < 1 Then
                For Each column As DataColumn In treedata.Tables(0).Columns
                    If column.ColumnName = "ErweiterteSuche" Then
                        Dim dc As New DataColumn
                        dc.ColumnName = "ErweiterteSuche"
                        dc.DataType = Type.GetType("System.String")
                        dc.DefaultValue = "                                                                                                                          "
                        Try
                            treedata_for_search.Columns.Add(dc)
                        Catch
                        End Try
                    Else
                        Try
                            treedata_for_search.Columns.Add(column.ColumnName)
                        Catch
                        End Try
                    End If
                Next
            End If
            For Each row As DataRow In treedata.Tables(0).Rows
                treedata_for_search.ImportRow(row)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConnection.Close()
            MyDBAdapter.Dispose()
            myCommand.Dispose()
        End Try
    End Function
    Public Function Load_Treedata_Massnahmeplan() As DataTable
        treedata.Tables.Clear()
        Dim myCommand As New System.Data.SqlClient.SqlCommand()
        Dim myConnection As New System.Data.SqlClient.SqlConnection
        Dim MyDBAdapter = New SqlDataAdapter("", myConnection)

        With myCommand
            .CommandText = ("sp_get_vorgabetree_massnahmeplan")
            .Parameters.Add("@Root", SqlDbType.VarChar)
            ' This uses Pruefplannr too; the two plan loaders differ only in the procedure name.
            .Parameters(0).Value = Pruefplannr
            .CommandType = CommandType.StoredProcedure
            .Connection = myConnection

        End With

        Try
            myConnection.ConnectionString = sConnectionString
            myConnection.Open()
            MyDBAdapter.SelectCommand = myCommand
            MyDBAdapter.Fill(treedata, "Tree")

            If treedata_for_search.Rows.Count < 1 Then
                For Each column As DataColumn In treedata.Tables(0).Columns
                    If column.ColumnName = "ErweiterteSuche" Then
                        Dim dc As New DataColumn
                        dc.ColumnName = "ErweiterteSuche"
                        dc.DataType = Type.GetType("System.String")
                        dc.DefaultValue = "                                                                                                                          "
                        Try
                            treedata_for_search.Columns.Add(dc)
                        Catch
                        End Try
                    Else
                        Try
                            treedata_for_search.Columns.Add(column.ColumnName)
                        Catch
                        End Try
                    End If
                Next
            End If
            For Each row As DataRow In treedata.Tables(0).Rows
                treedata_for_search.ImportRow(row)
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            myConnection.Close()
            MyDBAdapter.Dispose()
            myCommand.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Alle Nodes des Treeviews in die Suchdaten übernehmen
    ''' </summary>
    ''' <param name="treestruktur"></param>
    ''' <returns></returns>
    Protected Function GetAllNodes(ByVal treestruktur As AdvTree) As List(Of System.Windows.Forms.TreeNode)
        ' Recursion starts at each root node; the work is done by the overload below.
        Dim allNodes As New List(Of System.Windows.Forms.TreeNode)()

        For i As Integer = 0 To treestruktur.Nodes.Count - 1
            GetAllNodes(treestruktur.Nodes(i), allNodes)
        Next

        Return allNodes
    End Function

    ''' <summary>
    ''' Walks the visible tree depth-first in pre-order and adds one row per node to
    ''' treedata_for_search by column position, so that table's first four columns must be id,
    ''' parent id, text and image index in this order.
    ''' </summary>
    Protected Sub GetAllNodes(ByVal subRoot As Node, ByVal allNodes As List(Of System.Windows.Forms.TreeNode))
        If subRoot Is Nothing Then
            Return
        End If

        Dim dr As DataRow = treedata_for_search.NewRow
        dr(0) = subRoot.Tag
        Try
            ' A root node has no Parent, so reading Parent.Tag throws and the Catch stores 0,
            ' which matches the root marker LoadTreeView expects.
            dr(1) = subRoot.Parent.Tag
        Catch
            dr(1) = 0
        End Try

        dr(2) = subRoot.Text
        dr(3) = subRoot.ImageIndex
        treedata_for_search.Rows.Add(dr)

        For i As Integer = 0 To subRoot.Nodes.Count - 1
            GetAllNodes(subRoot.Nodes(i), allNodes)
        Next
    End Sub
    Private Sub LoadTreeView(ByVal oDS As DataSet, ByRef oTreeview As AdvTree)
        'fill treeview and make it a relational tree
        Dim row As DataRow
        For Each row In oDS.Tables(0).Rows
            ' Rows with a null Parentid are skipped here, and the relation gives them no parent
            ' either, so they never appear in the tree.
            If Not row.IsNull("Parentid") Then
                ' The comparison is late-bound, so a Parentid of 0 in any numeric form marks a
                ' root.
                If row("Parentid") = 0 Then
                    Dim oNode As New Node
                    oNode.Text = Trim(row("Bezeichnung").ToString())
                    Try
                    Catch : End Try
                    ' The id is stored as a string; FindNode later compares this Tag with an
                    ' integer.
                    oNode.Tag = row("id").ToString
                    ' ImageIndex selects the node's picture from the tree's image list and must be
                    ' convertible to Integer.
                    oNode.ImageIndex = row("ImageIndex")
                    oTreeview.Nodes.Add(oNode)
                    RecursivelyLoadTree(row, oNode)
                End If
            End If
        Next
        oDS.Dispose()
        oDS = Nothing

    End Sub
    Private Sub RecursivelyLoadTree(ByVal oDataRow As DataRow, ByRef oNode As Node)
        Dim fieldRow As DataRow

        ' GetChildRows uses the relation built by the caller and returns the rows whose Parentid
        ' equals this row's id; without that relation the call throws.
        For Each fieldRow In oDataRow.GetChildRows("SelfRefenceRelation")
            Dim childnode As New Node
            childnode.Text = Trim(fieldRow("Bezeichnung").ToString())
            childnode.Tag = fieldRow("id").ToString
            childnode.ImageIndex = fieldRow("ImageIndex")
            oNode.Nodes.Add(childnode)
            ' Recursion continues until a row has no child rows, so the nesting depth equals the
            ' depth of the id/Parentid chain.
            RecursivelyLoadTree(fieldRow, childnode)
        Next
    End Sub
    ''' <summary>
    ''' Node im Tag mit dem übergebenen Wert suchen und zurückgeben
    ''' </summary>
    ''' <param name="_nodeCollection">NodeCollection of Treeview</param>
    ''' <param name="SearchVal">Vorgabe-ID</param>
    ''' <param name="SearchString">ungenutzt</param>
    ''' <returns></returns>
    Public Function FindNode(ByVal _nodeCollection As NodeCollection, ByVal SearchVal As Integer, ByVal SearchString As String) As Node
        ' Depth-first pre-order search: a node is checked before its children, and the first match
        ' anywhere is returned. If nothing matches, the result is Nothing.
        For Each n As Node In _nodeCollection
            ' Tag holds a string and SearchVal an integer; the late-bound comparison converts
            ' between them.
            If n.Tag = SearchVal Then
                Return n
            Else
                Dim o As Node = FindNode(n.Nodes, SearchVal, SearchString)
                If Not o Is Nothing Then
                    Return o
                End If
            End If
        Next
        Return Nothing
    End Function
    Public Function Init_Search()
        ' Resets the search state; Treesearch's SelectedNode goes away along with its nodes.
        FoundNode = 0
        Searchstring = ""
        Treesearch.Nodes.Clear()
    End Function
    ''' <summary>
    ''' Treeview durchsuchen anhand von Searchstring
    ''' </summary>
    ''' <param name="tree">Treeview, in dem gesucht wird</param>
    ''' <param name="SearchString">Suchstring</param>
    ''' <returns>ersten Node zurück, in den Daten für Suchtreeview mit einlesen</returns>
    Public Function SearchNode(ByRef tree As AdvTree, ByVal SearchString As String) As Node
        Treesearch.Nodes.Clear()
        ' The view requires treedata_for_search to have Bezeichnung, id and sortkey columns, and
        ' hits are listed in id, sortkey order.
        Dim dtv As DataView = New DataView(treedata_for_search, "", "id,sortkey", DataViewRowState.CurrentRows)
        'das hier wurde wegen RAM Verbrauch in die Globals.vb verschoben, um nicht jedes mal das Rowview für Suchstatements zu durchforsten
        'wird hier einmal für die Globals aufgebaut und bei Laden der Globals initialisert

        For Each drv As DataRowView In dtv
            Dim dr As DataRow = drv.Row
            ' The match is a case-insensitive substring test after trimming both sides; for
            ' example, Bezeichnung "Brandschutz" and search " brand " become "BRANDSCHUTZ" and
            ' "BRAND", so InStr returns 1 and the row is a hit. An empty search string makes InStr
            ' return 1, so every row matches.
            If InStr(Trim(UCase(dr("Bezeichnung"))), Trim(UCase(SearchString))) > 0 Then
                Dim dnode As Node = New Node
                dnode.Text = dr("Bezeichnung")
                dnode.Tag = dr("id")
                Treesearch.Nodes.Add(dnode)
            End If
        Next
        ' Jumps straight to the first hit, so SearchNode also sets the cursor.
        Return FindFirst(tree)
    End Function

    Public Function FindFirst(ByRef Tree As AdvTree) As Node
        Try
            If Treesearch.Nodes.Count > 0 Then
                ' With no hits, SelectedNode stays Nothing, reading its Tag throws, and the empty
                ' Catch makes the function return Nothing.
                Treesearch.SelectedNode = Treesearch.Nodes(0)
            End If
            Return FindNode(Tree.Nodes, Treesearch.SelectedNode.Tag, "")

        Catch
        End Try
    End Function
    Public Function FindNextNode(ByRef tree As AdvTree) As Node
        Try
            ' Moving past the last hit leaves SelectedNode Nothing, which wraps around. With three
            ' hits and the cursor on the third, the next call selects the first.
            Treesearch.SelectedNode = Treesearch.SelectedNode.NextNode
            If Treesearch.SelectedNode Is Nothing Then
                Return FindFirst(tree)
            Else
                Return FindNode(tree.Nodes, Treesearch.SelectedNode.Tag, "")
            End If
        Catch ex As Exception

        End Try
    End Function
    Public Function FindPrevNode(ByRef tree As AdvTree) As Node
        Try
            ' Mirrors FindNextNode: stepping back from the first hit wraps to the last one.
            Treesearch.SelectedNode = Treesearch.SelectedNode.PrevNode
            If Treesearch.SelectedNode Is Nothing Then
                Return FindLastNode(tree)
            Else
                Return FindNode(tree.Nodes, Treesearch.SelectedNode.Tag, "")
            End If
        Catch ex As Exception

        End Try
    End Function
    Public Function FindLastNode(ByRef tree As AdvTree) As Node
        Try
            ' With no hits the index is -1, Nodes throws, and the function returns Nothing.
            Treesearch.SelectedNode = Treesearch.Nodes(Treesearch.Nodes.Count - 1)

            Return FindNode(tree.Nodes, Treesearch.SelectedNode.Tag, "")

        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Vorgaben laden
    ''' </summary>
    ''' <param name="c1daten">Grid in dem Daten angezeigt werden</param>
    ''' <param name="Key">Vorgabennummer</param>
    ''' <returns></returns>
    Public Function Get_Eintraege(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal Key As Integer)
        Try
            Dim ds As New DataSet
            Dim myConnection As New SqlConnection
            Dim MyDBAdapter = New SqlDataAdapter("", myConnection)
            Dim myCommand As New SqlCommand()
            With myCommand
                .CommandText = ("sp_get_Vorgaben")
                ' The key is the value argument of the full SqlParameter constructor, sent as a
                ' 4-byte input Int.
                .Parameters.Add(New SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Key))
                .CommandType = CommandType.StoredProcedure
                .Connection = myConnection
            End With

            Try
                myConnection.ConnectionString = sConnectionString
                myConnection.Open()
                MyDBAdapter.SelectCommand = myCommand
                MyDBAdapter.Fill(ds, "Datatable1")

                ' The data source is cleared first, so the grid rebinds to the new table even when
                ' its name is unchanged.
                c1daten.DataSource = Nothing
                c1daten.DataSource = ds.Tables(0)
                c1daten.DataMember = ds.Tables(0).TableName
                ' Runs only after a successful Fill, since a failure jumps straight to the inner
                ' Catch.
                SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Vorgabe", ds.Tables(0), True)
            Catch ex As Exception

                MsgBox(ex.Message)
            Finally
                myConnection.Close()
                MyDBAdapter.Dispose()
                myCommand.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Function
    Public Sub Refresh_Filter(ByRef cbx As ToolStripComboBox)
        ' SelectedText is only the highlighted part of the edit text, and it is restored only when
        ' that part is not empty.
        Dim tmptxt As String = cbx.SelectedText.ToString
        cbx.Items.Clear()
        cbx.Items.Add("-- Alle --")
        ' Tables(0) is read outside any Try, so a load must have produced the "Tree" table before
        ' this is called.
        For Each datarow As DataRow In treedata.Tables(0).Rows
            Try
                ' Only root rows become filter entries, after the fixed "-- Alle --" item; a row
                ' whose Parentid cannot be compared is skipped by the Catch.
                If datarow("Parentid") = 0 Then
                    cbx.Items.Add(datarow("bezeichnung"))
                End If
            Catch
            End Try
        Next
        If Not tmptxt = "" Then
            cbx.Text = tmptxt
        End If

    End Sub
End Class
