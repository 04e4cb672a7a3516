' Edits one named domain table in a grid. The constructor loads the table, and Load binds the grid
' to its first DataTable and sets the column captions. Each cell edit stamps audit fields, and a
' row whose first column is still empty gets a new key and default values. Save and close both
' write the changes back. Both also clear global caches of column and tooltip data after the
' matching table is edited. For the "Auswertung" table only, a context menu copies report files
' between the database and the file system, keyed by the current row's Auswertungnr.
Imports AssetMgmt.Utils
Public Class frmDomainEditor
    ''' <summary>
    ''' Created in the constructor and disposed in FormClosing, so every handler relies on it
    ''' between those two points.
    ''' </summary>
    Private Domaintable As AssetMgmt.Sysadmin.DomainTable
    Private tablename As String
    Private SpaltenTitel As New AssetMgmt.Utils.Tabellenspalte
    Sub New(ByVal tblname As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Domaintable = New AssetMgmt.Sysadmin.DomainTable(tblname, 0, "")
        Me.Text = "Domaineditor: " & tblname
        tablename = tblname
    End Sub

    Private Sub frmDomainEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only this table gets the report context menu, and this comparison is case-sensitive,
        ' unlike the UCase checks further down.
        If (Domaintable.Tablename = "Auswertung") Then
            Me.C1Daten.ContextMenuStrip = Me.ContextMenuStripAuswertung
        End If

        Me.C1Daten.DataSource = Domaintable.Tabledata
        ' The grid shows only the first table of the data set, so the loaded data must contain at
        ' least one table.
        Me.C1Daten.DataMember = Domaintable.Tabledata.Tables(0).TableName

        Call SpaltenTitel.Spaltentitel_aktualisieren(Me.C1Daten, tablename, Domaintable.Tabledata.Tables(0), True)

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        BeendenToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub frmDomainEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancel keeps the form open. Yes saves, and if changes are still pending after saving,
        ' the form also stays open. No closes the form without saving.
        If (Domaintable.Tabledata.HasChanges() = True) Then
            Dim myMessageWin As New MyMessage
            Dim answer As MsgBoxResult
            answer = myMessageWin.Show_MessageYesNoCancel(3)
            If (answer = vbCancel) Then
                e.Cancel = True
                Exit Sub
            ElseIf (answer = vbYes) Then
                Domaintable.Save_Data()
                If Domaintable.Tabledata.HasChanges() Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

        End If

        ' After the column table has been edited, the cached global column rows are emptied so
        ' they no longer hold data from before the edit.
        If (UCase(tablename) = "SPALTEN") Then
            Globals.Spaltendaten.Rows.Clear()
        End If

        ' Only reached when closing goes ahead, because the cancel paths exit earlier.
        Domaintable.dispose()

    End Sub


    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        Try
            Domaintable.Save_Data()
            If (UCase(tablename) = "SPALTEN") Then
                Globals.Spaltendaten.Rows.Clear()
            End If

            ' The tooltip cache is cleared only here on save, not on close.
            If (UCase(tablename) = "TOOLTIP") Then
                Globals.ToolTipDaten.Tables.Clear()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub C1Daten_AfterColUpdate(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles C1Daten.AfterColUpdate

        Try
            Dim i As Integer

            ' Every column edit restamps the row's modification time and current employee number,
            ' matching fields by lower-case name.
            For i = 0 To Me.C1Daten.Columns.Count - 1

                If (LCase(Me.C1Daten.Columns(i).DataField) = "mutiert_am") Then
                    Me.C1Daten.Columns(i).Value = Now
                End If
                If (LCase(Me.C1Daten.Columns(i).DataField) = "mutierer") Then
                    Me.C1Daten.Columns(i).Value = clsmitarbeiter.iMitarbeiternr.Value
                End If
            Next
            ' Column 0 is treated as the key, and DBNull there marks a new row. For example, after
            ' the first edit of an added row, the key is fetched for this table name, and the
            ' tenant number, creation time and aktiv=1 are filled in.
            If (Me.C1Daten.Columns(0).Value Is DBNull.Value) Then
                Dim clsCB As New AssetMgmt.DB.clsMyKey_Tabelle
                Try
                clsCB.cpMainConnectionProvider = conn
                Dim key As Long = clsCB.get_dbkey(tablename)
                Me.C1Daten.Columns(0).Value = key
                For i = 0 To Me.C1Daten.Columns.Count - 1
                    If (LCase(Me.C1Daten.Columns(i).DataField) = "mandantnr") Then
                        Me.C1Daten.Columns(i).Value = clsmitarbeiter.iMandantnr.Value
                    End If
                    If (LCase(Me.C1Daten.Columns(i).DataField) = "erstellt_am") Then
                        Me.C1Daten.Columns(i).Value = Now
                    End If
                    If (LCase(Me.C1Daten.Columns(i).DataField) = "aktiv") Then
                        Me.C1Daten.Columns(i).Value = 1
                    End If
                Next
                Finally
                    ' The key helper is disposed even if fetching the key throws, and the outer
                    ' Catch swallows the error, so the grid edit continues.
                    clsCB.Dispose()
                End Try
            End If


        Catch

        End Try
    End Sub

    Private Sub C1Daten_AfterInsert(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1Daten.AfterInsert

    End Sub

    Private Sub C1Daten_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles C1Daten.FetchCellTips
        ' Looks up the tooltip for the hovered column by table and field name. If the lookup
        ' fails, the cell tip is left unset.
        Dim Spalte As New Tabellenspalte
        Spalte.Tabelle = tablename
        Try
            Spalte.Feld = Me.C1Daten.Columns(e.ColIndex).DataField
            Spalte.getspalte()
            e.CellTip = Spalte.TipText
        Catch

        End Try

        Spalte = Nothing
    End Sub

    Private Sub ReportdateiDBToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportdateiDBToolStripMenuItem.Click
        OpenFileDialog1.Filter = "Report-Dateien|*.rpt|Alle Dateien|*.*"
        If (OpenFileDialog1.ShowDialog() = DialogResult.OK AndAlso OpenFileDialog1.FileName <> "") Then
            Dim docmgmt As New QUAVAREL.VV.Utils.MyDocMgmt
            ' Stores the chosen file under the current row's Auswertungnr and writes the returned
            ' name into CR_Filename. That grid value is saved only through the normal save path.
            Me.C1Daten.Columns("CR_Filename").Value = docmgmt.Save_RptDatei(Me.C1Daten.Columns("Auswertungnr").Value, OpenFileDialog1.FileName)
            docmgmt = Nothing
        End If
    End Sub

    Private Sub ReportdateiFilesystemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportdateiFilesystemToolStripMenuItem.Click
        SaveFileDialog1.Filter = "Report-Dateien|*.rpt|Alle Dateien|*.*"
        If (SaveFileDialog1.ShowDialog() = DialogResult.OK AndAlso SaveFileDialog1.FileName <> "") Then
            Dim docmgmt As New QUAVAREL.VV.Utils.MyDocMgmt
            ' The reverse of the menu item above: writes the stored report for the current row to
            ' the chosen path.
            docmgmt.Get_RptDatei(Me.C1Daten.Columns("Auswertungnr").Value, SaveFileDialog1.FileName)
            docmgmt = Nothing
        End If
    End Sub

End Class
