' Lists Massnahmeplan entries in a C1 TrueDBGrid, shows the current row's fields and its attached
' documents in a detail area, and opens other windows to add, edit or view related data. Loading
' and deleting go through one clsMassnahmeplan instance, while generating a Massnahme calls a
' stored procedure directly. Detail windows receive this form's window handle. When they report
' saved or closed through the shared global event handler, that handle is matched, so only this
' form reloads and selects the row again. Input-control handlers set FormDataChanged, which
' Check_Changes checks before closing.
Imports AssetMgmt.clsMassnahmeplan
Imports C1.Win.C1TrueDBGrid
Imports System.Windows.Forms

Public Class frmMassnahmeplan

#Region "Field Def."

    Dim sec As New Utils.MySecurity
    Dim msg As New Utils.MyMessage
    Dim FormReadonly As Boolean = False
    ''' <summary>
    ''' Set to True by ChangesMade and ChecketListBoxChange; Check_Changes reads it, and clears it
    ''' when the user answers No.
    ''' </summary>
    Dim FormDataChanged As Boolean = False
    Dim Anzeige As Boolean = False


    Dim OnGetData As Boolean


    'Zum Merk der Grid-Zelle
    Private c1bookmark As Object
    Private c2bookmark As Object

    ''' <summary>
    ''' Data object for the list and for deletion; it is disposed in FormularClosing when closing
    ''' goes ahead.
    ''' </summary>
    Private massnahmeplan As New clsMassnahmeplan
    ''' <summary>
    ''' Declared WithEvents over the global handler instance so evh_Pruefplandetail_Saved can use
    ''' Handles on its detail-window events.
    ''' </summary>
    Private WithEvents evh As MyGenericEventHandler = Globals.MyEventHanlder

#End Region
    Private Sub FormularClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        FormReadonly = True

        If FormReadonly Then
            Exit Sub
        End If


        If Not Check_Changes() Then
            e.Cancel = True
        Else
            'Diverse Variablen zurücksetzen
            massnahmeplan.Dispose()
            Me.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the form may close and False to keep it open. Only the Cancel answer keeps
    ''' it open. Yes returns True without saving here, and No also drops the changed flag.
    ''' </summary>
    Private Function Check_Changes() As Boolean

        If FormReadonly Then
            Return True
        End If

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
        End If
        Return True

    End Function

    ''' <summary>
    ''' Collects the form's controls at every depth through GetControl with the pattern "*", which
    ''' matches any non-empty name, and wires each input control's change event to the change
    ''' tracking.
    ''' </summary>
    Private Sub AddChanges(ByVal Container As Control)
        Dim L As New List(Of Control)
        GetControl(Me, "*", L)

        Dim eh As New EventHandler(AddressOf ChangesMade)


        For Each C As Control In L
            If TypeOf (C) Is TextBox Then
                Dim c1 As TextBox = DirectCast(C, TextBox)
                AddHandler c1.TextChanged, eh
            End If
            If TypeOf (C) Is MaskedTextBox Then
                Dim c1 As MaskedTextBox = DirectCast(C, MaskedTextBox)
                AddHandler c1.TextChanged, eh
            End If
            If TypeOf (C) Is ComboBox Then
                Dim c1 As ComboBox = DirectCast(C, ComboBox)
                AddHandler c1.SelectedValueChanged, eh
            End If

            If TypeOf (C) Is RichTextBox Then
                Dim c1 As RichTextBox = DirectCast(C, RichTextBox)
                AddHandler c1.TextChanged, eh
            End If
            If TypeOf (C) Is CheckBox Then
                Dim c1 As CheckBox = DirectCast(C, CheckBox)
                'Alle CheckBoxen ausser die, die nur als Anzeige-Filter dienen
                If Not C.Name = "cboxNurAktive" Then
                    AddHandler c1.CheckedChanged, eh

                End If

            End If
            If TypeOf (C) Is CheckedListBox Then
                Dim c1 As CheckedListBox = DirectCast(C, CheckedListBox)
                ' CheckedListBox.ItemCheck uses ItemCheckEventHandler, not EventHandler, so it
                ' cannot share eh and needs its own handler.
                AddHandler c1.ItemCheck, AddressOf ChecketListBoxChange
            End If

        Next
    End Sub
    ''' <summary>
    ''' Marks the form as changed and, for masked date boxes, replaces the placeholder date
    ''' 01.01.1900 with the empty mask.
    ''' </summary>
    Private Sub ChangesMade(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Dim c1 As Type
        FormDataChanged = True

        'Habe das Problem, dass sobald ich einen Datumswert lösche, die Maske dafür sorgt, dass wieder ein Datum eingesetzt wird
        'Dies bedeutet aber, dass ich eine Änderung mache
        'Um das zu verhindern, setze ich das gelöschte Datum auf 0
        'Somit kann kein Datum gelöscht werden.

        c1 = sender.GetType
        ' The check compares the runtime type name, so a control derived from MaskedTextBox would
        ' not match here.
        If c1.Name = "MaskedTextBox" Then
            Dim i As MaskedTextBox = DirectCast(sender, MaskedTextBox)
            If i.Text = "01.01.1900" Then
                ' Setting Text raises TextChanged again and re-enters this handler. The second
                ' pass sees the empty mask, so it does not repeat.
                i.Text = "  .  .    "
            End If
        End If

    End Sub
    Private Sub ChecketListBoxChange(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        FormDataChanged = True
    End Sub

    ''' <summary>
    ''' Walks BaseControl's children recursively and adds to L the controls whose lower-cased name
    ''' matches Key. "*abc" matches a suffix, "abc*" a prefix, anything else must match the whole
    ''' name, and Nothing matches every control. Returns True when L holds at least one control,
    ''' including any that were already in it.
    ''' </summary>
    Private Function GetControl(ByVal BaseControl As Control, ByVal Key As String, ByRef L As List(Of Control), Optional ByVal ReturnAtFirstElement As Boolean = False) As Boolean
        If L Is Nothing Then
            L = New List(Of Control)
        End If


        Dim found As Control
        Dim Add2List As Boolean
        Dim Exit_ As Boolean = False


        If Not Key Is Nothing Then Key = Key.ToLower

        If Not BaseControl.HasChildren Then
        Else
            For Each found In BaseControl.Controls

                'process all basecontrols and add them to the list
                Add2List = False
                If Key Is Nothing Then
                    Add2List = True
                Else
                    ' This length check comes before the Substring calls, which would otherwise go
                    ' past the end of a short name. With "*", names of length 0 are skipped.
                    If found.Name.Length < Key.Length Then GoTo skipadd

                    Key = Key.ToLower
                    If Key.StartsWith("*") Then
                        ' Suffix match, e.g. key "*nr" and name "txtNr": the name has length 5, so
                        ' Substring(5-2, 2) gives "nr", which equals Key.Substring(1). With key
                        ' "*", both sides are "", so every named control matches.
                        If Key.Substring(1) = found.Name.ToLower.Substring(found.Name.Length - (Key.Length - 1), Key.Length - 1) Then
                            Add2List = True
                        End If
                    ElseIf Key.EndsWith("*") Then
                        ' Prefix match, e.g. key "txt*" and name "txtBezeichnung": both sides of
                        ' the comparison are "txt".
                        If Key.Substring(0, Key.Length - 1) = found.Name.ToLower.Substring(0, Key.Length - 1) Then
                            Add2List = True
                        End If
                    Else
                        If Key = found.Name.ToLower Then
                            Add2List = True
                        End If
                    End If
                End If

skipadd:
                If Add2List Then
                    L.Add(found)
                    ' Exit_ only stops the descent into children. Siblings at this level are still
                    ' tested and added, and the recursive call below does not pass
                    ' ReturnAtFirstElement.
                    If ReturnAtFirstElement Then Exit_ = True
                End If


                'And the child controls to the List
                If Not Exit_ Then GetControl(found, Key, L)
            Next
        End If

        'Return the list
        If L.Count - 1 > -1 Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub New()
        InitializeComponent()
        ' Refresh_List takes images 0 to 3 from this list for the status icons, so the global list
        ' must hold at least four images before Load runs.
        Me.ImageList1 = Globals.GueltigImages
    End Sub

    Private Sub frmPPlan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Refresh_List()
    End Sub

#Region "Main"
#Region "Refresh Methods"
    ''' <summary>
    ''' Reloads the grid through Get_Eintraege with the text currently in tsTxtSearch as the filter,
    ''' then maps the numeric Icon column to status bitmaps. Callers change the filter by setting
    ''' that box before the call.
    ''' </summary>
    Public Sub Refresh_List(Optional searchstring As String = "")
        Dim IconGreen As Bitmap
        Dim IconYellow As Bitmap
        Dim IconRot As Bitmap
        Dim IconSand As Bitmap


        massnahmeplan.Get_Eintraege(Me.C1Daten, 0, Me.tsTxtSearch.Text)

        'Symbole holen, um diese im Grid entsprechend anzeigen zu können
        IconGreen = New Bitmap(Me.ImageList1.Images(0))
        IconYellow = New Bitmap(Me.ImageList1.Images(1))
        IconRot = New Bitmap(Me.ImageList1.Images(2))
        IconSand = New Bitmap(Me.ImageList1.Images(3))

        Dim GreenValue As New ValueItem
        Dim YellowValue As New ValueItem
        Dim RedValue As New ValueItem
        Dim Sandvalue As New ValueItem

        GreenValue.DisplayValue = IconGreen
        GreenValue.Value = 0 'Status 0: Definition wird neu erfasst und kann noch nicht freigegeben werden
        YellowValue.DisplayValue = IconYellow
        YellowValue.Value = 1 'Status 1: Definition ist für die Freigabe bereit
        RedValue.DisplayValue = IconRot
        RedValue.Value = 2 'Status 2: Definition ist gültig
        Sandvalue.DisplayValue = IconSand
        Sandvalue.Value = 3 'Status 3:Definition ist ausser Kraft

        Me.C1Daten.Columns("Icon").ValueItems.Values.Add(GreenValue)
        Me.C1Daten.Columns("Icon").ValueItems.Values.Add(YellowValue)
        Me.C1Daten.Columns("Icon").ValueItems.Values.Add(RedValue)
        Me.C1Daten.Columns("Icon").ValueItems.Values.Add(Sandvalue)
        ' With Translate on, the grid shows the bitmap whose ValueItem.Value equals the cell
        ' value, e.g. a cell holding 2 shows image 2, instead of the number.
        Me.C1Daten.Columns("Icon").ValueItems.Translate = True

        Me.C1Daten.Splits(0).DisplayColumns("icon").Style.HorizontalAlignment = AlignHorzEnum.Center
    End Sub

    Private Sub C1Daten_MouseDown(sender As Object, e As MouseEventArgs) Handles C1Daten.MouseDown
        ' Moves the current row to the row under the pointer on any mouse press, so context-menu
        ' commands act on the row that was clicked.
        C1Daten.Bookmark = C1Daten.RowContaining(e.Y)
    End Sub
    Private Sub C1Daten_RowColChange(sender As Object, e As RowColChangeEventArgs) Handles C1Daten.RowColChange

        ' Each change of current row or column fills the detail fields and the documents panel
        ' again from the new current row.
        Me.Refresh_Details()
    End Sub
    ''' <summary>
    ''' Fields are cleared first. Empty (DBNull) cells are shown as empty text, so the later fields
    ''' and the documents panel are still filled.
    ''' </summary>
    Public Sub Refresh_Details()
        Try


            Me.txtPruefgegenstand.Text = ""
            Me.txtPrioritaet.Text = ""
            Me.txtPeriodizitaet.Text = ""
            Me.txtZeitpunkt.Text = ""
            Me.txtVerantwortlich.Text = ""
            Me.txtVerantwortungISI.Text = ""
            Me.txtBeschreibung.Text = ""
            Me.txtBezeichnung.Text = ""
            Me.txtGueltigbis.Text = ""

            Me.txtPruefgegenstand.Text = Me.C1Daten.Columns("Pruefgegenstand").Value & ""
            Me.txtPeriodizitaet.Text = Me.C1Daten.Columns("Periodizitaet").Value & ""
            Me.txtPrioritaet.Text = Me.C1Daten.Columns("Prioritaet").Value & ""
            Me.txtZeitpunkt.Text = Me.C1Daten.Columns("Zeitpunkt").Value & ""
            Me.txtVerantwortlich.Text = Me.C1Daten.Columns("Verantwortung").Value & ""
            Me.txtVerantwortungISI.Text = Me.C1Daten.Columns("Verantwortung_ISI").Value & ""
            Me.txtBeschreibung.Text = Me.C1Daten.Columns("Beschreibung").Value & ""
            Me.txtBezeichnung.Text = Me.C1Daten.Columns("Bezeichnung").Value & ""
            Me.txtGueltigbis.Text = Me.C1Daten.Columns("Gueltig_bis").Value & ""

            'Dokumente zuweisen
            Me.DokumenteAllgemein.Show_Toolbar = False
            Me.DokumenteAllgemein.ConnectionString = AssetMgmt.Globals.sConnectionString
            Me.DokumenteAllgemein.Mitarbeiternr = AssetMgmt.Globals.clsmitarbeiter.iMitarbeiternr.Value
            Me.DokumenteAllgemein.Doktype = ThemenDokumente.DocumentType.Massnahmeplan
            ' The documents panel is keyed by the current row's massnahmeplannr. The exception
            ' handler below silently ends the update, leaving the fields filled up to that point.
            Me.DokumenteAllgemein.ThemaNr = Me.C1Daten.Columns("massnahmeplannr").Value
            Me.DokumenteAllgemein.Refresh_Dokumente()
            Me.DokumenteAllgemein.TempFilePath = AssetMgmt.Globals.clsapplication.sTmp_filepath.Value

        Catch ex As Exception

        End Try


    End Sub
#End Region

#Region "Kontextmenu-Functions"


    Private Sub TSBtnAddNew_Click(sender As Object, e As EventArgs) Handles TSBtnAddNew.Click

        'Neue Massnahme erstellen
        Dim frmMP As New frmMassnahmeplanDetail
        ' The detail window keeps this handle and sends it back with its saved and closed events,
        ' which lets evh_Pruefplandetail_Saved tell this list apart from other open lists.
        frmMP.massnahmeplanHandler = Me.Handle
        frmMP.MdiParent = Me.MdiParent


        frmMP.Show()
    End Sub

    Private Sub DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DetailsAnzeigenBearbeitenToolStripMenuItem.Click
        Try
            'momentane Zelle (objekt) merken
            Me.c1bookmark = Me.C1Daten.Bookmark

            'Details Anzeigen
            Dim frmMP As New frmMassnahmeplanDetail
            ' Passing the current row's number makes the detail window load that entry.
            ' TSBtnAddNew_Click leaves it unset for a new entry.
            frmMP.massnahmeplannr = Me.C1Daten.Columns("massnahmeplannr").Value
            frmMP.MdiParent = Me.MdiParent
            frmMP.massnahmeplanHandler = Me.Handle
            frmMP.Show()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub C1Daten_DoubleClick(sender As Object, e As EventArgs) Handles C1Daten.DoubleClick
        Try
            Me.DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender, e)
        Catch ex As Exception

        End Try

    End Sub


#End Region

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click, BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub NeuAnmeldenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeuAnmeldenToolStripMenuItem.Click
        ' Assumes this form is an MDI child of frmMain. The cast fails for any other parent, and
        ' the click is passed on to the main window's menu item.
        CType(MdiParent, frmMain).NeuAnmeldenToolStripMenuItem.PerformClick()
    End Sub


    ''' <summary>
    ''' Runs for saves and for closes of a detail window. Only events carrying this form's handle
    ''' reload the list, after which the loop searches the rows for the returned key and makes that
    ''' row current again.
    ''' </summary>
    Private Sub evh_Pruefplandetail_Saved(handler As Integer, key As Integer) Handles evh.MassnahmeplanDetail_Saveed, evh.MassnahmeplanDetail_Closed
        Try
            If handler = Me.Handle Then
                Me.Refresh_List()

                'Lesezeichen neu setzen
                For idx = 0 To Me.C1Daten.Splits(0).Rows.Count - 1
                    ' Every row whose massnahmeplannr equals key becomes current in turn and
                    ' refreshes the details, so the last matching row wins.
                    If Me.C1Daten.Columns("massnahmeplannr").CellValue(idx) = key Then
                        Me.C1Daten.Bookmark = idx
                        Me.Refresh_Details()
                    End If
                Next
            End If
        Catch

        End Try
    End Sub

#End Region
    Private Sub tsBtnSearchStruktur_Definition_Click(sender As Object, e As EventArgs) Handles tsBtnSearchStruktur_Definition.Click
        ' Refresh_List reads the filter from tsTxtSearch itself, so the box's content decides the
        ' result.
        Me.Refresh_List(Me.tsTxtSearch.Text)
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles tsbtnFilterAufheben.Click
        ' Emptying the box before reloading removes the filter, because Refresh_List reads it from
        ' there.
        Me.tsTxtSearch.Text = ""
        Me.Refresh_List(Me.tsTxtSearch.Text)
    End Sub

    Private Sub tsTxtSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles tsTxtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the search box runs the same search as the toolbar button.
            Me.tsBtnSearchStruktur_Definition_Click(sender, e)
        End If
    End Sub


    Private Sub DefinitionAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinitionAnzeigenToolStripMenuItem.Click
        Dim frmVorg As New frmVorgabeDefinition
        frmVorg.Key = C1Daten.Columns("VorgabeDefinitionNr").Value
        ' Opens the definition with the current row's VorgabeDefinitionNr as a modal dialog; this
        ' list stays blocked until it closes.
        frmVorg.ShowDialog()
    End Sub

    Private Sub NeueDefinitionErfassenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NeueDefinitionErfassenToolStripMenuItem.Click
        Me.TSBtnAddNew_Click(sender, e)
    End Sub

    Private Sub VorgabeAnzeigenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VorgabeAnzeigenToolStripMenuItem.Click
        ' Unlike the definition dialog, this window opens non-modal as an MDI child of the same
        ' parent.
        Dim frmVorg As New frmVorgabe(Me.C1Daten.Columns("massnahmeplannr").Value, True)
        frmVorg.MdiParent = Me.MdiParent
        frmVorg.Show()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        Me.DetailsAnzeigenBearbeitenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub TSBtnDelete_Click(sender As Object, e As EventArgs) Handles TSBtnDelete.Click
        Try
            Dim Dataset As Integer
            Dim Deleted As Boolean

            Dataset = massnahmeplan.Get_Data(Me.C1Daten.Columns("Massnahmeplannr").Value)

            ' Deletion and the reload of the list run only on a Yes answer; No leaves the list as
            ' it is.
            If MsgBox("Massnahme löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The number is read from the grid's current row again after the confirmation,
                ' just before deleting. A failure shows its message from the Catch.
                Dataset = massnahmeplan.Get_Data(Me.C1Daten.Columns("massnahmeplannr").Value)
                Deleted = massnahmeplan.Delete_Data(0)
                Refresh_List()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub MassnahmeGenerierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MassnahmeGenerierenToolStripMenuItem.Click
        'Massnahme generieren
        Generate_Action()
    End Sub

    ''' <summary>
    ''' Runs the stored procedure generate_massnahme for the grid's current massnahmeplannr and the
    ''' signed-in employee number, then reports success or the error text in a message box.
    ''' </summary>
    Public Function Generate_Action()
        Try


            Dim MyDataset As New System.Data.DataSet
            Dim DBConn As New System.Data.SqlClient.SqlConnection
            Dim DA As New System.Data.SqlClient.SqlDataAdapter("", DBConn)
            Dim dbCommand As New System.Data.SqlClient.SqlCommand

            dbCommand.CommandText = "generate_massnahme"

            ' The value for @massnahmeplannr is read from the grid's current row when the command
            ' is built, so the row selected at the moment of the click is used.
            dbCommand.Parameters.Add(New SqlClient.SqlParameter("@massnahmeplannr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Me.C1Daten.Columns("massnahmeplannr").Value))
            dbCommand.Parameters.Add(New SqlClient.SqlParameter("@mitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Globals.clsmitarbeiter.iMitarbeiternr.Value))

            dbCommand.CommandType = Data.CommandType.StoredProcedure
            dbCommand.Connection = DBConn

            Try
                DBConn.ConnectionString = Globals.sConnectionString
                DBConn.Open()
                dbCommand.ExecuteNonQuery()
                MsgBox("Generierung abgeschlossen")
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                ' The Finally block closes the connection and disposes the adapter and command
                ' whether ExecuteNonQuery succeeded or failed.
                Call DBConn.Close()
                Call DA.Dispose()
                Call dbCommand.Dispose()
            End Try
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try


    End Function
End Class
