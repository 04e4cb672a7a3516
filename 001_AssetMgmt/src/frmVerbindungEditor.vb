' Edits link records between two domain tables. The left and right grids show the two source
' tables read-only. The bottom grid shows the link-table rows for the current row of whichever
' side has focus. Any row change, focus switch, link action or quit first runs check_changes,
' which saves or discards pending bottom-grid edits before the bottom table is rebuilt. Linking
' writes one bottom row per selected row on the opposite side, saving and reloading after each
' insert.
Imports C1.Win.C1TrueDBGrid

Public Class frmVerbindungEditor


    ''' <summary>
    ''' 1 means the left grid's current row filters the bottom table and 2 means the right grid's.
    ''' The value is passed as the second argument of the bottom DomainTable constructor, together
    ''' with that row's key.
    ''' </summary>
    Dim Fokus As Integer = 1 'Fokus linke Tabelle
    Dim Domaintableleft, Domaintableright As AssetMgmt.Sysadmin.DomainTable
    Dim domaintablebottom As AssetMgmt.Sysadmin.DomainTable

    Dim SpaltenTitel As New Utils.Tabellenspalte

    Dim SysadminfunktionNr As Integer
    Dim TablenameLeft As String
    Dim TablenameRight As String
    Dim TablenameBottom As String

    ''' <summary>
    ''' Stays True until Load finishes, so check_changes skips its test while domaintablebottom has
    ''' not been created yet.
    ''' </summary>
    Dim first As Boolean = True


    Private msg As New Utils.MyMessage

    ''' <summary>
    ''' Both side tables are loaded with filter 0 and an empty key. The bottom table is only built
    ''' later, in Refresh_Bottomtable.
    ''' </summary>
    Sub New(ByVal TableLeft As String, ByVal TableRight As String, ByVal TableBottom As String, ByVal SysadminfnktNr As Integer)
        InitializeComponent()
        Domaintableleft = New AssetMgmt.Sysadmin.DomainTable(TableLeft, 0, "")
        Domaintableright = New AssetMgmt.Sysadmin.DomainTable(TableRight, 0, "")
        TablenameLeft = TableLeft
        TablenameRight = TableRight
        TablenameBottom = TableBottom
        SysadminfunktionNr = SysadminfnktNr
    End Sub

    Private Sub FrmVerbindungEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        C1DatenLeft.DataSource = Domaintableleft.Tabledata
        C1DatenLeft.DataMember = Domaintableleft.Tabledata.Tables(0).TableName
        C1DatenRight.DataSource = Domaintableright.Tabledata
        C1DatenRight.DataMember = Domaintableright.Tabledata.Tables(0).TableName

        'Spaltentitel aktualisieren
        SpaltenTitel.Spaltentitel_aktualisieren(C1DatenLeft, TablenameLeft, Domaintableleft.Tabledata)
        SpaltenTitel.Spaltentitel_aktualisieren(C1DatenRight, TablenameRight, Domaintableright.Tabledata)

        ' Fokus starts at 1, so the first bottom table is filtered by the current left row.
        Refresh_Bottomtable()

        C1DatenLeft.AllowAddNew = False 'Kein Hinzufügen erlaubt
        C1DatenLeft.AllowDelete = False 'Kein Löschen erlaubt
        C1DatenLeft.AllowUpdate = False 'Kein Updaten erlaubt

        C1DatenRight.AllowAddNew = False 'Kein Hinzufügen erlaubt
        C1DatenRight.AllowDelete = False 'Kein Löschen erlaubt
        C1DatenRight.AllowUpdate = False 'Kein Updaten erlaubt

        ' AllowUpdate is left on for the bottom grid, so existing link rows can be edited. New
        ' links come only through BtnVerbinden.
        C1DatenBottom.AllowAddNew = False 'Kein Hinzufügen erlaubt
        C1DatenBottom.AllowDelete = False 'Kein Löschen erlaubt


        GrpBoxLeft.Text = TablenameLeft
        GrpBoxRight.Text = TablenameRight
        GrpBoxBottom.Text = TablenameBottom

        first = False


    End Sub

    ''' <summary>
    ''' Asks about pending edits, disposes the old bottom table, then builds a new one from
    ''' TablenameBottom, Fokus and the first-column value of the focused grid's current row.
    ''' </summary>
    Private Sub Refresh_Bottomtable()

        check_changes()
        Try
            ' On the first call domaintablebottom is still Nothing, so this throws and the empty
            ' Catch ignores it.
            domaintablebottom.dispose()

        Catch
        End Try
        Dim Nr As String = ""
        If Fokus = 1 Then
            ' Column 0 of each side grid is taken as the record key, the same column BtnVerbinden
            ' reads.
            Nr = CStr(C1DatenLeft.Columns(0).Value)
        Else
            Nr = CStr(C1DatenRight.Columns(0).Value)
        End If
        domaintablebottom = New AssetMgmt.Sysadmin.DomainTable(TablenameBottom, Fokus, Nr)
        C1DatenBottom.DataSource = domaintablebottom.Tabledata
        C1DatenBottom.DataMember = domaintablebottom.Tabledata.Tables(0).TableName

        'Spaltentitel aktualisieren
        SpaltenTitel.Spaltentitel_aktualisieren(C1DatenBottom, TablenameBottom, domaintablebottom.Tabledata)


    End Sub

    Private Sub BtnFocusLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFocusLeft.Click
        Fokus = 1
        ' ImageIndex 1 marks the active side and 2 marks the inactive one.
        BtnFocusLeft.ImageIndex = 1
        BtnFocusRight.ImageIndex = 2
        Refresh_Bottomtable()
    End Sub

    Private Sub BtnFocusRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnFocusRight.Click
        Fokus = 2
        BtnFocusRight.ImageIndex = 1
        BtnFocusLeft.ImageIndex = 2

        Refresh_Bottomtable()
    End Sub

    ''' <summary>
    ''' Before Load finishes this does nothing. After that, if the bottom DataSet has pending
    ''' changes, message 3 asks the user: Yes saves them, any other answer reverts them with
    ''' RejectChanges.
    ''' </summary>
    Private Sub check_changes()

        If first = True Then
            Return
        End If
        If domaintablebottom.Tabledata.HasChanges Then
            Dim Check As MsgBoxResult
            Check = msg.Show_MessageYesNo(3)
            If Check = MsgBoxResult.Yes Then
                domaintablebottom.Save_Data()
            Else
                domaintablebottom.Tabledata.RejectChanges()
            End If
        End If

    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        check_changes()
        Me.Close()

    End Sub

    Private Sub TSBtnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnQuit.Click
        check_changes()
        Me.Close()
    End Sub

    Private Sub FrmVerbindungEditor_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps the right focus button 10 pixels from the right edge. Its Left is set so the link
        ' button's right half reaches into the second panel, for example panel width 400 and
        ' button width 80 give 360.
        BtnFocusRight.Left = Me.Width - (BtnFocusRight.Width + 10)
        BtnVerbinden.Left = CInt(SplitContainer2.Panel1.Width - (BtnVerbinden.Width / 2))
    End Sub

    Private Sub TSBtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBtnSave.Click
        ' Saves directly, without the confirmation that check_changes shows.
        domaintablebottom.Save_Data()
    End Sub

    ''' <summary>
    ''' After any cell edit, every column whose field is mutiert_am (any case) gets the current
    ''' time, and every mutierer column gets the current employee number.
    ''' </summary>
    Private Sub C1DatenBottom_AfterColUpdate(ByVal sender As System.Object, ByVal e As C1.Win.C1TrueDBGrid.ColEventArgs) Handles C1DatenBottom.AfterColUpdate
        Dim i As Integer
        For i = 0 To C1DatenBottom.Columns.Count - 1
            If LCase(C1DatenBottom.Columns(i).DataField) = "mutiert_am" Then
                C1DatenBottom.Columns(i).Value = Now()
            End If
            If LCase(C1DatenBottom.Columns(i).DataField) = "mutierer" Then
                C1DatenBottom.Columns(i).Value = clsmitarbeiter.iMitarbeiternr.Value
            End If
        Next
    End Sub

    Private Sub C1DatenLeft_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DatenLeft.DoubleClick
        Try
            ' Double-clicking either grid runs the same link action as the button.
            BtnVerbinden_Click(sender, e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Private Sub TBLeft_Click(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1DatenLeft.RowColChange
        Try
            ' Refresh_Bottomtable calls check_changes again, but by then the edits have already
            ' been saved or rejected, so the user is asked only once.
            check_changes()
            Refresh_Bottomtable()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub C1DatenRight_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DatenRight.DoubleClick
        Try
            BtnVerbinden_Click(sender, e)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub TBRight_Click(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.RowColChangeEventArgs) Handles C1DatenRight.RowColChange
        check_changes()
        Refresh_Bottomtable()
    End Sub

    Private Sub BtnVerbinden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnVerbinden.Click
        check_changes()

        Dim Zeilen_Links As Integer = C1DatenLeft.SelectedRows.Count
        Dim Zeilen_Rechts As Integer = C1DatenRight.SelectedRows.Count
        Dim Zeilen As Integer = 0
        Dim iterating As Boolean

        Dim selectedrows As C1.Win.C1TrueDBGrid.SelectedRowCollection
        Dim Nrtemp_links, Nrtemp_rechts As Integer

        Nrtemp_links = 0
        Nrtemp_rechts = 0

        'Ins Bottomgrid werden Verbindungen geschrieben
        'Anzahl Zeilen hängt von Fokus ab
        'Ist der Fokus auf der rechten Seite, so sind es so viel Zeilen, wie rechts gewählt sind
        'auf der linken Seite (MIT STRG Taste)
        'Muss aus Logikgründen nacheinander in die Bottomtable geschrieben werden.
        '*********************************

        If (Fokus = 1 And Zeilen_Links > 1) _
        Or (Fokus = 2 And Zeilen_Rechts > 1) Then
            msg.show_standardmessage(4, MsgBoxStyle.Exclamation)
            Return
        End If

        ' The rows to insert come from the selection on the side opposite the focus.
        If Fokus = 1 Then
            Zeilen = Zeilen_Rechts
            selectedrows = C1DatenRight.SelectedRows
        End If

        If Fokus = 2 Then
            Zeilen = Zeilen_Links
            selectedrows = C1DatenLeft.SelectedRows
        End If

        ' With nothing selected opposite, the loop runs once, linking the current rows of both
        ' grids.
        If Zeilen = 0 Then
            'Falls nur eine Zeile benötigt wird, kommt es zum Iterieren auf den aktuellen Datensatz 
            Zeilen = Zeilen + 1
            iterating = True
        End If


        For j As Integer = 0 To Zeilen - 1

            If Fokus = 1 Then
                ' The focused side always contributes its current row's key.
                Nrtemp_links = CInt(C1DatenLeft.Columns(0).Value)

                If iterating = True Then
                    Nrtemp_rechts = CInt(C1DatenRight.Columns(0).Value)
                Else
                    ' CellValue reads the key of the j-th selected row without moving the cursor.
                    ' For example, with focus left and right rows 2 and 5 selected, the loop
                    ' inserts two links: current left with row 2, then current left with row 5.
                    Nrtemp_rechts = CInt(C1DatenRight.Columns(0).CellValue(selectedrows(j)))
                End If
            Else
                Nrtemp_rechts = CInt(C1DatenRight.Columns(0).Value)
                If iterating = True Then
                    Nrtemp_links = CInt(C1DatenLeft.Columns(0).Value)
                Else
                    Nrtemp_links = CInt(C1DatenLeft.Columns(0).CellValue(selectedrows(j)))
                End If
            End If

            ' The first column names of the left and right tables name the bottom table's key
            ' fields. The right key is passed as a string.
            domaintablebottom.Insert_Bottom_Table(Domaintableleft.Tabledata.Tables(0).Columns(0).ColumnName, Nrtemp_links, _
                                                  Domaintableright.Tabledata.Tables(0).Columns(0).ColumnName, CStr(Nrtemp_rechts))
            ' Each insert is saved and the bottom table rebuilt from the focused current row, so
            ' the next insert goes into a fresh table.
            domaintablebottom.Save_Data()
            Refresh_Bottomtable()
        Next


    End Sub

    ''' <summary>
    ''' The tooltip text is looked up by bottom table name and the column's data field. Any failure
    ''' leaves the cell without a tip.
    ''' </summary>
    Private Sub C1DatenBottom_FetchCellTips(ByVal sender As Object, ByVal e As C1.Win.C1TrueDBGrid.FetchCellTipsEventArgs) Handles C1DatenBottom.FetchCellTips
        Dim spalten_det As New Utils.Tabellenspalte
        spalten_det.Tabelle = TablenameBottom
        Try
            spalten_det.Feld = C1DatenBottom.Columns(e.ColIndex).DataField.ToString
            spalten_det.getspalte()
            e.CellTip = spalten_det.TipText
        Catch
        End Try
        spalten_det = Nothing
    End Sub
End Class
