' Shows the first table of a passed DataSet in a read-only grid, and lets the user print it,
' export it to Excel or a delimited file, or remove selected columns. The constructor stores the
' DataSet and report name and may replace the shared temp path used by the quick Excel export. The
' Load handler binds and formats the grid, and column removal rebinds and repeats that formatting.
' The shared DatatableToExcel drives Excel through late-bound COM and writes every value cell by
' cell. Only Tables(0) is ever shown or exported.
Imports System.Windows.Forms
Imports System.ComponentModel

Public Class frmAuswertung
    Private Auswertungsdaten As DataSet
    Private Auswertungsname As String
    ''' <summary>
    ''' The field receives the caller's DataSet reference, so removing columns later changes the
    ''' caller's table as well.
    ''' </summary>
    Sub New(Auswertungname As String, ByRef Auswerungsdaten As DataSet, Optional tempfilepath As String = "")
        InitializeComponent()
        ' An empty argument keeps the existing Globals.TmpFilepath, while a non-empty one replaces
        ' it for all later quick exports.
        If tempfilepath <> "" Then
            Globals.TmpFilepath = tempfilepath
        End If
        Me.Text &= ": " & Auswertungname
        Auswertungsdaten = Auswerungsdaten
        Auswertungsname = Auswertungname
    End Sub
    Private Sub frmAuswertung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any exception is discarded, so formatting stops at the column that failed and the grid
        ' stays as far as it got.
        Try
            C1Daten.DataSource = Auswertungsdaten
            C1Daten.DataMember = Auswertungsdaten.Tables(0).TableName
            ' Grid columns are addressed by the same index as table columns, so the grid must
            ' mirror the table's column order.
            For intC = 0 To Auswertungsdaten.Tables(0).Columns.Count - 1
                C1Daten.Splits(0).DisplayColumns(intC).AutoSize()
                If C1Daten.Columns(intC).DataType.Name = "DateTime" Then
                    C1Daten.Columns(intC).NumberFormat = "dd.MM.yyyy HH:mm:ss"
                End If
                ' This width is set after AutoSize, so it overrides the automatic width for that
                ' column.
                If C1Daten.Columns(intC).Caption = "Journaleintrag" Then
                    C1Daten.Splits(0).DisplayColumns(intC).Width = 250
                End If
                ' Locking every column keeps the grid read-only.
                C1Daten.Splits(0).DisplayColumns(intC).Locked = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TSBtnExcelExport_Click(sender As Object, e As EventArgs) Handles TSBtnExcelExport.Click
        Cursor = Cursors.WaitCursor
        Dim CurrentDate As String

        CurrentDate = System.IO.Path.GetRandomFileName
        ' Dropping the last four characters removes the dot and the three-character extension, so
        ' "abcdefgh.xyz" becomes "abcdefgh".
        CurrentDate = CurrentDate.Substring(0, Len(CurrentDate) - 4)
        CurrentDate = Globals.TmpFilepath + "\" + CurrentDate & ""

        Dim fname As String
        fname = CurrentDate & ".xlsx"

        ' The Boolean result is ignored here, because failures are already reported by a message
        ' box inside the export.
        DatatableToExcel(Auswertungsdaten.Tables(0), fname)
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Column names go into row 1 and data starts at row 2, with 1-based column numbers. The
    ''' function returns True only after the workbook has been saved and reopened.
    ''' </summary>
    Public Shared Function DatatableToExcel(aDataTable As System.Data.DataTable, aOutputFilename As String) As Boolean
        Application.DoEvents()

        Dim xls, _wb, wsh As Object
        Dim col As Data.DataColumn
        Dim row As Data.DataRow
        Dim colidx As Integer
        Dim rowidx As Integer
        Dim Retval As Boolean

        ' These plain objects are replaced once Excel starts. If CreateObject fails, IsComObject
        ' filters them out during cleanup.
        xls = New Object
        _wb = New Object
        wsh = New Object

        Try
            Application.DoEvents()

            xls = CreateObject("Excel.application")
            _wb = xls.Workbooks.add()
            wsh = _wb.ActiveSheet()

            colidx = 0
            For Each col In aDataTable.Columns
                colidx += 1
                ' Application.Cells writes to the active sheet, which is the same sheet held in
                ' wsh.
                xls.Cells(1, colidx) = col.ColumnName
            Next

            rowidx = 0
            For Each row In aDataTable.Rows
                rowidx += 1
                colidx = 0
                For Each col In aDataTable.Columns
                    colidx += 1
                    ' If Excel rejects the raw value, it is retried as text with a leading
                    ' apostrophe. If that also fails, a placeholder note is written in its place.
                    Try
                        xls.Cells(rowidx + 1, colidx) = row.Item(col.ColumnName)
                    Catch ex As Exception
                        Dim strVal As String
                        strVal = row.Item(col.ColumnName)
                        strVal = "'" & strVal
                        Try
                            xls.Cells(rowidx + 1, colidx) = strVal
                        Catch ex2 As Exception
                            xls.Cells(rowidx + 1, colidx) = "'* Text beim Export entfernt"
                        End Try
                        Continue For
                    End Try
                Next
            Next

            ' AutoFit runs after all values are written, so the column widths match the final
            ' content.
            wsh.Columns().AutoFit()
            _wb.SaveAs(aOutputFilename)
            ' The saved file is opened again and Excel is made visible, leaving it running for the
            ' user.
            xls.Workbooks.Open(aOutputFilename)
            xls.Visible = True
            wsh = Nothing
            _wb = Nothing
            xls = Nothing
            Retval = True

        Catch ex As Exception
            ' On failure Retval stays False. Excel is then closed without prompts, and each COM
            ' reference that is still live is released.
            MsgBox(ex.Message)
            Try
                xls.DisplayAlerts = False
                xls.Quit()
            Catch
            End Try
            For Each comObj As Object In New Object() {wsh, _wb, xls}
                If comObj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(comObj) Then System.Runtime.InteropServices.Marshal.FinalReleaseComObject(comObj)
            Next
        End Try

        Return Retval
    End Function

    Private Sub TSBtnPrint_Click(sender As Object, e As EventArgs) Handles TSBtnPrint.Click
        Dim HeadFont As New Font("Arial", 12, FontStyle.Bold)
        Dim BoldFont As New Font("Arial", 12, FontStyle.Regular)

        With C1Daten.PrintInfo
            .PageHeaderStyle.Font = HeadFont

            .PageSettings.Margins.Bottom = 20
            .PageSettings.Margins.Top = 80
            .PageSettings.Landscape = True
            ' In the footer, \p and \P expand to the current page number and the page count. The
            ' print time is fixed when the preview is built.
            .PageFooter = "Seite \p von \P" & vbLf & "Druckdatum " & Now
            .PageHeader = Auswertungsname
            .ShowProgressForm = True
            .UseGridColors = True
            .RepeatColumnHeaders = True

            .VarRowHeight = C1.Win.C1TrueDBGrid.PrintInfo.RowHeightEnum.LikeGrid
            .WrapText = C1.Win.C1TrueDBGrid.PrintInfo.WrapTextEnum.Wrap
            ' Breaking on columns lets a table wider than a page continue onto following pages.
            .PageBreak = C1.Win.C1TrueDBGrid.PrintInfo.PageBreaksEnum.OnColumn
            .FillAreaWidth = C1.Win.C1TrueDBGrid.PrintInfo.FillEmptyEnum.ExtendAll

            .PrintPreview()
        End With
    End Sub

    Private Sub TSBtnQuit_Click(sender As Object, e As EventArgs) Handles TSBtnQuit.Click
        Me.Close()
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub C1Daten_FetchScrollTips(sender As Object, e As C1.Win.C1TrueDBGrid.FetchScrollTipsEventArgs) Handles C1Daten.FetchScrollTips
        ' Populates the scroll tips.
        Try
            Select Case e.ScrollBar
                Case C1.Win.C1TrueDBGrid.ScrollBarEnum.Horizontal
                    ' The horizontal tip shows the caption of the column being scrolled to.
                    e.ScrollTip = C1Daten.Columns(e.ColIndex).Caption
                Case C1.Win.C1TrueDBGrid.ScrollBarEnum.Vertical
                    ' The vertical tip is 1-based, so e.Row 0 in a 120-row table shows "1 / 120".
                    e.ScrollTip = (e.Row + 1).ToString & " / " & Auswertungsdaten.Tables(0).Rows.Count.ToString
            End Select
            e.TipStyle.ForeColor = Color.Blue
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Deleting is offered only while at least one column is selected.
        If C1Daten.SelectedCols.Count > 0 Then
            SpalteLöschenToolStripMenuItem.Enabled = True
        Else
            SpalteLöschenToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub SpalteLöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpalteLöschenToolStripMenuItem.Click
        For intC As Integer = 0 To C1Daten.SelectedCols.Count - 1
            ' Each column is removed by its grid caption, so the caption must equal the table
            ' column name.
            Auswertungsdaten.Tables(0).Columns.Remove(C1Daten.SelectedCols(intC).Caption)
            Auswertungsdaten.AcceptChanges()
        Next
        ' Clearing DataSource first forces the grid to rebuild its columns from the reduced table.
        ' This step is unlike Load, because here it has no Try block.
        C1Daten.DataSource = Nothing
        C1Daten.DataSource = Auswertungsdaten
        C1Daten.DataMember = Auswertungsdaten.Tables(0).TableName

        For intC = 0 To Auswertungsdaten.Tables(0).Columns.Count - 1
            C1Daten.Splits(0).DisplayColumns(intC).AutoSize()
            If C1Daten.Columns(intC).DataType.Name = "DateTime" Then
                C1Daten.Columns(intC).NumberFormat = "dd.MM.yyyy HH:mm:ss"
            End If
            If C1Daten.Columns(intC).Caption = "Journaleintrag" Then
                C1Daten.Splits(0).DisplayColumns(intC).Width = 250
            End If
            C1Daten.Splits(0).DisplayColumns(intC).Locked = True
        Next
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        SaveFileDialog1.AddExtension = True
        SaveFileDialog1.Filter = "Excel-Dateien|*.xlsx|CSV-Dateien|*.CSV"
        SaveFileDialog1.DefaultExt = "xlsx"
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            If SaveFileDialog1.FileName <> "" Then
                ' The check ignores case; every other name, including the CSV choice, takes
                ' the semicolon export in the system ANSI code page.
                If SaveFileDialog1.FileName.EndsWith("xlsx", StringComparison.OrdinalIgnoreCase) Then
                    DatatableToExcel(Auswertungsdaten.Tables(0), SaveFileDialog1.FileName)
                Else
                    ' All grid rows are written with semicolons between fields and empty prefix
                    ' and suffix strings. Process.Start then opens the file with its associated
                    ' program.
                    C1Daten.ExportToDelimitedFile(SaveFileDialog1.FileName, C1.Win.C1TrueDBGrid.RowSelectorEnum.AllRows, ";", "", "", True, System.Text.Encoding.Default.BodyName)
                    Process.Start(SaveFileDialog1.FileName)
                End If
            End If
        End If
    End Sub
End Class
