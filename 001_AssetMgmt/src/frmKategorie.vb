''' <summary>
''' Edits one category in a dialog: loading fills the category tree and, when Kategorienr is
''' nonzero, reads that record into the text boxes and selects its parent node. Saving writes the
''' boxes and the selected parent back, creating the record first when the number is 0. The caller
''' sets Kategorienr, or ParentID for a new entry, before the form loads, then reads DialogResult:
''' OK after saving, Cancel otherwise.
''' </summary>
Public Class frmKategorie
    Private Kategorie As New clsKategorie
    Private KategorieTree As New clsKategorieTree
    ''' <summary>
    ''' Zero means a new category; any other value is an existing record read on load.
    ''' </summary>
    Private m_kategorienr As Integer
    Private m_parent As Integer


    Public Property Kategorienr As Integer
        Get
            Return m_kategorienr
        End Get

        Set(ByVal value As Integer)
            m_kategorienr = value
        End Set
    End Property

    Public Property ParentID As Integer
        Get
            Return m_parent
        End Get

        Set(ByVal value As Integer)
            m_parent = value
        End Set
    End Property

    Private Sub frmKategorie_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        KategorieTree.Load_Treeview(TreeKategorie)
        If m_kategorienr <> 0 Then
            Kategorie.Get_Data(m_kategorienr)
            Get_Data()
        Else
            ' For a new category the node found for ParentID is preselected, so an unchanged save
            ' takes that node's Tag as parent.
            TreeKategorie.SelectedNode = KategorieTree.FindNode(TreeKategorie.Nodes, ParentID, ParentID)
            txtStrukturNr.Text = ""
            txtKategorie.Text = ""
            txtBeschreibung.Text = ""
        End If



    End Sub
    Private Sub Get_Data()

        txtStrukturNr.Text = Kategorie.sBeschreibung.Value.ToString()
        If Kategorie.sBeschreibung_Lang.IsNull Then
            txtBeschreibung.Text = ""
        Else
            txtBeschreibung.Text = Kategorie.sBeschreibung_Lang.Value.ToString()
        End If


        txtKategorie.Text = Kategorie.sBezeichnung.Value.ToString()
        ' The selection moves from the category's own node up to its parent, so an unchanged save
        ' keeps the current parent.
        TreeKategorie.SelectedNode = KategorieTree.FindNode(TreeKategorie.Nodes, Kategorienr, Kategorienr)
        If Not IsNothing(TreeKategorie.SelectedNode.Parent) Then
            TreeKategorie.SelectedNode = TreeKategorie.SelectedNode.Parent()
        End If
    End Sub

    Private Sub Save_Data()
        If Kategorienr = 0 Then
            ' The new record is reread so the assignments below apply to the stored row.
            Kategorienr = Kategorie.Add_New
            Kategorie.Get_Data(Kategorienr)
        End If

        Kategorie.sBeschreibung = txtStrukturNr.Text
        Kategorie.sBeschreibung_Lang = txtBeschreibung.Text
        Kategorie.sBezeichnung = txtKategorie.Text

        ' Selecting the category itself, or nothing (new category at top level), keeps the stored
        ' parent, so it never becomes its own parent.
        If TreeKategorie.SelectedNode Is Nothing OrElse Kategorienr = TreeKategorie.SelectedNode.Tag Then

        Else
            Kategorie.iParentid = CInt(TreeKategorie.SelectedNode.Tag())


        End If
        ' The root box overrides any tree selection, setting parent 0.
        If chkroot.Checked = True Then
            Kategorie.iParentid = 0
        End If
        Kategorie.Save_Data()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Save_Data()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        ' Shares the cancel path, so it also returns Cancel.
        btnAbbruch_Click(sender, e)
    End Sub

    Private Sub btnAbbruch_Click(sender As Object, e As EventArgs) Handles btnAbbruch.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class
