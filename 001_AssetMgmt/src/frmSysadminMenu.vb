''' <summary>
''' Edits the system-administration menu as a tree whose node Tags hold database keys, with 0
''' marking a node not yet stored. Adding, renaming, deleting, moving and copying nodes change only
''' the tree in memory, and deleted keys are queued in todelete. Saving walks the tree depth-first
''' below the first root node. It numbers each node in visit order, writes it through
''' clsSysadminfunktion as an update or an insert, and then runs the queued deletes. A double-click
''' on a stored node reads its row and opens the editor form that the row names. A separate menu
''' item runs a stored procedure for a table picked in a dialog.
''' </summary>
Public Class frmSysadminMenu
    ''' <summary>
    ''' Bit of DragEventArgs.KeyState that is set while Ctrl is held; the drag handlers test it to
    ''' choose copy over move.
    ''' </summary>
    Const CtrlMask As Byte = 8
    ''' <summary>
    ''' Holds the ids of deleted entries up to the next save. Slot 0 stays unused because the
    ''' counter is raised before each store; past 50 deletions the array grows.
    ''' </summary>
    Dim todelete(50) As Integer
    ''' <summary>
    ''' Number of queued deletions, which is also the index of the last filled slot in todelete; it
    ''' is reset to 0 only when the form loads.
    ''' </summary>
    Dim itodelete As Integer
    Dim ssort As Integer
    ''' <summary>
    ''' Supplies message texts and yes/no prompts by number.
    ''' </summary>
    Private msg As New Utils.MyMessage

    Public Sub New()
        InitializeComponent()
        ' The double-click handler has no Handles clause, so it is wired here.
        AddHandler SysMenuTree.DoubleClick, AddressOf SysMenuTree_DoubleClick
    End Sub

    Private Sub FrmSysadminMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sysfunk As New db.clsMySysadminfunkion
        sysfunk.LoadTreeMenu(Me.SysMenuTree)
        SysMenuTree.ExpandAll()
        itodelete = 0
        Me.SysMenuTree.ContextMenu = ContextMenu1
        ' The form must already sit inside a parent control when it loads, because its height is
        ' taken from that parent's client area.
        Me.Height = Me.Parent.ClientSize.Height

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub MnuNeuerKnoten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuNeuerKnoten.Click
        Dim nodeName As String
        Dim aktknoten As New TreeNode
        Dim neuknoten As New TreeNode
        ' Without a selection there is no parent to add under; a blank answer, which InputBox also
        ' returns on Cancel, aborts as well.
        If SysMenuTree.SelectedNode Is Nothing Then Exit Sub
        nodeName = InputBox(msg.Get_Meldungstext(100))
        If nodeName = "" Then
            Exit Sub
        End If

        aktknoten = SysMenuTree.SelectedNode
        ' The selected node becomes the parent of the new entry.
        neuknoten = aktknoten.Nodes.Add(nodeName)
        With neuknoten
            ' Tag 0 makes ListNodeSave insert this node and fetch a new key; image 3 is the one
            ' used for nodes without children, while 1 and 2 mark parent nodes.
            .Tag = 0
            .ImageIndex = 3
            .SelectedImageIndex = 3
        End With
        aktknoten.ImageIndex = 1
        aktknoten.SelectedImageIndex = 2


        If aktknoten.GetNodeCount(True) > 0 Then
            aktknoten.ImageIndex = 1
            aktknoten.SelectedImageIndex = 2

        End If
        SysMenuTree.Refresh()

    End Sub

    Private Sub MnuKnotenLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuKnotenLoeschen.Click
        Dim aktknoten As New TreeNode
        Dim vorknoten As New TreeNode

        aktknoten = SysMenuTree.SelectedNode

        ' The root stays: saving starts from it.
        If Not SysMenuTree.SelectedNode Is Nothing AndAlso Not aktknoten.Parent Is Nothing Then
            vorknoten = aktknoten.Parent
            If msg.Show_MessageYesNo(101) = MsgBoxResult.Yes Then
                ' The counter is raised before the store, so the first key lands in slot 1; the
                ' 51st deletion finds 51 > UBound 50 and grows the array to 51.
                itodelete = itodelete + 1
                If itodelete > UBound(todelete) Then ReDim Preserve todelete(itodelete)
                todelete(itodelete) = aktknoten.Tag
                aktknoten.Remove()
            End If

            ' Runs whether or not the deletion was confirmed; when the last child is gone, the
            ' parent returns to the leaf image 3.
            If vorknoten.GetNodeCount(True) = 0 Then
                vorknoten.ImageIndex = 3
                vorknoten.SelectedImageIndex = 3
            End If
            SysMenuTree.Refresh()
        End If
    End Sub

    Private Sub MenuKnotenRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuKnotenRename.Click
        Dim nodeName As String
        nodeName = InputBox("Neuer Name:")
        If nodeName = "" Then
            Exit Sub
        End If

        ' A node must be selected, because the new name is written straight to SelectedNode.
        SysMenuTree.SelectedNode.Text = nodeName
    End Sub

    Private Sub MnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuSave.Click
        Dim severity As Integer
        ' One connection is opened for the whole walk, and every node's ListNodeSave uses it
        ' through conn.
        conn.OpenConnection()
        ' The root itself is never written; only its descendants are, each with its parent's Tag
        ' as ParentID, so the root needs a stored key.
        Dim nodeCurrent As TreeNode = Me.SysMenuTree.Nodes(0)
        ' Passed ByRef so numbering continues through the recursion: root children A (with child
        ' A1) and B get 1, 2 and 3.
        Dim iSort As Integer = 0

        ListNodeCollectionRecursive(nodeCurrent, iSort)
        severity = conn.CloseConnection(True)

    End Sub

    ''' <summary>
    ''' Visits the children in order and saves each one before descending into it, so a parent is
    ''' always written before its children.
    ''' </summary>
    Private Sub ListNodeCollectionRecursive(ByVal tnParent As TreeNode, ByRef iSort As Integer)
        Dim nodeCurrent As TreeNode

        If tnParent.GetNodeCount(False) > 0 Then
            nodeCurrent = tnParent.Nodes(0)
        Else
            nodeCurrent = Nothing
        End If
        ssort = 0
        While Not nodeCurrent Is Nothing
            iSort = iSort + 1
            Call ListNodeSave(nodeCurrent, iSort)

            ' search recursively child nodes
            If nodeCurrent.GetNodeCount(False) > 0 Then ListNodeCollectionRecursive(nodeCurrent, iSort)
            ' searching nextnode
            nodeCurrent = nodeCurrent.NextNode
        End While

    End Sub
    ''' <summary>
    ''' Writes one node. A stored node's row is read first so that window bounds, domain table and
    ''' key fields, which the tree does not hold, are carried over unchanged.
    ''' </summary>
    Private Sub ListNodeSave(ByVal tn As TreeNode, ByRef isort As Integer)
        Dim dbkey As New db.clsMyKey_Tabelle
        Dim dtResult As DataTable
        Dim key As Long
        Dim i As Integer
        Dim ftop As Integer
        Dim fleft As Integer
        Dim fwidth As Integer
        Dim fheight As Integer
        Dim sdomaintable As String = ""
        Dim skeyfields As String = ""

        Dim sysadmfnkt As New db.clsSysadminfunktion

        dbkey.cpMainConnectionProvider = conn
        sysadmfnkt.cpMainConnectionProvider = conn

        If tn.Tag <> 0 Then
            'have to update
            sysadmfnkt.iSysadminfnktnr = CInt(tn.Tag)
            sysadmfnkt.SelectOne()

            ftop = sysadmfnkt.iFtop.Value
            fleft = sysadmfnkt.iFleft.Value
            fwidth = sysadmfnkt.iFwidth.Value
            fheight = sysadmfnkt.iFheight.Value
            sdomaintable = sysadmfnkt.sDomaintable.Value
            skeyfields = sysadmfnkt.sKeyFields.Value

        End If
        sysadmfnkt.daMutiert_am = Now()
        sysadmfnkt.iMutierer = clsmitarbeiter.iMitarbeiternr.Value
        sysadmfnkt.sBezeichnung = tn.Text
        sysadmfnkt.sBeschreibung = ""
        ' Because of the pre-order walk, a new parent has already been inserted and given its Tag
        ' at the line that stores the key, so its children receive the new key here.
        sysadmfnkt.iParentID = CInt(tn.Parent.Tag)
        sysadmfnkt.iImageIndex = tn.ImageIndex
        sysadmfnkt.iImageIndexOpen = tn.SelectedImageIndex
        sysadmfnkt.iSort = isort
        sysadmfnkt.daErstellt_am = Now()
        sysadmfnkt.bAktiv = True
        sysadmfnkt.iSprache = 1
        sysadmfnkt.iMandantnr = clsmitarbeiter.iMandantnr.Value
        sysadmfnkt.iFtop = ftop
        sysadmfnkt.iFleft = fleft
        sysadmfnkt.iFwidth = fwidth
        sysadmfnkt.iFheight = fheight
        sysadmfnkt.sDomaintable = sdomaintable
        sysadmfnkt.sKeyFields = skeyfields
        If tn.Tag <> 0 Then
            'have to update
            sysadmfnkt.iSysadminfnktnr = CInt(tn.Tag)

            sysadmfnkt.Update()
        Else

            ' A new key is taken from the key table for "sysadminfunktion".
            key = dbkey.get_dbkey("sysadminfunktion")
            conn.OpenConnection()

            sysadmfnkt.iSysadminfnktnr = CInt(key)
            sysadmfnkt.Insert()
            ' Storing the key in Tag makes later saves update this row instead of inserting it
            ' again, and lets its children use it as ParentID.
            tn.Tag = key
        End If

        ' The queued deletes run after every saved node; SelectOne finds no row once an id has
        ' already been deleted, so Delete is skipped on later passes.
        For i = 1 To itodelete
            sysadmfnkt.iSysadminfnktnr = todelete(i)
            dtResult = sysadmfnkt.SelectOne
            If dtResult.Rows.Count > 0 Then
                sysadmfnkt.Delete()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Only dragged TreeNode data is accepted; Ctrl held shows Copy, otherwise Move.
    ''' </summary>
    Private Sub SysMenutree_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SysMenuTree.DragEnter
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode") Then
            If (e.KeyState And CtrlMask) = CtrlMask Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub SysMenuTree_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles SysMenuTree.ItemDrag
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The dragged item is the TreeNode itself, which is what the TreeNode data format
            ' finds again on drop.
            DoDragDrop(e.Item, DragDropEffects.Move Or DragDropEffects.Copy)
        End If
    End Sub

    ''' <summary>
    ''' A move is done by adding a clone under the target and then removing the original. The clone
    ''' keeps the Tag, so the moved entry is saved as an update under its new parent. A copy and its
    ''' children get Tag 0, so they are saved as new entries. A drop on empty tree area, or a move into
    ''' the node itself or below it, does nothing.
    ''' </summary>
    Private Sub SysMenuTree_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles SysMenuTree.DragDrop
        ' Retrieve the node from the drop.
        Dim tnMovingNode As TreeNode = _
                        CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' Make certain that there is a TreeNode to drag.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            ' Retrieve the client coordinates of the drop location.
            Dim _
               targetPoint As Point = _
                   CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))

            ' Retrieve the node that is at the drop location.
            Dim _
               tnTarget As TreeNode = _
                   CType(sender, TreeView).GetNodeAt(targetPoint)
            Dim tnPruef As TreeNode = tnTarget
            ' Climbs from the target toward the root. tnPruef ends as Nothing unless the moving
            ' node is the target or one of its ancestors.
            Do While Not tnPruef Is Nothing AndAlso Not tnPruef Is tnMovingNode
                tnPruef = tnPruef.Parent
            Loop
            If tnTarget Is Nothing OrElse (Not tnPruef Is Nothing AndAlso Not ((e.KeyState And CtrlMask) = CtrlMask)) Then Exit Sub

            ' Add a copy of the existing node as a child of the drop target node.
            Dim iKopie As Integer = tnTarget.Nodes.Add(CType(tnMovingNode.Clone(), TreeNode))

            ' Expand target node.
            tnTarget.Expand()

            ' Determine the modifier keys that are being pressed.
            If Not ((e.KeyState And CtrlMask) = CtrlMask) Then
                ' Remove the existing node if not copying the existing node.
                tnMovingNode.Remove()
            Else
                ' iKopie is the index that Nodes.Add returned, so this resets the clone and not
                ' the original.
                Als_neu_markieren(tnTarget.Nodes(iKopie))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recursively sets Tag 0 on the node and every node below it.
    ''' </summary>
    Private Sub Als_neu_markieren(ByVal tn As TreeNode)
        tn.Tag = 0
        For Each tnKind As TreeNode In tn.Nodes
            Als_neu_markieren(tnKind)
        Next
    End Sub

    Private Sub SpaltentitelGenerierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpaltentitelGenerierenToolStripMenuItem.Click
        Dim frmTbselect As New frmSysadminTableSelector
        Dim StrTablename As String

        frmTbselect.ShowDialog()
        StrTablename = frmTbselect.tablename

        ' An empty table name leaves the procedure unrun.
        If Not StrTablename = "" Then
            Call Generate_Data(StrTablename)
        End If

    End Sub

    ''' <summary>
    ''' Uses conn.scoDBConnection directly and opens and closes it here. A failure is rethrown with
    ''' message 103 as text and the original exception inside, and Finally closes the connection in
    ''' both cases.
    ''' </summary>
    Private Sub Generate_Data(ByVal tablename As String)
        Dim clsSqlCommand As New SqlClient.SqlCommand
        With clsSqlCommand
            'define stored proc and connection
            .CommandText = "dbo.[sp_update_spalten]"
            .CommandType = Data.CommandType.StoredProcedure
            .Connection = conn.scoDBConnection
            Try
                'create paramter
                'name and tablename are the ones from the stored proc
                .Parameters.Add(New SqlClient.SqlParameter("@Tablename", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, tablename))

                'execute
                .Connection.Open()
                .ExecuteNonQuery()

            Catch ex As Exception
                'error occured
                Throw New Exception(msg.Get_Meldungstext(103), ex)
            Finally
                .Connection.Close()
            End Try
        End With

    End Sub

    Private Sub FrmSysadminMenu_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The width is capped at 300 pixels on every resize; the height is set only at load.
        If Me.Width > 300 Then
            Me.Width = 300
        End If
    End Sub

    ''' <summary>
    ''' Öffnet den Editor, den die Zeile des Knotens nennt: KeyFields = Editor[;Schlüsselfelder],
    ''' Domaintable = Tabelle (beim frmVerbindungEditor "links,rechts,Verbindungstabelle"),
    ''' ftop/fleft/fwidth/fheight = Lage und Grösse des Fensters. Ordner und neue Knoten (Tag 0) öffnen nichts.
    ''' </summary>
    Private Sub SysMenuTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Folders and unsaved nodes carry Tag 0 here, so only stored entries go on to a database
        ' read.
        If SysMenuTree.SelectedNode Is Nothing OrElse CInt(SysMenuTree.SelectedNode.Tag) = 0 Then Exit Sub
        Dim fnkt As New db.clsSysadminfunktion
        Dim frm As Form
        fnkt.cpMainConnectionProvider = conn
        fnkt.iSysadminfnktnr = CInt(SysMenuTree.SelectedNode.Tag)
        conn.OpenConnection()
        fnkt.SelectOne()
        conn.CloseConnection(True)
        ' For frmVerbindungEditor the domain table needs three comma-separated parts; fewer parts
        ' make tbl(1) or tbl(2) throw.
        Dim tbl() As String = fnkt.sDomaintable.ToString.Split(","c)

        ' Only the text before the first semicolon is matched, in lower case; "frmDomainEditor;id"
        ' selects frmdomaineditor.
        Select Case fnkt.sKeyFields.ToString.Split(";"c)(0).ToLower
            Case "frmdomaineditor" : frm = New frmDomainEditor(tbl(0))
            Case "frmdomaineditorexttables" : frm = New frmDomainEditorExtTables(tbl(0), sConnectionString)
            Case "frmverbindungeditor" : frm = New frmVerbindungEditor(tbl(0), tbl(1), tbl(2), fnkt.iSysadminfnktnr.Value)
            Case "frmtooltipeditor" : frm = New FrmToolTipEditor
            Case "frmkategorie" : frm = New frmKategorie
            ' An editor name that is not listed opens nothing.
            Case Else : Exit Sub
        End Select
        ' The editor opens in the same MDI container as this menu.
        frm.MdiParent = Me.MdiParent
        ' Stored bounds are used only when a width is present and positive; otherwise the form
        ' keeps its default placement.
        If Not fnkt.iFwidth.IsNull AndAlso fnkt.iFwidth.Value > 0 Then
            frm.StartPosition = FormStartPosition.Manual
            frm.SetBounds(fnkt.iFleft.Value, fnkt.iFtop.Value, fnkt.iFwidth.Value, fnkt.iFheight.Value)
        End If
        frm.Show()
    End Sub

    Private Sub SysMenuTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles SysMenuTree.AfterSelect
    End Sub
End Class
