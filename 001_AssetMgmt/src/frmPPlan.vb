' A form lists inspection-plan entries in a C1 grid and mirrors the selected row into read-only
' detail fields and a document panel. Refresh_List fills the grid through the clspruefplan object
' and rebuilds the icon column. Row changes call Refresh_Details. Adding or editing opens
' frmPruefplanDetail with this form's window handle; that form's Saved or Closed events come back
' through the shared Globals event handler, which reloads the grid and reselects the affected row.
' Other actions delete the selected plan or run a stored procedure on it.
Imports System.Security.Permissions
Imports System.ComponentModel
Imports C1.Win.C1TrueDBGrid



Public Class frmPPlan

    ''' <summary>
    ''' Applied to the whole form in Load, after the grid has been filled.
    ''' </summary>
    Private sec As New Utils.MySecurity
    Private msg As New Utils.MyMessage

    Private FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by ChangesMade and ChecketListBoxChange and read by Check_Changes to decide whether to
    ''' ask before closing.
    ''' </summary>
    Private FormDataChanged As Boolean = False
    Private Anzeige As Boolean = False

    Private OnGetData As Boolean
    Private c1bookmark, c2bookmark As Object


    ''' <summary>
    ''' Data object shared by the list load, the delete action and the closing path, which disposes
    ''' it.
    ''' </summary>
    Private pruefplan As New clspruefplan


    ''' <summary>
    ''' Shared application-wide event source; WithEvents lets the Handles clause on
    ''' evh_Pruefplandetail_Saved receive detail-form notifications.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

    Public Sub New()
        InitializeComponent()
        ' Replaces the designer's image list with the shared one after InitializeComponent has
        ' run. Refresh_List indexes images 0 to 3, so this list must hold at least four images.
        ImageList1 = Globals.GueltigImages
    End Sub

#Region "Handling Form Events"
    Private Sub FormularClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormReadonly = True
        If FormReadonly Then Exit Sub
        If Not Check_Changes() Then
            e.Cancel = True
            Exit Sub
        End If
        pruefplan.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub frmPPlan_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Clearing the WithEvents field detaches its handlers, so the shared event source stops
        ' calling into a closed form.
        evh = Nothing
    End Sub

    ''' <summary>
    ''' Returns True when closing may go ahead. Yes keeps the flag and allows it, No clears the flag
    ''' and allows it, and Cancel or any other result blocks it. Nothing is asked when there are no
    ''' recorded changes.
    ''' </summary>
    Private Function Check_Changes() As Boolean
        If FormReadonly Then Return True
        If FormDataChanged = True Then
            ' Message 3 is looked up by the MyMessage helper and shown as a Yes/No/Cancel prompt.
            Select Case msg.Show_MessageYesNoCancel(3)
                Case MsgBoxResult.Yes
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    FormDataChanged = False
                    Return True
                Case Else
                    Return False
            End Select
        End If
        Return True
    End Function

    Private Sub AddChanges(ByVal Container As Control)
        Dim ControlList As New List(Of Control)
        ' The key "*" matches every control with a non-empty name, at any nesting depth.
        GetControl(Me, "*", ControlList, False)
        For Each ctrl As Control In ControlList
            If TypeOf ctrl Is TextBox Then
                Dim txt As TextBox = DirectCast(ctrl, TextBox)
                AddHandler txt.TextChanged, AddressOf ChangesMade
            End If

            If TypeOf ctrl Is MaskedTextBox Then
                Dim txt As MaskedTextBox = DirectCast(ctrl, MaskedTextBox)
                AddHandler txt.TextChanged, AddressOf ChangesMade
            End If

            If TypeOf ctrl Is ComboBox Then
                Dim cbo As ComboBox = DirectCast(ctrl, ComboBox)
                AddHandler cbo.SelectedValueChanged, AddressOf ChangesMade
            End If

            If TypeOf ctrl Is RichTextBox Then
                Dim txt As RichTextBox = DirectCast(ctrl, RichTextBox)
                AddHandler txt.TextChanged, AddressOf ChangesMade
            End If
            If TypeOf ctrl Is CheckBox Then
                ' This check box is excluded, so toggling it does not count as an edit.
                If ctrl.Name <> "cboxNurAktive" Then
                    Dim txt As CheckBox = DirectCast(ctrl, CheckBox)
                    AddHandler txt.CheckedChanged, AddressOf ChangesMade
                End If
            End If
            If TypeOf ctrl Is CheckedListBox Then
                Dim clbox As CheckedListBox = DirectCast(ctrl, CheckedListBox)
                AddHandler clbox.ItemCheck, AddressOf ChecketListBoxChange
            End If
        Next
    End Sub

    Private Sub ChangesMade(sender As Object, e As EventArgs)
        FormDataChanged = True
        Dim objtype As Type = sender.GetType
        If objtype.Name = "MaskedTextBox" Then
            Dim masked As MaskedTextBox = DirectCast(sender, MaskedTextBox)
            ' A masked box that receives 01.01.1900 is set back to its blank mask. That value then
            ' shows as an empty date instead of a real one.
            If masked.Text = "01.01.1900" Then masked.Text = "  .  .    "

        End If
    End Sub

    Private Sub ChecketListBoxChange(sender As Object, e As ItemCheckEventArgs)
        FormDataChanged = True
    End Sub

    ''' <summary>
    ''' Collects matching controls into L by walking the control tree recursively. A leading "*"
    ''' matches the end of the name, a trailing "*" matches the start, and otherwise the whole name
    ''' must match; all comparisons are case-insensitive. For example, "txt*" matches txtPrioritaet
    ''' because its first three lowercased characters are "txt". Names shorter than the key are
    ''' skipped before any Substring call.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), _
                                Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean

        If L Is Nothing Then L = New List(Of Control)
        Dim found As Boolean = False
        Dim matched As Boolean
        If Key IsNot Nothing Then Key = Key.ToLower

        If BaseControl.HasChildren Then
            For Each ctrl As Control In BaseControl.Controls
                matched = False
                If Key Is Nothing Then
                    matched = True
                Else
                    If ctrl.Name.Length >= Key.Length Then
                        Key = Key.ToLower
                        If Key.StartsWith("*") Then
                            If Key.Substring(1) = ctrl.Name.ToLower.Substring(ctrl.Name.Length - (Key.Length - 1), Key.Length - 1) Then matched = True
                        ElseIf Key.EndsWith("*") Then
                            If Key.Substring(0, Key.Length - 1) = ctrl.Name.ToLower.Substring(0, Key.Length - 1) Then matched = True
                        Else
                            If Key = ctrl.Name.ToLower Then matched = True
                        End If
                    End If
                End If
                If matched Then
                    L.Add(ctrl)
                    ' After the first match, children of later siblings are no longer searched.
                    ' The loop still adds matches on the current level, and the recursive call
                    ' goes back to the default False.
                    If ReturnAtFirstElement Then found = True
                End If
                If Not found Then
                    GetControl(ctrl, Key, L)
                End If

            Next
        End If
        ' Reports whether L holds any control, including entries it already held before this call.
        If (L.Count - 1) > -1 Then Return True
        Return False
    End Function

#End Region


    Private Sub frmPPlan_Load(sender As Object, e As EventArgs) Handles Me.Load
        Refresh_List()

        sec.Set_Form_Security(Me)

    End Sub


    Public Sub Refresh_List(Optional ByVal searchstring As String = "")

        ' The filter text is read from the toolbar search box.
        pruefplan.Get_Eintraege(C1Daten, 0, tsTxtSearch.Text)


        ' Fresh Bitmap copies are made on each refresh because the previous ones are disposed
        ' below when the value items are replaced.
        Dim ImageStarted As New System.Drawing.Bitmap(ImageList1.Images(0))
        Dim ImageCompleted As New System.Drawing.Bitmap(ImageList1.Images(1))
        Dim ImageAborted As New System.Drawing.Bitmap(ImageList1.Images(2))
        Dim ImageUnprimed As New System.Drawing.Bitmap(ImageList1.Images(3))
        Dim i1 As New ValueItem
        Dim i2 As New ValueItem
        Dim i3 As New ValueItem
        Dim i4 As New ValueItem

        i1.DisplayValue = ImageStarted
        i1.Value = 0
        i2.DisplayValue = ImageCompleted
        i2.Value = 1
        i3.DisplayValue = ImageAborted
        i3.Value = 2
        i4.DisplayValue = ImageUnprimed
        i4.Value = 3

        ' Disposes the bitmaps from the last refresh before clearing, so repeated refreshes do not
        ' keep old images alive.
        For Each oldItem As ValueItem In C1Daten.Columns("Icon").ValueItems.Values
            Dim oldImage As System.Drawing.Bitmap = TryCast(oldItem.DisplayValue, System.Drawing.Bitmap)
            If oldImage IsNot Nothing Then oldImage.Dispose()
        Next
        C1Daten.Columns("Icon").ValueItems.Values.Clear()
        C1Daten.Columns("Icon").ValueItems.Values.Add(i1)
        C1Daten.Columns("Icon").ValueItems.Values.Add(i2)
        C1Daten.Columns("Icon").ValueItems.Values.Add(i3)
        C1Daten.Columns("Icon").ValueItems.Values.Add(i4)
        ' With Translate on, a cell value of 0 to 3 is shown as the matching image. For example, a
        ' row whose Icon value is 2 shows ImageList1.Images(2).
        C1Daten.Columns("Icon").ValueItems.Translate = True

        C1Daten.Splits(0).DisplayColumns("icon").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
    End Sub

    Private Sub C1Daten_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Daten.MouseDown
        ' Moves the current row to the row under the pointer, so a right-click menu acts on the
        ' clicked row and not the previously selected one.
        C1Daten.Bookmark = C1Daten.RowContaining(e.Y)
    End Sub


    Private Sub C1Daten_RowColChange(sender As Object, e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Daten.RowColChange

        Refresh_Details()

    End Sub
    Public Sub Refresh_Details()
        Try
            ' Fields are cleared first. If reading a cell throws, the Catch ends the method,
            ' leaving that field and every one after it empty instead of showing the previous
            ' plan's values.
            txtPruefgegenstand.Text = ""
            txtPrioritaet.Text = ""
            txtPeriodizitaet.Text = ""
            txtZeitpunkt.Text = ""
            txtVerantwortlich.Text = ""
            txtVerantwortungISI.Text = ""
            txtVerantwortlichPlan.Text = ""
            txtBeschreibung.Text = ""
            txtBezeichnung.Text = ""
            txtGueltigbis.Text = ""

            ' Appending "" turns a Nothing cell value into an empty string for the text box.
            txtPruefgegenstand.Text = C1Daten.Columns("Pruefgegenstand").Value & ""
            txtPeriodizitaet.Text = C1Daten.Columns("Periodizitaet").Value & ""
            txtPrioritaet.Text = C1Daten.Columns("Prioritaet").Value & ""
            txtZeitpunkt.Text = C1Daten.Columns("Zeitpunkt").Value & ""
            txtVerantwortlich.Text = C1Daten.Columns("Verantwortung").Value & ""
            txtVerantwortungISI.Text = C1Daten.Columns("Verantwortung_ISI").Value & ""
            txtVerantwortlichPlan.Text = C1Daten.Columns("VerantwortungPlan").Value & ""
            txtBeschreibung.Text = C1Daten.Columns("Beschreibung").Value & ""
            txtBezeichnung.Text = C1Daten.Columns("Bezeichnung").Value & ""
            txtGueltigbis.Text = C1Daten.Columns("Gueltig_bis").Value & ""

            DokumenteAllgemein.Show_Toolbar = False
            DokumenteAllgemein.ConnectionString = Globals.sConnectionString
            DokumenteAllgemein.Mitarbeiternr = Globals.clsmitarbeiter.iMitarbeiternr.Value
            DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Pruefplan
            ' This conversion throws when the plan number cell cannot be read as an integer. The
            ' Catch then leaves the document panel unrefreshed and the two check boxes at their
            ' previous state.
            DokumenteAllgemein.ThemaNr = CType(C1Daten.Columns("PruefplanNr").Value, Integer)
            ' Runs after the connection, employee, document type and plan number are set.
            ' TempFilePath is assigned only after this call.
            DokumenteAllgemein.Refresh_Dokumente()
            DokumenteAllgemein.TempFilePath = Globals.clsapplication.sTmp_filepath.Value

            cbKeinMail.Checked = If(C1Daten.Columns("Kein_Mailversand").Value = True, True, False)
            cbSelbstkontrolle.Checked = If(C1Daten.Columns("Selbstkontrolle").Value = True, True, False)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSBtnAddNew_Click(sender As Object, e As EventArgs) Handles TSBtnAddNew.Click
        ' Opened without a Pruefplannr, so the detail form starts a new entry.
        Dim frmDetail As New frmPruefplanDetail
        frmDetail.MdiParent = Me.MdiParent
        ' The handle identifies this form in the detail form's events. The event handler compares
        ' it with Me.Handle to ignore events meant for other list forms.
        frmDetail.PruefplanHandler = Me.Handle
        frmDetail.Show()

    End Sub

    Private Sub DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DetailsAnzeigenBearbeitenToolStripMenuItem.Click
        Try
            c1bookmark = C1Daten.Bookmark
            Dim frmDetail As New frmPruefplanDetail
            ' If the current row has no usable plan number, the conversion throws and no detail
            ' form is opened.
            frmDetail.Pruefplannr = CType(C1Daten.Columns("pruefplannr").Value, Integer)
            frmDetail.MdiParent = Me.MdiParent
            frmDetail.PruefplanHandler = Me.Handle
            frmDetail.Show()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub C1Daten_DoubleClick(sender As Object, e As EventArgs) Handles C1Daten.DoubleClick
        Try
            DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles both the Saved and Closed events of the detail form. The key is the plan number to
    ''' reselect after the grid is reloaded.
    ''' </summary>
    Private Sub evh_Pruefplandetail_Saved(ByVal handler As Integer, ByVal key As Integer) Handles evh.Pruefplandetail_Closed, evh.Pruefplandetail_Saved
        Try
            Debug.WriteLine("Form recived Saved")
            If handler = Me.Handle Then
                Refresh_List()
                ' Scans every row after reloading. Each row whose PruefplanNr equals key becomes
                ' current and refreshes the details, so if several match, the last one stays
                ' selected.
                For i As Integer = 0 To C1Daten.Splits(0).Rows.Count - 1
                    If C1Daten.Columns("PruefplanNr").CellValue(i) = key Then
                        C1Daten.Bookmark = i
                        Refresh_Details()
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsBtnSearchStruktur_Definition_Click(sender As Object, e As EventArgs) Handles tsBtnSearchStruktur_Definition.Click
        Refresh_List(tsTxtSearch.Text)
    End Sub

    ''' <summary>
    ''' Empties the search box before reloading, so the list is fetched without a filter.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles tsbtnFilterAufheben.Click
        tsTxtSearch.Text = ""
        Refresh_List(tsTxtSearch.Text)
    End Sub

    Private Sub tsTxtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles tsTxtSearch.KeyDown
        ' Enter in the search box does the same as the search button.
        If e.KeyCode = Keys.Enter Then
            tsBtnSearchStruktur_Definition_Click(sender, e)
        End If
    End Sub

    Private Sub DefinitionAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinitionAnzeigenToolStripMenuItem.Click
        Dim fr As New frmVorgabeDefinition
        ' Opens a modal dialog for the definition referenced by the selected row.
        fr.Key = CType(C1Daten.Columns("VorgabeDefinitionNr").Value, Integer)
        fr.ShowDialog()
    End Sub

    Private Sub NeueDefinitionErfassenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeueDefinitionErfassenToolStripMenuItem.Click
        TSBtnAddNew_Click(sender, e)
    End Sub

    Private Sub VorgabeAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VorgabeAnzeigenToolStripMenuItem.Click
        Dim fr As New frmVorgabe(CType(C1Daten.Columns("Pruefplannr").Value, Integer), False)
        fr.MdiParent = Me.MdiParent
        fr.Show()

    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub TSBtnDelete_Click(sender As Object, e As EventArgs) Handles TSBtnDelete.Click
        Try
            Dim result As Integer
            ' Loads the selected plan into the pruefplan object before asking for confirmation.
            ' Delete_Data then acts on the loaded record, and the list is reloaded so the deleted
            ' row disappears.
            result = pruefplan.Get_Data(CType(C1Daten.Columns("Pruefplannr").Value, Integer))
            If MsgBox("Prüfplaneintrag wirklich löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                pruefplan.Get_Data(CType(C1Daten.Columns("Pruefplannr").Value, Integer))
                pruefplan.Delete_Data(0)
                Refresh_List()


            End If
        Catch ex As Exception
            ' Errors from loading or deleting are shown to the user instead of being raised.
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PrüfschrittGenerierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrüfschrittGenerierenToolStripMenuItem.Click
        Generate_Action()
    End Sub

    ''' <summary>
    ''' Runs the stored procedure generate_pruefschritt for the selected plan number and the current
    ''' employee number on a new connection. Errors while building the command are caught by the
    ''' outer Try, and errors while opening or executing by the inner one; both show the message.
    ''' </summary>
    Public Function Generate_Action()
        Try
            Dim dsUpdate As New DataSet
            Dim conUpdate As New SqlClient.SqlConnection
            Dim daUpdate As New SqlClient.SqlDataAdapter("", conUpdate)
            Dim SqlCmd As New SqlClient.SqlCommand


            SqlCmd.CommandText = "generate_pruefschritt"
            ' An Int parameter with size 4, precision 10 and scale 0, whose value is read from the
            ' selected row at this point.
            SqlCmd.Parameters.Add(New SqlClient.SqlParameter("@pruefplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, C1Daten.Columns("Pruefplannr").Value))
            SqlCmd.Parameters.Add(New SqlClient.SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))


            SqlCmd.CommandType = CommandType.StoredProcedure

            SqlCmd.Connection = conUpdate
            Try
                conUpdate.ConnectionString = Globals.sConnectionString
                conUpdate.Open()

                SqlCmd.ExecuteNonQuery()

                MsgBox("Generierung abgeschlossen")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Runs on success and on failure, so the connection is closed and the command and
                ' adapter are disposed either way.
                conUpdate.Close()
                daUpdate.Dispose()
                SqlCmd.Dispose()

            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
