' Creates or edits one chapter entry in a hierarchy, placing it under a parent picked in a tree.
' Before showing the dialog, the caller sets Key, Tree and SelectedNode, and may set Parentnode.
' Key is -1 for a new entry and the entry ID otherwise. Load moves the caller's root nodes into
' the dialog's tree and chooses the preselected parent. Save writes through clsVorgabe and returns
' OK, while cancel returns Abort.
Imports DevComponents.AdvTree

Public Class frmNeuerVorgabeEintrag

    Private vorgabe As New clsVorgabe
    Private mKey As Integer
    Private m_tree As New DevComponents.AdvTree.AdvTree
    Private m_selectednode As DevComponents.AdvTree.Node
    Private m_parentnode As DevComponents.AdvTree.Node

    Public Property Key() As Integer
        Get
            Return mKey
        End Get
        Set(ByVal value As Integer)
            mKey = value
        End Set
    End Property

 
    Public Property Tree() As AdvTree
        Get
            Return m_tree
        End Get
        Set(ByVal Value As AdvTree)
            m_tree = Value
        End Set
    End Property

    Public Property SelectedNode() As Node
        Get
            Return m_selectednode
        End Get
        Set(ByVal Value As Node)
            m_selectednode = Value
        End Set
    End Property

    Public Property Parentnode() As Node
        Get
            Return m_parentnode
        End Get
        Set(ByVal Value As Node)
            m_parentnode = Value
        End Set
    End Property

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        TreeVorgabe.ImageList = GueltigImages

    End Sub

    Private Sub frmNeuerVorgabeintrag_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        TreeVorgabe.Nodes.Clear()

        For i As Integer = 0 To Tree.Nodes.Count - 1
            TreeVorgabe.Nodes.Add(Tree.Nodes(i))
        Next

        TreeVorgabe.SelectedNode = SelectedNode

        ' When editing, SelectedNode is the entry itself, so the selection steps up to its parent.
        If Key > -1 Then
            TreeVorgabe.SelectedNode = TreeVorgabe.SelectedNode.Parent
        End If

        ' An explicit Parentnode overrides both choices above.
        If Not m_parentnode Is Nothing Then
            TreeVorgabe.SelectedNode = Parentnode
        End If

        ' With no selection the entry is a root. The disabled chapter-number box is the flag
        ' btnSave_Click reads to skip the parent check and leave iParentID unset.
        If TreeVorgabe.SelectedNode Is Nothing Then txtKapitelnr.Enabled = False

        ' This default end date stays when the stored date can't be assigned.
        dtGueltigbis.Value = "31.12.2099"

        txtKapitelnr.Focus()

        If Key > -1 Then
            vorgabe.Get_Data(Key)
            txtKapitelnr.Text = vorgabe.sKapitelNr.Value.ToString
            txtKapitel.Text = vorgabe.sKapitel.Value.ToString
            Try
                dtGueltigbis.Value = vorgabe.daGueltig_Bis.Value
            Catch
                dtGueltigbis.Value = "31.12.2099"
            End Try
        End If
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        ' A new record's ID becomes Key, so Save_Data below writes to that same record.
        If Key = -1 Then
            vorgabe.Add_New()
            Key = vorgabe.iVorgabeID.Value
        Else
            vorgabe.Get_Data(Key)

            ' The node Tag holds the entry ID, so this stops an entry from being made its own
            ' parent. A root entry has no parent node selected (chapter-number box disabled).
            If txtKapitelnr.Enabled AndAlso Key = TreeVorgabe.SelectedNode.Tag Then
                MsgBox("Das übergeordnete Element ist ungültig. Bitte korrigieren.", vbExclamation)
                Exit Sub
            End If
        End If

        ' Set before Close so the caller receives OK.
        DialogResult = Windows.Forms.DialogResult.OK

        vorgabe.sKapitel = txtKapitel.Text
        vorgabe.sKapitelNr = txtKapitelnr.Text
        vorgabe.daGueltig_Bis = dtGueltigbis.Value

        Dim iParentID As Integer

        ' Root entries leave iParentID as loaded or created.
        If txtKapitelnr.Enabled = False Then
        Else
            iParentID = TreeVorgabe.SelectedNode.Tag
            vorgabe.iParentID = iParentID
        End If

        vorgabe.Save_Data()

        Close()

    End Sub

    Private Sub btnAbbruch_Click(sender As Object, e As EventArgs) Handles btnAbbruch.Click
        ' The caller sees Abort, not Cancel.
        DialogResult = Windows.Forms.DialogResult.Abort
        Close()
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        ' The toolbar quit button behaves exactly like Abbruch.
        btnAbbruch_Click(sender, e)
    End Sub

End Class
