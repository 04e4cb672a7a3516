' Shows Pruefplan entries from clspruefplan in the C1Daten grid and copies the current row into
' read-only text boxes, two check boxes and the DokumenteAllgemein document control. Refresh_List
' reloads the grid, and each row change calls Refresh_Details. Detail forms opened here get this
' form's window handle. When the shared event handler raises Saved or Closed with that handle, the
' list reloads and the edited row is selected again. Other menu items open definition or Vorgabe
' forms, delete the current entry, or run the generate_pruefschritt stored procedure for it.
Imports System.Data.SqlClient
Imports C1.Win.C1TrueDBGrid
Imports clsparameter


Public Class frmPPlan
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Refresh_List builds bitmaps from images 0 to 3 of ImageList1, so the list assigned here
        ' must hold at least four images.
        ImageList1 = GueltigImages
    End Sub
#Region "Form Level Property Declaration"
    Dim sec As New Utils.MySecurity
    Dim msg As New Utils.MyMessage
    ''' <summary>
    ''' When True, Check_Changes reports nothing to save, and the closing handler returns before any
    ''' check.
    ''' </summary>
    Dim FormReadonly As Boolean = False
    ''' <summary>
    ''' Set by ChangesMade and ChecketListBoxChange once handlers are attached by AddChanges. Read
    ''' by Check_Changes to decide whether to prompt.
    ''' </summary>
    Dim FormDataChanged As Boolean = False
    Dim Anzeige As Boolean = False
    Dim OnGetData As Boolean
    ''' <summary>
    ''' Holds the grid bookmark taken when a detail form is opened for the current row.
    ''' </summary>
    Dim c1bookmark As Object
    Dim c2bookmark As Object
#End Region

    Private Sub FormularClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Setting the flag here makes the handler return at once, so closing never asks
        ' Check_Changes.
        FormReadonly = True
        If FormReadonly Then
            'bypass all data checks
            Exit Sub
        ElseIf Not Check_Changes() Then
            e.Cancel = True
            Exit Sub
        End If

        pruefplan.Dispose()
        MyBase.Dispose()

    End Sub
    ''' <summary>
    ''' Returns True when the form may be left. The prompt (message 3 of msg) appears only while
    ''' FormDataChanged is True. Yes and No both allow leaving, and No also clears the flag. Cancel
    ''' returns False. Any other result leaves the Select and the function returns False, the
    ''' Boolean default.
    ''' </summary>
    Private Function Check_Changes() As Boolean
        If FormReadonly Then Return True
        If FormDataChanged Then
            Select Case msg.Show_MessageYesNoCancel(3)
                Case MsgBoxResult.Yes
                    Return True
                Case MsgBoxResult.Cancel
                    Return False
                Case MsgBoxResult.No
                    FormDataChanged = False
                    Return True
            End Select
        Else
            Return True 'no changes
        End If
    End Function
    ''' <summary>
    ''' Controls are gathered from the whole form with key "*". GetControl reads this as a suffix
    ''' match on an empty suffix. So every nested control with a non-empty name is collected, not
    ''' only those inside Container.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)

        Dim l As Generic.List(Of Control) = New Generic.List(Of Control)
        GetControl(Me, "*", l)

        For Each ctrl As Control In l
            If TypeOf ctrl Is TextBox Then
                AddHandler CType(ctrl, System.Windows.Forms.TextBox).TextChanged, AddressOf ChangesMade
            End If
            If TypeOf ctrl Is MaskedTextBox Then
                AddHandler CType(ctrl, System.Windows.Forms.MaskedTextBox).TextChanged, AddressOf ChangesMade
            End If
            If TypeOf ctrl Is System.Windows.Forms.ComboBox Then
                AddHandler CType(ctrl, System.Windows.Forms.ComboBox).SelectedValueChanged, AddressOf ChangesMade
            End If
            If TypeOf ctrl Is System.Windows.Forms.RichTextBox Then
                AddHandler CType(ctrl, System.Windows.Forms.RichTextBox).TextChanged, AddressOf ChangesMade
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckBox Then
                ' The check box named cboxNurAktive gets no handler, so toggling it never marks
                ' the form as changed.
                If ctrl.Name <> "cboxNurAktive" Then
                    AddHandler CType(ctrl, System.Windows.Forms.CheckBox).CheckedChanged, AddressOf ChangesMade
                End If
            End If
            If TypeOf ctrl Is System.Windows.Forms.CheckedListBox Then
                ' ItemCheck passes ItemCheckEventArgs, which does not fit ChangesMade's signature,
                ' so a separate handler sets the flag.
                AddHandler CType(ctrl, System.Windows.Forms.CheckedListBox).ItemCheck, AddressOf ChecketListBoxChange
            End If
        Next

    End Sub
    ''' <summary>
    ''' Any edit marks the form changed. A masked box showing the placeholder date 01.01.1900 is
    ''' blanked to its empty mask. That assignment raises TextChanged again, but the second pass
    ''' finds no placeholder and stops.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As Object, ByVal e As System.EventArgs)
        FormDataChanged = True
        Dim tp As System.Type = sender.GetType
        ' The test is on the exact type name, so a class derived from MaskedTextBox under another
        ' name is not blanked.
        If tp.Name = "MaskedTextBox" Then
            Dim m As MaskedTextBox = DirectCast(sender, MaskedTextBox)
            If m.Text = "01.01.1900" Then
                m.Text = "  .  .    "
            End If
        End If
    End Sub
    Private Sub ChecketListBoxChange(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        FormDataChanged = True
    End Sub
    ''' <summary>
    ''' Walks BaseControl's children depth first and appends matches to L. Matching ignores case.
    ''' "*abc" matches names ending in abc, "abc*" matches names starting with abc, any other key
    ''' needs the whole name, and Nothing matches every control. Example: key "txt*" on
    ''' txtBezeichnung compares "txt" with the first three letters "txt", so it matches. The result
    ''' is True whenever L holds any control, including ones already in it before the call.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As Generic.List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean
        'returns all controls or control which matches the key. The controls will be stored in a List().
        If L Is Nothing Then L = New Generic.List(Of Control)
        Dim testString As Boolean
        Dim ReturnValue As Boolean = False
        If Not Key Is Nothing Then
            Key = Key.ToLower
        End If
        If BaseControl.HasChildren Then
            For Each ctrl As Control In BaseControl.Controls
                testString = False
                If Key Is Nothing Then
                    testString = True
                Else
                    ' Names shorter than the key are skipped. This also keeps the Substring calls
                    ' below in range.
                    If ctrl.Name.Length >= Key.Length Then

                        Key = Key.ToLower

                        If Key.StartsWith("*") Then
                            'Character variant
                            'will search from end of the source string until the end is reached
                            If Key.Substring(1) = ctrl.Name.ToLower.Substring(ctrl.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                                testString = True
                            End If
                        ElseIf Key.EndsWith("*") Then
                            If Key.Substring(0, Key.Length - 1) = ctrl.Name.ToLower.Substring(0, Key.Length - 1) Then
                                testString = True
                            End If
                        Else
                            If Key = ctrl.Name.ToLower Then
                                testString = True
                            End If
                        End If
                    End If
                End If

                If testString Then
                    L.Add(ctrl)
                    ' After the first match, children of later controls on this level are no
                    ' longer searched, but siblings are still tested and added.
                    If ReturnAtFirstElement Then ReturnValue = True
                End If

                If ReturnValue = False Then
                    ' The recursive call passes the lowered key but not ReturnAtFirstElement, so
                    ' deeper levels collect every match.
                    GetControl(ctrl, Key, L)
                End If

            Next
        End If

        If L.Count - 1 > -1 Then Return True Else Return False

    End Function

    Private Sub frmPPlan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Refresh_List()
    End Sub
    ''' <summary>
    ''' One clspruefplan instance serves both the list load and the delete.
    ''' </summary>
    Private pruefplan As New clspruefplan
    ''' <summary>
    ''' WithEvents lets the Handles clause on evh_Pruefplandetail_Saved receive the detail forms'
    ''' Saved and Closed events.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = MyEventHanlder
    Public Sub Refresh_List(Optional ByVal searchstring As String = "")
        ' The filter comes from the current tsTxtSearch.Text, so a new search means setting the
        ' box before calling.
        pruefplan.Get_Eintraege(C1Daten, 0, tsTxtSearch.Text)

        Dim B1 As New Drawing.Bitmap(ImageList1.Images.Item(0))    'Grün
        Dim B2 As New Drawing.Bitmap(ImageList1.Images.Item(1))    'Gelb
        Dim B3 As New Drawing.Bitmap(ImageList1.Images.Item(2))    'Rot
        Dim B4 As New Drawing.Bitmap(ImageList1.Images.Item(3))    'in Arbeit
        Dim vi1 As New C1.Win.C1TrueDBGrid.ValueItem
        Dim vi2 As New C1.Win.C1TrueDBGrid.ValueItem
        Dim vi3 As New C1.Win.C1TrueDBGrid.ValueItem
        Dim vi4 As New C1.Win.C1TrueDBGrid.ValueItem
        vi1.DisplayValue = B1
        vi1.Value = 0
        vi2.DisplayValue = B2
        vi2.Value = 1
        vi3.DisplayValue = B3
        vi3.Value = 2
        vi4.DisplayValue = B4
        vi4.Value = 3
        ' A new set of bitmaps is built on each refresh. Disposing the previous set before Clear
        ' keeps earlier refreshes' bitmaps from piling up.
        For Each oldVi As C1.Win.C1TrueDBGrid.ValueItem In C1Daten.Columns.Item("Icon").ValueItems.Values
            If TypeOf oldVi.DisplayValue Is IDisposable Then CType(oldVi.DisplayValue, IDisposable).Dispose()
        Next
        C1Daten.Columns.Item("Icon").ValueItems.Values.Clear()
        C1Daten.Columns.Item("Icon").ValueItems.Values.Add(vi1)
        C1Daten.Columns.Item("Icon").ValueItems.Values.Add(vi2)
        C1Daten.Columns.Item("Icon").ValueItems.Values.Add(vi3)
        C1Daten.Columns.Item("Icon").ValueItems.Values.Add(vi4)
        ' With Translate on, a row whose Icon value is 2 shows bitmap B3 instead of the number.
        C1Daten.Columns.Item("Icon").ValueItems.Translate = True
        C1Daten.Splits(0).DisplayColumns("icon").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
    End Sub
    Private Sub C1Daten_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles C1Daten.MouseDown
        ' Moving the current row to the row under the pointer makes context menu actions and
        ' double click act on the row that was clicked.
        C1Daten.Bookmark = C1Daten.RowContaining(e.Y)
    End Sub
    Private Sub C1Daten_RowColChange(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1Daten.RowColChange
        Refresh_Details()
    End Sub
    Public Sub Refresh_Details()
        ' All boxes are blanked first. If a later column read throws, for example converting
        ' DBNull to String, the remaining boxes stay empty rather than keeping the previous row's
        ' text. The exception is then swallowed.
        Try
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
            txtPruefgegenstand.Text = C1Daten.Columns.Item("Pruefgegenstand").Value
            txtPeriodizitaet.Text = C1Daten.Columns.Item("Periodizitaet").Value
            txtPrioritaet.Text = C1Daten.Columns.Item("Prioritaet").Value
            txtZeitpunkt.Text = C1Daten.Columns.Item("Zeitpunkt").Value
            txtVerantwortlich.Text = C1Daten.Columns.Item("Verantwortung").Value
            txtVerantwortungISI.Text = C1Daten.Columns.Item("Verantwortung_ISI").Value
            txtVerantwortlichPlan.Text = C1Daten.Columns.Item("VerantwortungPlan").Value
            txtBeschreibung.Text = C1Daten.Columns.Item("Beschreibung").Value
            txtBezeichnung.Text = C1Daten.Columns.Item("Bezeichnung").Value
            txtGueltigbis.Text = C1Daten.Columns.Item("Gueltig_bis").Value
            ' The document control is pointed at document type 3 with the row's PruefplanNr, then
            ' refreshed.
            DokumenteAllgemein.Show_Toolbar = False
            DokumenteAllgemein.ConnectionString = sConnectionString
            DokumenteAllgemein.Mitarbeiternr = clsmitarbeiter.iMitarbeiternr.Value
            DokumenteAllgemein.Doktype = 3
            DokumenteAllgemein.ThemaNr = CType(C1Daten.Columns.Item("PruefplanNr").Value, Integer)
            DokumenteAllgemein.Refresh()
            DokumenteAllgemein.TempFilePath = clsapplication.sTmp_filepath.Value
            cbKeinMail.Checked = (C1Daten.Columns.Item("Kein_Mailversand").Value = True)
            cbSelbstkontrolle.Checked = (C1Daten.Columns.Item("Selbstkontrolle").Value = True)

        Catch ex As Exception

        End Try
    End Sub
    Private Sub TSBtnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnAddNew.Click
        Dim f As New frmPruefplanDetail()
        f.MdiParent = Me.MdiParent
        ' This window handle travels with the detail form. evh_Pruefplandetail_Saved compares it
        ' to decide whether an event belongs to this list.
        f.PruefplanHandler = Me.Handle
        f.Show()
    End Sub


    Private Sub DetailsAnzeigenBearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsAnzeigenBearbeitenToolStripMenuItem.Click
        Try
            ' Saved before the detail form opens, for the row being edited.
            c1bookmark = C1Daten.Bookmark
            Dim f As New frmPruefplanDetail
            f.Pruefplannr = C1Daten.Columns.Item("pruefplannr").Value
            f.MdiParent = Me.MdiParent
            f.PruefplanHandler = Me.Handle
            f.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub C1Daten_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Daten.DoubleClick
        Try
            DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Handles both Saved and Closed. Events raised for another form's handle are ignored.
    ''' Refresh_List rebuilds the grid, so the row whose PruefplanNr equals key is searched for and
    ''' selected again. Example: key 17 found at row 4 sets Bookmark 4 and reloads the details.
    ''' Errors are swallowed.
    ''' </summary>
    Private Sub evh_Pruefplandetail_Saved(ByVal handler As Integer, ByVal key As Integer) Handles evh.Pruefplandetail_Saved, evh.Pruefplandetail_Closed
        Try
            If CType(handler, IntPtr) = Me.Handle Then
                Refresh_List()
                For i As Integer = 0 To C1Daten.Splits(0).Rows.Count - 1
                    If C1Daten.Columns.Item("PruefplanNr").CellValue(i) = key Then
                        C1Daten.Bookmark = i
                        Refresh_Details()
                    End If
                Next
            End If
        Catch

        End Try
    End Sub

    Private Sub tsBtnSearchStruktur_Definition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnSearchStruktur_Definition.Click
        Refresh_List(tsTxtSearch.Text)

    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnFilterAufheben.Click
        tsTxtSearch.Text = ""
        Refresh_List(tsTxtSearch.Text)
    End Sub

    Private Sub tsTxtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tsTxtSearch.KeyDown
        ' Enter in the search box runs the same search as the button.
        If e.KeyCode = Keys.Enter Then
            tsBtnSearchStruktur_Definition_Click(sender, e)
        End If
    End Sub

    Private Sub DefinitionAnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinitionAnzeigenToolStripMenuItem.Click
        Dim f As New frmVorgabeDefinition
        f.Key = CType(C1Daten.Columns.Item("VorgabeDefinitionNr").Value, Integer)
        ' Opened modally for the current row's VorgabeDefinitionNr.
        f.ShowDialog()
    End Sub

    Private Sub NeueDefinitionErfassenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeueDefinitionErfassenToolStripMenuItem.Click
        TSBtnAddNew_Click(sender, e)
    End Sub


    Private Sub VorgabeAnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VorgabeAnzeigenToolStripMenuItem.Click
        ' Opened as a non-modal MDI child for the current row's Pruefplannr.
        Dim frmVorgabe As New frmVorgabe(C1Daten.Columns.Item("Pruefplannr").Value, False)
        frmVorgabe.MdiParent = Me.MdiParent
        frmVorgabe.Show()


    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub TSBtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnDelete.Click
        Try
            Dim nr As Integer = pruefplan.Get_Data(C1Daten.Columns.Item("Pruefplannr").Value)
            If MsgBox("Prüfplaneintrag wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Get_Data loads the selected entry into pruefplan, and Delete_Data(0) acts on
                ' what is loaded. So this load must stay right before the delete. Any error is
                ' shown in a message box.
                pruefplan.Get_Data(C1Daten.Columns.Item("Pruefplannr").Value)
                pruefplan.Delete_Data(0)
                Refresh_List()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub PrüfschrittGenerierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrüfschrittGenerierenToolStripMenuItem.Click
        Generate_Action()
    End Sub
    ''' <summary>
    ''' Runs generate_pruefschritt for the selected Pruefplannr and the current employee, then
    ''' reports completion. A failure while opening or executing shows its message instead.
    ''' </summary>
    Public Function Generate_Action()
        Try

            Dim dsPruefplaene As New DataSet
            Dim connPruefplan As New System.Data.SqlClient.SqlConnection
            Dim adpPruefplan As New System.Data.SqlClient.SqlDataAdapter("", connPruefplan)
            Dim cmdPruefplan As New System.Data.SqlClient.SqlCommand
            '----------------------------------------------------------
            cmdPruefplan.CommandText = "generate_pruefschritt"
            ' Full SqlParameter constructor: Int of size 4, nullable, precision 10, scale 0, no
            ' source column, Proposed row version. The last argument is the value.
            cmdPruefplan.Parameters.Add(New SqlParameter("@pruefplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, C1Daten.Columns.Item("Pruefplannr").Value))
            cmdPruefplan.Parameters.Add(New SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, clsmitarbeiter.iMitarbeiternr.Value))
            cmdPruefplan.CommandType = CommandType.StoredProcedure
            '----------------------------------------------------------
            cmdPruefplan.Connection = connPruefplan
            '----------------------------------------------------------
            Try
                connPruefplan.ConnectionString = sConnectionString
                connPruefplan.Open()
                '----------------------------------------------------------
                cmdPruefplan.ExecuteNonQuery()
                MsgBox("Generierung abgeschlossen")

            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' Runs on success and failure alike, so the connection is closed even when Open or
                ' ExecuteNonQuery threw.
                connPruefplan.Close()
                adpPruefplan.Dispose()
                cmdPruefplan.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Function

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub
End Class
