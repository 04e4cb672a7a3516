' Edits a hierarchy of Vorgabe entries in a Windows form: an AdvTree holds the structure, grid
' C1Daten lists the entries of the selected tree node, and grid C2Daten lists the definitions of
' the selected C1Daten row. Selection flows down that chain. A tree selection reloads C1Daten, a
' C1Daten row change reloads C2Daten and the general document panel, and a C2Daten row change
' reloads the definition document panel. The OnGetData flag is shared by these handlers so that
' row-change events are ignored while a grid is being refilled. After an add, edit or delete
' through a dialog, the tree is cleared, reloaded and the affected node is selected again by its
' key.
Imports C1.Win.C1TrueDBGrid
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.AdvTree

Public Class frmVorgabe
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' sec applies the form-level security settings in the Load handler; msg supplies the numbered
    ''' Yes/No/Cancel prompt used by Check_Changes.
    ''' </summary>
    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage
    ''' <summary>
    ''' When True, Check_Changes returns True at once without looking at FormDataChanged or
    ''' prompting.
    ''' </summary>
    Dim FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by every change handler that AddChanges hooks up, and cleared only when the user answers
    ''' No in Check_Changes.
    ''' </summary>
    Dim FormDataChanged As Boolean = False
    Dim Anzeige As Boolean = False
    ''' <summary>
    ''' Vorgabe is the record object used to create new root entries and to load and delete entries;
    ''' VorgabeTree fills, filters, searches and navigates the tree and loads C1Daten;
    ''' VorgabeDefinition loads C2Daten.
    ''' </summary>
    Dim Vorgabe As New clsVorgabe
    Dim VorgabeTree As New clsVorgabeTree
    Dim VorgabeDefinition As New clsVorgabeDefinition
    ''' <summary>
    ''' True while AfterNodeSelect refills C1Daten. Both RowColChange handlers return early while it
    ''' is set, so the details are refreshed once at the end rather than once per row event raised
    ''' by the reload.
    ''' </summary>
    Dim OnGetData As Boolean
    ''' <summary>
    ''' Kept at 0 by the parameterless constructor; the second constructor stores the value passed
    ''' in and hands it on to VorgabeTree.
    ''' </summary>
    Dim Pruefplannr As Integer = 0

    Private Sub FormularClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        FormReadonly = True
        If Not FormReadonly Then
            If Check_Changes() = False Then
                e.Cancel = True
            Else
                Vorgabe.Dispose()
                MyBase.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when closing or navigating away may go ahead, and False when it must be
    ''' stopped.
    ''' </summary>
    Private Function Check_Changes() As Boolean

        If FormReadonly Then
            Return True
        End If

        If FormDataChanged Then
            ' Message number 3 is shown. Yes and No both allow the action, and No also discards
            ' the pending change flag. Cancel blocks the action, and any other result falls
            ' through to the False below.
            Select Case msg.Show_MessageYesNoCancel(3)
                Case MsgBoxResult.Yes
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    FormDataChanged = False
                    Return True
            End Select

            Return False

        End If

        Return True

    End Function

    ''' <summary>
    ''' Subscribes change handlers on the form's input controls so that any edit raises
    ''' FormDataChanged.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)

        Dim L As New List(Of Control)
        ' The key "*" is a suffix pattern, so GetControl walks every nested container of the form
        ' and collects its controls into L.
        GetControl(Me, "*", L)

        For Each LI As Control In L
            ' TextBox, MaskedTextBox and RichTextBox are checked separately and report
            ' TextChanged; ComboBox reports SelectedValueChanged; CheckBox reports CheckedChanged.
            If TypeOf LI Is TextBox Then
                Dim LIt As TextBox = LI
                AddHandler LIt.TextChanged, AddressOf ChangesMade
            End If

            If TypeOf LI Is MaskedTextBox Then
                Dim LIt As MaskedTextBox = LI
                AddHandler LIt.TextChanged, AddressOf ChangesMade
            End If

            If TypeOf LI Is ComboBox Then
                Dim LIt As ComboBox = LI
                AddHandler LIt.SelectedValueChanged, AddressOf ChangesMade
            End If

            If TypeOf LI Is RichTextBox Then
                Dim LIt As RichTextBox = LI
                AddHandler LIt.TextChanged, AddressOf ChangesMade
            End If

            If TypeOf LI Is CheckBox Then
                ' cboxNurAktive is left unhooked, so toggling it never marks the form as changed.
                If LI.Name <> "cboxNurAktive" Then
                    Dim LIt As CheckBox = LI
                    AddHandler LIt.CheckedChanged, AddressOf ChangesMade
                End If

            End If

            ' ItemCheck passes ItemCheckEventArgs, which is why this event needs its own handler
            ' signature.
            If TypeOf LI Is CheckedListBox Then
                Dim LIt As CheckedListBox = LI
                AddHandler LIt.ItemCheck, AddressOf ChecketListBoxChange
            End If

        Next

    End Sub

    ''' <summary>
    ''' Shared handler for every hooked control. It marks the form as changed regardless of which
    ''' control fired.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As EventArgs)
        FormDataChanged = True

        Dim T As Type = sender.GetType
        ' The type is matched by its name, so only an exact MaskedTextBox is handled here, not a
        ' subclass. When its text equals 01.01.1900 it is replaced with the blank mask layout.
        If T.Name = "MaskedTextBox" Then
            Dim M As MaskedTextBox = sender
            If M.Text = "01.01.1900" Then M.Text = "  .  .    "
        End If
    End Sub

    Private Sub ChecketListBoxChange(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        FormDataChanged = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Recursively gathers into L the child controls whose names match Key, ignoring case. The Key
    ''' forms are: "*suffix" for an ending match, "prefix*" for a starting match, any other text for
    ''' an exact match, and Nothing to match every control. Returns True when L holds at least one
    ''' control, which includes controls that were already in L before the call, because L is passed
    ''' ByRef and shared by the recursive calls.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean

        If L Is Nothing Then L = New List(Of Control)
        Dim isFound As Boolean
        Dim Created As Boolean = False

        ' The key is lowercased once here. Recursive calls therefore receive it already
        ' lowercased, and every control name is lowercased before it is compared.
        If Key IsNot Nothing Then Key = Key.ToLower

        If BaseControl.HasChildren Then
            For Each c As Control In BaseControl.Controls

                isFound = False
                If Key Is Nothing Then
                    isFound = True
                Else
                    ' Names shorter than the key are skipped before any Substring call, so the
                    ' slices below cannot run past the end of the name.
                    If c.Name.Length >= Key.Length Then

                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            ' Suffix example: the key "*filter" has length 7 and the name
                            ' "tsCbxFilter" has length 11. The slice starts at 11 - 6 = 5 and
                            ' takes 6 characters, giving "filter", which matches.
                            If Key.Substring(1) = c.Name.ToLower.Substring(c.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                                isFound = True
                            End If

                        ElseIf Key.EndsWith("*") Then
                            ' Prefix example: the key "tsbtn*" compares its first 5 characters
                            ' with the first 5 characters of "TSBtnQuit" lowercased, so "tsbtn"
                            ' matches.
                            If Key.Substring(0, Key.Length - 1) = c.Name.ToLower.Substring(0, Key.Length - 1) Then
                                isFound = True
                            End If
                        Else
                            If Key = c.Name.ToLower Then
                                isFound = True
                            End If
                        End If
                    End If
                End If

                If isFound Then
                    L.Add(c)
                    ' With ReturnAtFirstElement set, a match stops descent into this and any later
                    ' children at this level, but the loop still tests the remaining siblings.
                    ' Nested calls are made without the flag.
                    If ReturnAtFirstElement Then Created = True
                End If

                ' A control is searched for matches in its own children whether or not it matched
                ' itself, so matching containers and their matching children can both end up in L.
                If Created = False Then GetControl(c, Key, L)
            Next
        End If

        If L.Count - 1 > -1 Then

            Return True

        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Designer constructor. The status images are taken from Globals.GueltigImages and also
    ''' assigned to the tree.
    ''' </summary>
    Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ImageList1 = Globals.GueltigImages
        TreeVorgabe.ImageList = ImageList1

    End Sub

    ''' <summary>
    ''' Opens the tree for a given Pruefplannr. By default the tree is in Pruefplan mode; when
    ''' from_Massnahme is True it switches to Massnahmeplan mode instead, and exactly one of the two
    ''' flags ends up True.
    ''' </summary>
    Sub New(ByVal Pruefplannr As Integer, Optional ByVal from_Massnahme As Boolean = False)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ImageList1 = Globals.GueltigImages
        Me.Pruefplannr = Pruefplannr
        VorgabeTree.Pruefplannr = Me.Pruefplannr
        VorgabeTree.Tree_From_Pruefplan = True
        If from_Massnahme Then
            VorgabeTree.Tree_from_Massnahmeplan = True
            VorgabeTree.Tree_From_Pruefplan = False
        End If

    End Sub

    ''' <summary>
    ''' Order matters here. The tree is loaded before the filter list is refreshed, and selecting
    ''' the first node fires AfterNodeSelect, which fills both grids and both document panels.
    ''' </summary>
    Private Sub frmVorgabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VorgabeTree.Load_Treeview(TreeVorgabe)
        VorgabeTree.Refresh_Filter(tsCbxFilter)
        ' The first root node is selected only when the loaded tree has one.
        If TreeVorgabe.Nodes.Count > 0 Then TreeVorgabe.SelectedNode = TreeVorgabe.Nodes(0)
        ' Change tracking is attached only after the initial selection has been made.
        AddChanges(Me)
        sec.Set_Form_Security(Me)
        ' ToolStripStruktur.Visible is read after Set_Form_Security has run on the form; when it
        ' is hidden, both document panels also hide their toolbars.
        If Not ToolStripStruktur.Visible Then
            DokumenteAllgemein.Show_Toolbar = False
            DokumenteDefinition.Show_Toolbar = False
        End If
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click, BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub NeuAnmeldenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuAnmeldenToolStripMenuItem.Click
        ' Forwards the re-login to the menu item of the MDI parent, so this form must be hosted
        ' inside frmMain.
        CType(MdiParent, frmMain).NeuAnmeldenToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' OnGetData brackets the whole reload. Errors while loading the grid or mapping the icons are
    ''' swallowed, and Refresh_Details still runs afterwards.
    ''' </summary>
    Private Sub TreeVorgabe_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles TreeVorgabe.AfterNodeSelect

        OnGetData = True
        Try
            ' The node Tag holds the key of the entry whose rows are loaded into C1Daten.
            VorgabeTree.Get_Eintraege(C1Daten, TreeVorgabe.SelectedNode.Tag)
            ' The definition toolbar is enabled only when the reloaded grid has at least one
            ' display column.
            If C1Daten.Splits(0).DisplayColumns.Count < 1 Then
                ToolStripDefinition.Enabled = False
            Else
                ToolStripDefinition.Enabled = True
            End If

            ' Maps the stored Icon values 0 to 3 onto the first four images of ImageList1. With
            ' Translate set to True, the grid shows the bitmap in place of the number, so a row
            ' whose Icon is 2 shows the third image.
            Dim b1 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(0))
            Dim b2 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(1))
            Dim b3 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(2))
            Dim b4 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(3))

            Dim vi1 As New ValueItem
            Dim vi2 As New ValueItem
            Dim vi3 As New ValueItem
            Dim vi4 As New ValueItem

            vi1.DisplayValue = b1
            vi1.Value = 0
            vi2.DisplayValue = b2
            vi2.Value = 1
            vi3.DisplayValue = b3
            vi3.Value = 2
            vi4.DisplayValue = b4
            vi4.Value = 3

            C1Daten.Columns("Icon").ValueItems.Values.Add(vi1)
            C1Daten.Columns("Icon").ValueItems.Values.Add(vi2)
            C1Daten.Columns("Icon").ValueItems.Values.Add(vi3)
            C1Daten.Columns("Icon").ValueItems.Values.Add(vi4)
            C1Daten.Columns("Icon").ValueItems.Translate = True

            C1Daten.Splits(0).DisplayColumns("icon").Style.HorizontalAlignment = AlignHorzEnum.Center

        Catch

        End Try
        Refresh_Details()
        OnGetData = False

    End Sub

    ''' <summary>
    ''' Opens the entry dialog for a new child of the selected node.
    ''' </summary>
    Private Sub NeuerEintragToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuerEintragToolStripMenuItem.Click

        Dim F As New frmNeuerVorgabeEintrag
        F.SelectedNode = TreeVorgabe.SelectedNode
        F.Tree = TreeVorgabe
        ' Key starts at -1 and is read back after the dialog to find the saved node, so the dialog
        ' is relied on to write the resulting key into F.Key.
        F.Key = -1
        F.ShowDialog()

        If F.DialogResult = Windows.Forms.DialogResult.OK Then
            TreeVorgabe.Nodes.Clear()
            VorgabeTree.Load_Treeview(TreeVorgabe)
            ' The filter is reapplied only when the combo shows text. The filter handler reloads
            ' the tree itself before it removes nodes.
            If tsCbxFilter.Text <> "" Then
                tsCbxFilter_SelectedIndexChanged(sender, e)
            End If
            TreeVorgabe.SelectedNode = VorgabeTree.FindNode(TreeVorgabe.Nodes, F.Key, F.Key.ToString)
        End If

    End Sub

    Private Sub EintragBearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EintragBearbeitenToolStripMenuItem.Click

        Dim F As New frmNeuerVorgabeEintrag
        F.SelectedNode = TreeVorgabe.SelectedNode
        F.Tree = TreeVorgabe
        ' When editing, the key comes from the Tag of the selected tree node, unlike
        ' TsBtnEditStruktur, which uses the current grid row.
        F.Key = TreeVorgabe.SelectedNode.Tag
        F.ShowDialog()

        If F.DialogResult = Windows.Forms.DialogResult.OK Then
            TreeVorgabe.Nodes.Clear()
            VorgabeTree.Load_Treeview(TreeVorgabe)
            If tsCbxFilter.Text <> "" Then
                tsCbxFilter_SelectedIndexChanged(sender, e)
            End If
            TreeVorgabe.SelectedNode = VorgabeTree.FindNode(TreeVorgabe.Nodes, F.Key, F.Key.ToString)
        End If

    End Sub

    Private Sub NeueVorgabeErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeueVorgabeErstellenToolStripMenuItem.Click

        ' InputBox returns an empty string on Cancel, and in that case nothing is created.
        Dim Bez = InputBox("Titel der neuen Vorgabe", "Titel der neuen Vorgabe")

        If Bez <> "" Then
            Vorgabe.Add_New()
            ' The new ID is read right after Add_New, before Save_Data, and is used afterwards to
            ' select the new node in the reloaded tree.
            Dim VorgabeID As Integer = Vorgabe.iVorgabeID.Value
            Vorgabe.iParentID = 0
            Vorgabe.sKapitelNr = ""
            Vorgabe.sKapitel = Bez
            Vorgabe.Save_Data()

            TreeVorgabe.Nodes.Clear()
            VorgabeTree.Load_Treeview(TreeVorgabe)
            ' The filter combo is refreshed after the reload, as on load, so that it reflects the
            ' tree now including the new entry.
            VorgabeTree.Refresh_Filter(tsCbxFilter)
            TreeVorgabe.SelectedNode = VorgabeTree.FindNode(TreeVorgabe.Nodes, VorgabeID, VorgabeID.ToString)
        End If

    End Sub

    Private Sub tsCbxFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsCbxFilter.SelectedIndexChanged
        ' Every filter change starts from a freshly loaded tree. For this reason the entry "--
        ' Alle --" only needs to return after the reload.
        VorgabeTree.Load_Treeview(TreeVorgabe)
        If tsCbxFilter.Text = "-- Alle --" Then
            Exit Sub
        End If
        Try
            ' Only root nodes are compared, after trimming, and the loop runs backwards so that
            ' removing a node does not shift the unvisited indexes. For roots A, B, C with filter
            ' B: i=2 removes C, i=1 keeps B, and i=0 removes A.
            For i As Integer = TreeVorgabe.Nodes.Count - 1 To 0 Step -1
                Dim n As Node = TreeVorgabe.Nodes(i)
                If Trim(n.Text) <> Trim(tsCbxFilter.Text) Then
                    n.Remove()
                End If
            Next
        Catch
        End Try


    End Sub

    Private Sub TSBtnFilterAufheben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnFilterAufheben.Click
        tstxtSuche.Text = ""
        ' Clears the search text and resets the search state held by VorgabeTree.
        VorgabeTree.Init_Search()
    End Sub

    Private Sub TSBtnSuche_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSuche.Click
        ' Init_Search runs first, so each click searches from a fresh state using the trimmed
        ' text.
        VorgabeTree.Init_Search()
        TreeVorgabe.SelectedNode = VorgabeTree.SearchNode(TreeVorgabe, Trim(tstxtSuche.Text))
        Try
            ' When nothing is found, SelectedNode is Nothing, EnsureVisible throws, and the catch
            ' shows the not-found message.
            TreeVorgabe.SelectedNode.EnsureVisible()
        Catch
            MsgBox("Der Suchbegriff wurde nicht gefunden.", MsgBoxStyle.Information)
        End Try


    End Sub

    ''' <summary>
    ''' The First, Previous, Next and Last buttons each let VorgabeTree work out the target node
    ''' from the current tree state.
    ''' </summary>
    Private Sub TSBtnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnFirst.Click
        TreeVorgabe.SelectedNode = VorgabeTree.FindFirst(TreeVorgabe)
    End Sub

    Private Sub TSBtnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnPrevious.Click
        TreeVorgabe.SelectedNode = VorgabeTree.FindPrevNode(TreeVorgabe)
    End Sub

    Private Sub TSBtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnNext.Click
        TreeVorgabe.SelectedNode = VorgabeTree.FindNextNode(TreeVorgabe)
    End Sub

    Private Sub TSBtnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnLast.Click
        TreeVorgabe.SelectedNode = VorgabeTree.FindLastNode(TreeVorgabe)
    End Sub

    Private Sub tstxtSuche_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tstxtSuche.KeyDown
        ' Pressing Enter in the search box runs the same search as the button.
        If e.KeyCode = Keys.Enter Then
            TSBtnSuche_Click(sender, e)
        End If

    End Sub

    Private Sub EintragLöschenToolStripMenuItem_Click(ByVal sender As System.Object, _
                                                   ByVal e As System.EventArgs) _
    Handles EintragLöschenToolStripMenuItem.Click

        Try

            ' Deletion is offered only while C1Daten has rows. The deleted entry is the one whose
            ' key is the Tag of the selected tree node.
            If C1Daten.Splits(0).Rows.Count > 0 Then

                If MsgBox("Struktureintragwirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Vorgabe.Get_Data(C1Daten.Columns("Vorgabeid").Value)

                    ' The parent is captured before the tree is cleared and found again by its
                    ' key afterwards. If that fails, the first root node is selected instead.
                    Dim n As Node = TreeVorgabe.SelectedNode.Parent
                    Vorgabe.Get_Data(TreeVorgabe.SelectedNode.Tag)
                    Vorgabe.Delete_Data(0)
                    TreeVorgabe.Nodes.Clear()
                    VorgabeTree.Load_Treeview(TreeVorgabe)
                    Try
                        ' For a root node the captured parent is Nothing, so reading n.Tag throws
                        ' and the catch path applies.
                        n = VorgabeTree.FindNode(TreeVorgabe.Nodes, n.Tag, n.Tag.ToString)
                        If n Is Nothing Then n = TreeVorgabe.Nodes(0)
                        TreeVorgabe.SelectedNode = n
                    Catch ex As Exception
                        TreeVorgabe.SelectedNode = TreeVorgabe.Nodes(0)
                    End Try
                End If
            End If

        Catch ex As Exception
            ' Any other failure during the delete is shown to the user as a critical message.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' When the user moves to another row, both the document panel and the definitions grid are
    ''' reloaded for that row.
    ''' </summary>
    Private Sub C1Daten_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Daten.RowColChange
        If OnGetData Then Exit Sub
        Refresh_Details()
        Refresh_C2Daten()
    End Sub

    ''' <summary>
    ''' Points the general document panel at the current C1Daten row through its vorgabeid and
    ''' reloads its documents, then refreshes the definitions grid as well.
    ''' </summary>
    Sub Refresh_Details()
        DokumenteAllgemein.ConnectionString = sConnectionString
        DokumenteAllgemein.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
        DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Vorgabe
        DokumenteAllgemein.ThemaNr = C1Daten.Columns("vorgabeid").Value
        DokumenteAllgemein.Refresh_Dokumente()
        DokumenteAllgemein.TempFilePath = clsapplication.sTmp_filepath.Value

        Refresh_C2Daten()
    End Sub
    ''' <summary>
    ''' Moves the current row to the row under the pointer. This way context-menu and double-click
    ''' actions act on the row that was clicked, not on the previously selected one.
    ''' </summary>
    Private Sub C1Daten_MouseDown(sender As Object, e As MouseEventArgs) Handles C1Daten.MouseDown
        C1Daten.Bookmark = C1Daten.RowContaining(e.Y)
    End Sub

    Private Sub TsBtnAddNewStruktur_Click(sender As Object, e As EventArgs) Handles TsBtnAddNewStruktur.Click

        NeuerEintragToolStripMenuItem_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The selected node and the grid bookmark are saved before the dialog opens, so that both can
    ''' be restored after the tree is rebuilt.
    ''' </summary>
    Private Sub TsBtnEditStruktur_Click(sender As Object, e As EventArgs) Handles TsBtnEditStruktur.Click
        Try
            Dim n As Node = TreeVorgabe.SelectedNode
            Dim b As Object = C1Daten.Bookmark
            Dim F As New frmNeuerVorgabeEintrag
            F.SelectedNode = TreeVorgabe.SelectedNode
            F.Parentnode = TreeVorgabe.SelectedNode.Parent
            F.Tree = TreeVorgabe
            ' The dialog edits the entry of the current grid row, with the selected node and its
            ' parent as context.
            F.Key = C1Daten.Columns("Vorgabeid").Value
            ' When the edit menu item is disabled, the dialog still opens but in read-only form:
            ' saving and drag-and-drop are turned off.
            If EintragBearbeitenToolStripMenuItem.Enabled = False Then
                F.btnSave.Enabled = False
                F.TreeVorgabe.AllowDrop = False
            End If

            F.ShowDialog()


            If F.DialogResult = Windows.Forms.DialogResult.OK Then
                TreeVorgabe.Nodes.Clear()
                VorgabeTree.Load_Treeview(TreeVorgabe)
                If tsCbxFilter.Text <> "" Then
                    tsCbxFilter_SelectedIndexChanged(sender, e)
                End If
                ' The node is found again by its saved Tag in the rebuilt tree, and the grid
                ' position is restored afterwards. Any exception in this handler is swallowed.
                TreeVorgabe.SelectedNode = VorgabeTree.FindNode(TreeVorgabe.Nodes, n.Tag, n.Tag.ToString)
                C1Daten.Bookmark = b
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the entry of the current C1Daten row, then reloads the tree and tries to select the
    ''' previously selected node again.
    ''' </summary>
    Private Sub TsBtnDeleteStruktur_Click(sender As Object, e As EventArgs) Handles TsBtnDeleteStruktur.Click
        Try

            If C1Daten.Splits(0).Rows.Count > 0 Then

                If MsgBox("Struktureintragwirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Vorgabe.Get_Data(C1Daten.Columns("Vorgabeid").Value)

                    Dim n As Node = TreeVorgabe.SelectedNode
                    Vorgabe.Get_Data(C1Daten.Columns("Vorgabeid").Value)
                    Vorgabe.Delete_Data(0)
                    TreeVorgabe.Nodes.Clear()
                    VorgabeTree.Load_Treeview(TreeVorgabe)
                    Try
                        ' The saved node is looked up by its Tag. If it is not found, the first
                        ' root node is selected; if even that fails, the catch selects the first
                        ' root node.
                        n = VorgabeTree.FindNode(TreeVorgabe.Nodes, n.Tag, n.Tag.ToString)
                        If n Is Nothing Then n = TreeVorgabe.Nodes(0)
                        TreeVorgabe.SelectedNode = n
                    Catch ex As Exception
                        TreeVorgabe.SelectedNode = TreeVorgabe.Nodes(0)
                    End Try
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' The three Vorgabe menu items only forward to the structure toolbar handlers.
    ''' </summary>
    Private Sub ToolStripMenuVorgabeNeu_Click(sender As Object, e As EventArgs) Handles ToolStripMenuVorgabeNeu.Click
        TsBtnAddNewStruktur_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuVorgabeEdit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuVorgabeEdit.Click
        TsBtnEditStruktur_Click(sender, e)
    End Sub

    Private Sub ToolStripMenuVorgabeDelete_Click(sender As Object, e As EventArgs) Handles ToolStripMenuVorgabeDelete.Click
        TsBtnDeleteStruktur_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A double-click on a row opens it through the edit path. Errors are swallowed here.
    ''' </summary>
    Private Sub C1Daten_DoubleClick(sender As Object, e As EventArgs) Handles C1Daten.DoubleClick
        Try
            ToolStripMenuVorgabeEdit_Click(sender, e)
        Catch
        End Try
    End Sub

#Region "DEFINITIONEN"

    ''' <summary>
    ''' Refreshes the definition document panel when the definitions grid row changes, except while
    ''' OnGetData is set.
    ''' </summary>
    Private Sub C2Daten_RowColChange(sender As Object, e As RowColChangeEventArgs) Handles C2Daten.RowColChange
        If OnGetData Then Exit Sub
        Refresh_DetailsDefinition()
    End Sub

    ''' <summary>
    ''' Loads the definitions that belong to the current C1Daten vorgabeid into C2Daten. It then
    ''' applies the same Icon value-to-image mapping as the entries grid and refreshes the
    ''' definition document panel.
    ''' </summary>
    Sub Refresh_C2Daten()
        VorgabeDefinition.Get_Eintraege(C2Daten, C1Daten.Columns("vorgabeid").Value)

        Dim b1 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(0))
        Dim b2 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(1))
        Dim b3 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(2))
        Dim b4 As System.Drawing.Bitmap = New Bitmap(ImageList1.Images(3))

        Dim vi1 As New ValueItem
        Dim vi2 As New ValueItem
        Dim vi3 As New ValueItem
        Dim vi4 As New ValueItem

        vi1.DisplayValue = b1
        vi1.Value = 0
        vi2.DisplayValue = b2
        vi2.Value = 1
        vi3.DisplayValue = b3
        vi3.Value = 2
        vi4.DisplayValue = b4
        vi4.Value = 3

        C2Daten.Columns("Icon").ValueItems.Values.Add(vi1)
        C2Daten.Columns("Icon").ValueItems.Values.Add(vi2)
        C2Daten.Columns("Icon").ValueItems.Values.Add(vi3)
        C2Daten.Columns("Icon").ValueItems.Values.Add(vi4)
        C2Daten.Columns("Icon").ValueItems.Translate = True

        C2Daten.Splits(0).DisplayColumns("icon").Style.HorizontalAlignment = AlignHorzEnum.Center

        Refresh_DetailsDefinition()
    End Sub
    ''' <summary>
    ''' Makes the row under the pointer current, as for C1Daten, so that later menu actions act on
    ''' it.
    ''' </summary>
    Private Sub C2Daten_MouseDown(sender As Object, e As MouseEventArgs) Handles C2Daten.MouseDown
        C2Daten.Bookmark = C2Daten.RowContaining(e.Y)
    End Sub

    ''' <summary>
    ''' Points the definition document panel at the current C2Daten row. All errors in this method
    ''' are swallowed.
    ''' </summary>
    Sub Refresh_DetailsDefinition()
        Try
            DokumenteDefinition.ConnectionString = sConnectionString
            DokumenteDefinition.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
            DokumenteDefinition.Doktype = ThemenDokumente.DocumentType.VorgabeDefinition
            Try
                ' When the column value cannot be read, for example because there is no current
                ' row, ThemaNr falls back to -1.
                DokumenteDefinition.ThemaNr = C2Daten.Columns("VorgabeDefinitionNr").Value
            Catch
                DokumenteDefinition.ThemaNr = -1
            End Try
            DokumenteDefinition.Refresh_Dokumente()
            DokumenteDefinition.TempFilePath = clsapplication.sTmp_filepath.Value
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Key -1 opens the definition dialog for a new record, and the owning entry is the current
    ''' C1Daten row. The grid is reloaded only when the dialog returns OK.
    ''' </summary>
    Private Sub TSBtnAddNewDefinition_Click(sender As Object, e As EventArgs) Handles TSBtnAddNewDefinition.Click
        Try
            Dim F As New frmVorgabeDefinition
            F.Key = -1
            F.VorgabeID = C1Daten.Columns("VorgabeID").Value
            F.ShowDialog()
            If F.DialogResult = Windows.Forms.DialogResult.OK Then
                Refresh_C2Daten()
                Exit Sub
            End If
        Catch

        End Try

    End Sub
    ''' <summary>
    ''' Edits the definition of the current C2Daten row within the current entry. The dialog is
    ''' read-only when the structure edit menu item is disabled.
    ''' </summary>
    Private Sub TsBtnEditDefinition_Click(sender As Object, e As EventArgs) Handles TsBtnEditDefinition.Click
        Try
            Dim F As New frmVorgabeDefinition
            F.Key = C2Daten.Columns("VorgabeDefinitionNr").Value
            F.VorgabeID = C1Daten.Columns("VorgabeID").Value
            If EintragBearbeitenToolStripMenuItem.Enabled = False Then
                F.btnSave.Enabled = False
            End If
            F.ShowDialog()
            If F.DialogResult = Windows.Forms.DialogResult.OK Then
                Refresh_C2Daten()
                Exit Sub
            End If

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Deletion is offered only when C2Daten has rows. It uses a new clsVorgabeDefinition instance
    ''' rather than the VorgabeDefinition field, then reloads the grid.
    ''' </summary>
    Private Sub TsBtnDeleteDefinition_Click(sender As Object, e As EventArgs) Handles TsBtnDeleteDefinition.Click
        Try

            If C2Daten.Splits(0).Rows.Count > 0 Then
                If MsgBox("Definition wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    Dim vd As New clsVorgabeDefinition
                    vd.Get_Data(C2Daten.Columns("VorgabeDefinitionNr").Value)
                    vd.Delete_Data(0)
                    Refresh_C2Daten()
                    vd = Nothing

                End If

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' These three definition menu items only forward to the definition toolbar handlers.
    ''' </summary>
    Private Sub NeuerEintragToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles NeuerEintragToolStripMenuItem1.Click
        TSBtnAddNewDefinition_Click(sender, e)
    End Sub

    Private Sub EintragBearbeitenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EintragBearbeitenToolStripMenuItem1.Click
        TsBtnEditDefinition_Click(sender, e)
    End Sub

    Private Sub EintragLöschenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EintragLöschenToolStripMenuItem1.Click
        TsBtnDeleteDefinition_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A double-click on a definition row opens it through the edit path. Errors are swallowed
    ''' here.
    ''' </summary>
    Private Sub C2Daten_DoubleClick(sender As Object, e As EventArgs) Handles C2Daten.DoubleClick
        Try
            TsBtnEditDefinition_Click(sender, e)
        Catch ex As Exception
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Passes the raw, untrimmed text of the search box to VorgabeTree, which searches the
    ''' structure and its definitions.
    ''' </summary>
    Private Sub tsBtnSearchStruktur_Definition_Click(sender As Object, e As EventArgs) Handles tsBtnSearchStruktur_Definition.Click
        VorgabeTree.Search_Eintraege(TreeVorgabe, tsTxtSearchStruktur_Definition.Text)
    End Sub

    Private Sub tsTxtSearchStruktur_Definition_KeyDown(sender As Object, e As KeyEventArgs) Handles tsTxtSearchStruktur_Definition.KeyDown
        If e.KeyCode = Keys.Enter Then tsBtnSearchStruktur_Definition_Click(sender, e)

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Clears the search box and runs the same search again with the cleared text.
        tsTxtSearchStruktur_Definition.Text = ""
        tsBtnSearchStruktur_Definition_Click(sender, e)
    End Sub

    Private Sub TreeVorgabe_Click(sender As Object, e As EventArgs) Handles TreeVorgabe.Click

    End Sub

    ''' <summary>
    ''' The display items reuse the edit handlers. Those handlers open their dialogs read-only when
    ''' the corresponding edit menu item is disabled.
    ''' </summary>
    Private Sub EintragAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EintragAnzeigenToolStripMenuItem.Click
        TsBtnEditStruktur_Click(sender, e)
    End Sub

    Private Sub EintragAnzeigenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EintragAnzeigenToolStripMenuItem1.Click
        TsBtnEditDefinition_Click(sender, e)
    End Sub

End Class
