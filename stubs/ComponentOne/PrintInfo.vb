' Stand-in for ComponentOne True DBGrid's print settings (C1.Win.C1TrueDBGrid.PrintInfo): prints
' the displayed rows of the visible columns into a print preview.
Imports System.Drawing.Printing

Namespace C1.Win.C1TrueDBGrid

    Public Class PrintInfo
        Public Enum RowHeightEnum
            LikeGrid
        End Enum

        Public Enum WrapTextEnum
            Wrap
        End Enum

        Public Enum PageBreaksEnum
            OnColumn
        End Enum

        Public Enum FillEmptyEnum
            ExtendAll
        End Enum

        Private ReadOnly m_Grid As C1TrueDBGrid
        Private m_Seite As PageSettings

        Public ReadOnly Property PageHeaderStyle As New GridStyle
        Public Property PageHeader As String = ""
        Public Property PageFooter As String = ""
        ''' <summary>
        ''' ShowProgressForm through FillAreaWidth are only stored here: the printout ignores them
        ''' and shows column captions on every page, whereas ComponentOne applies these settings.
        ''' </summary>
        Public Property ShowProgressForm As Boolean
        Public Property UseGridColors As Boolean
        Public Property RepeatColumnHeaders As Boolean
        Public Property VarRowHeight As RowHeightEnum
        Public Property WrapText As WrapTextEnum
        Public Property PageBreak As PageBreaksEnum
        Public Property FillAreaWidth As FillEmptyEnum

        Friend Sub New(grid As C1TrueDBGrid)
            m_Grid = grid
        End Sub

        Public Property PageSettings As PageSettings
            Get
                If m_Seite Is Nothing Then m_Seite = New PageSettings
                Return m_Seite
            End Get
            Set(value As PageSettings)
                m_Seite = value
            End Set
        End Property

        ' Page header, column captions and rows in equally wide columns; in the footer "\p" is the
        ' page number and "\P" the page count.
        Public Sub PrintPreview()
            Using dlg As New PrintPreviewDialog With {.Document = Dokument()}
                dlg.ShowDialog()
            End Using
        End Sub

        Private Function Dokument() As PrintDocument
            Dim doc As New PrintDocument With {.DefaultPageSettings = PageSettings}
            Dim iZeile, iSeite As Integer
            AddHandler doc.BeginPrint, Sub()
                                           iZeile = 0
                                           iSeite = 0
                                       End Sub
            AddHandler doc.PrintPage,
                Sub(s As Object, e As PrintPageEventArgs)
                    Dim g As Graphics = e.Graphics, r As Rectangle = e.MarginBounds
                    Dim f As Font = m_Grid.Font, fk As Font = If(PageHeaderStyle.Font, f)
                    Dim zh As Single = f.GetHeight(g) + 2
                    Dim sp As List(Of C1DataColumn) = m_Grid.Columns.FindAll(Function(c) c.m_Spalte.Visible)
                    ' Rows are the font height plus 2 each, five are held back, and columns share
                    ' the width equally, instead of ComponentOne's use of the grid's own row
                    ' heights and column widths.
                    Dim pro As Integer = Math.Max(1, CInt(Math.Floor((r.Height - fk.GetHeight(g)) / zh)) - 5)
                    Dim w As Single = CSng(r.Width / Math.Max(1, sp.Count))
                    iSeite += 1
                    Dim y As Single = r.Top
                    g.DrawString(PageHeader, fk, Brushes.Black, r.Left, y)
                    y += fk.GetHeight(g) + zh
                    Using fb As New Font(f, FontStyle.Bold)
                        For i As Integer = 0 To sp.Count - 1
                            g.DrawString(sp(i).Caption, fb, Brushes.Black, New RectangleF(r.Left + i * w, y, w, zh))
                        Next
                    End Using
                    For k As Integer = 1 To pro
                        If iZeile >= m_Grid.Zeilen Then Exit For
                        y += zh
                        For i As Integer = 0 To sp.Count - 1
                            g.DrawString(sp(i).CellText(iZeile), f, Brushes.Black, New RectangleF(r.Left + i * w, y, w, zh))
                        Next
                        iZeile += 1
                    Next
                    Dim seiten As Integer = Math.Max(1, CInt(Math.Ceiling(m_Grid.Zeilen / pro)))
                    g.DrawString(PageFooter.Replace("\p", iSeite.ToString()).Replace("\P", seiten.ToString()), f, Brushes.Black, r.Left, r.Bottom - 2 * zh)
                    e.HasMorePages = iZeile < m_Grid.Zeilen
                End Sub
            Return doc
        End Function
    End Class

End Namespace
