Imports DevComponents.AdvTree

''' <summary>
''' Vorgabenstruktur zum Zuordnen von Definitionen (frmPruefplanDetail, frmMassnahmeplanDetail): der
''' Vorgabenbaum von clsVorgabeTree, dazu jede Definition als Blatt unter ihrer Vorgabe mit
''' Tag = VorgabeDefinitionNr * 1000000.
''' </summary>
Public Class clsPlanTree
    Inherits clsVorgabeTree

    Public Shadows Sub Load_Treeview(ByRef tree As AdvTree)
        MyBase.Load_Treeview(tree)
        Dim def As New DB.clsVorgabeDefinition
        def.cpMainConnectionProvider = conn
        conn.OpenConnection()
        Dim tbl As DataTable = def.SelectAll()
        conn.CloseConnection(True)
        For Each dr As DataRow In tbl.Rows
            Dim vorgabe As Node = FindNode(tree.Nodes, Val(dr("VorgabeNr").ToString), "")
            If vorgabe Is Nothing Then Continue For
            Dim nd As New Node
            Dim bis As Object = dr("Gueltig_bis")
            If IsDBNull(bis) Then bis = #12/31/2099#
            nd.Text = Trim(dr("Bezeichnung").ToString)
            nd.Tag = dr("VorgabeDefinitionNr") * 1000000
            ' Gültigkeitsbild wie get_gueltigicon: 1 inaktiv, 2 abgelaufen, 3 befristet, 0 unbefristet
            nd.ImageIndex = If(IsDBNull(dr("Aktiv")) OrElse Not CBool(dr("Aktiv")), 1, If(bis < Now, 2, If(bis < #12/31/2099#, 3, 0)))
            vorgabe.Nodes.Add(nd)
            ' Auch die Definitionen sind über SearchNode auffindbar.
            Dim sr As DataRow = treedata_for_search.NewRow
            sr("id") = nd.Tag
            sr("Bezeichnung") = nd.Text
            treedata_for_search.Rows.Add(sr)
        Next
        tree.ExpandAll()
    End Sub
End Class
