' Stand-in for ComponentOne True DBGrid (C1.Win.C1TrueDBGrid), built on the WinForms DataGridView:
' binding to a DataTable, a DataSet table or a DataView, the current row (Bookmark) and its column
' values, RowColChange, the filter bar (FilterText, FilterChange), value items shown as images or
' text, columns shown as check boxes, display column order, AfterColUpdate, cell and scroll tips,
' delimited export, layout files and a print preview.
' The DataGridView runs in virtual mode on a DataView: it reads and writes the cells through this
' class, and a new row is added here (AllowAddNew) rather than by the DataGridView's own new row.
Imports System.IO

Namespace C1.Win.C1TrueDBGrid

    Public Class C1TrueDBGrid
        Inherits DataGridView

        Public Event RowColChange(sender As Object, e As RowColChangeEventArgs)
        Public Event FilterChange As EventHandler
        Public Event AfterColUpdate(sender As Object, e As ColEventArgs)
        Public Event AfterInsert As EventHandler
        Public Event FetchCellTips(sender As Object, e As FetchCellTipsEventArgs)
        Public Event FetchScrollTips(sender As Object, e As FetchScrollTipsEventArgs)

        Private m_Quelle As Object
        Private m_Member As String = ""
        Friend m_Sicht As DataView
        Private m_Pos As Integer = -1
        Private m_Spalte As Integer = -1
        Private m_Zelle, m_FilterBar, m_NeueZeile, m_EigeneSicht As Boolean
        Private m_Intern As Integer
        Private ReadOnly m_Spalten As New C1DataColumnCollection
        Private ReadOnly m_Gewaehlt As New List(Of C1DataColumn)
        Private ReadOnly m_Tip As New ToolTip

        Public ReadOnly Property Splits As New SplitCollection(Me)
        Public ReadOnly Property PrintInfo As New PrintInfo(Me)
        Public ReadOnly Property PreviewInfo As New PreviewInfo
        Public ReadOnly Property Images As New List(Of Image)
        Public Property PropBag As String
        Public Property GroupByCaption As String
        ''' <summary>
        ''' AlternatingRows is only stored in this stub and changes nothing on screen, unlike the
        ''' ComponentOne grid, which paints every other row in a second style when it is on.
        ''' </summary>
        Public Property AlternatingRows As Boolean
        ''' <summary>
        ''' FetchRowStyles is only stored in this stub and no FetchRowStyle event exists here,
        ''' unlike the ComponentOne grid, which raises that event for each row when the flag is set.
        ''' </summary>
        Public Property FetchRowStyles As Boolean
        ''' <summary>
        ''' TabAction is only stored in this stub, so the Tab key keeps the DataGridView's own
        ''' behaviour whatever the value, unlike the ComponentOne grid, whose navigation follows the
        ''' chosen action.
        ''' </summary>
        Public Property TabAction As TabActionEnum
        ''' <summary>
        ''' VisualStyle is only stored in this stub and the DataGridView's look stays, unlike the
        ''' ComponentOne grid, which repaints itself in the chosen theme.
        ''' </summary>
        Public Property VisualStyle As VisualStyle
        Public Property CellTips As CellTipEnum
        Public Property ScrollTips As Boolean

        Public Sub New()
            VirtualMode = True
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            ShowCellToolTips = False
            EnableHeadersVisualStyles = False
        End Sub

        Public Shadows Property DataSource As Object
            Get
                Return m_Quelle
            End Get
            Set(value As Object)
                m_Quelle = value
                Binden(Quelle())
            End Set
        End Property

        ' With a DataTable or DataView source the member is only kept.
        Public Shadows Property DataMember As String
            Get
                Return m_Member
            End Get
            Set(value As String)
                m_Member = If(value, "")
                Dim q As Object = Quelle()
                If q Is Nothing OrElse m_Sicht Is Nothing OrElse (q IsNot m_Sicht AndAlso q IsNot m_Sicht.Table) Then Binden(q)
            End Set
        End Property

        ' The DataView or DataTable shown, Nothing without one.
        Private Function Quelle() As Object
            If TypeOf m_Quelle Is DataView OrElse TypeOf m_Quelle Is DataTable Then Return m_Quelle
            Dim ds As DataSet = TryCast(m_Quelle, DataSet)
            If ds IsNot Nothing AndAlso ds.Tables.Contains(m_Member) Then Return ds.Tables(m_Member)
            Return Nothing
        End Function

        ' Builds one column per table column (filters and value items start empty) and moves to the
        ' first row. A table is shown through a DataView of its own.
        Private Sub Binden(q As Object)
            If q Is Nothing AndAlso m_Sicht Is Nothing Then Return
            If m_Sicht IsNot Nothing Then
                RemoveHandler m_Sicht.ListChanged, AddressOf ListeGeaendert
                If m_EigeneSicht Then m_Sicht.Dispose()
            End If
            m_EigeneSicht = TypeOf q Is DataTable
            Dim v As DataView = If(m_EigeneSicht, New DataView(CType(q, DataTable)), CType(q, DataView))
            m_Intern += 1
            Try
                ' Mono leaves a cell being edited as the current cell when the rows are cleared, and
                ' Columns.Clear then throws: the edit is dropped first.
                CancelEdit()
                MyBase.Rows.Clear()
                ' Mono keeps its scroll bar's value and its first shown column (first_col_index) across
                ' new columns; back to the start.
                HorizontalScrollBar.Value = 0
                HorizontalScrollingOffset = 0
                ErsteSpalte?.SetValue(Me, 0)
                MyBase.Columns.Clear()
                For Each c As C1DataColumn In m_Spalten
                    If c.m_Box IsNot Nothing Then c.m_Box.Dispose()
                Next
                m_Spalten.Clear()
                m_Gewaehlt.Clear()
                m_Sicht = v
                If v IsNot Nothing Then
                    For Each dc As DataColumn In v.Table.Columns
                        Dim gc As DataGridViewColumn = If(dc.DataType Is GetType(Boolean), New DataGridViewCheckBoxColumn, New DataGridViewTextBoxColumn)
                        gc.Name = dc.ColumnName
                        gc.ValueType = dc.DataType
                        gc.HeaderText = dc.ColumnName
                        gc.SortMode = DataGridViewColumnSortMode.NotSortable
                        MyBase.Columns.Add(gc)
                        Dim c As New C1DataColumn(Me, dc, gc)
                        If m_FilterBar Then
                            c.m_Box = New TextBox With {.Tag = c, .Visible = False}
                            AddHandler c.m_Box.TextChanged, AddressOf FilterEingabe
                            Controls.Add(c.m_Box)
                        End If
                        m_Spalten.Add(c)
                    Next
                    AddHandler v.ListChanged, AddressOf ListeGeaendert
                End If
                Splits(0).DisplayColumns.Neu()
                m_Pos = If(v IsNot Nothing AndAlso v.Count > 0, 0, -1)
                m_Spalte = -1
            Finally
                m_Intern -= 1
            End Try
            ZeilenAbgleichen()
            Zeigen()
            If m_Pos = 0 Then RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
        End Sub

        Private Sub ListeGeaendert(sender As Object, e As ComponentModel.ListChangedEventArgs)
            ZeilenAbgleichen()
        End Sub

        ' One grid row per row of the view, and one more for a new row when AllowAddNew is on. The
        ' current row stays within the rows.
        Private Sub ZeilenAbgleichen()
            m_Pos = Math.Min(Math.Max(m_Pos, 0), Zeilen - 1)
            Dim n As Integer = If(MyBase.ColumnCount = 0, 0, Zeilen + If(m_NeueZeile, 1, 0))
            m_Intern += 1
            Try
                If MyBase.RowCount <> n Then MyBase.RowCount = n
            Finally
                m_Intern -= 1
            End Try
            Invalidate()
        End Sub

        Protected Overrides Sub OnCellValueNeeded(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValueNeeded(e)
            If e.RowIndex < Zeilen AndAlso e.ColumnIndex < m_Spalten.Count Then e.Value = m_Sicht(e.RowIndex)(e.ColumnIndex)
        End Sub

        ' A value typed into the last (new) row starts a new record: AfterInsert and AfterColUpdate
        ' see it as the current row, then it is added to the table.
        Protected Overrides Sub OnCellValuePushed(e As DataGridViewCellValueEventArgs)
            MyBase.OnCellValuePushed(e)
            If m_Sicht Is Nothing OrElse e.ColumnIndex >= m_Spalten.Count Then Return
            Dim neu As DataRowView = Nothing
            If e.RowIndex >= Zeilen Then
                neu = m_Sicht.AddNew()
                m_Pos = Zeilen - 1
            Else
                m_Pos = e.RowIndex
            End If
            Schreiben(m_Spalten(e.ColumnIndex).DataField, e.Value)
            If neu IsNot Nothing Then RaiseEvent AfterInsert(Me, EventArgs.Empty)
            RaiseEvent AfterColUpdate(Me, New ColEventArgs)
            If neu Is Nothing Then Return
            Try
                neu.EndEdit()
            Catch ex As Exception
                neu.CancelEdit()
                MessageBox.Show(ex.Message)
            End Try
        End Sub

        ' Rows the user deleted leave the view too.
        Protected Overrides Sub OnRowsRemoved(e As DataGridViewRowsRemovedEventArgs)
            MyBase.OnRowsRemoved(e)
            If m_Intern > 0 OrElse m_Sicht Is Nothing Then Return
            m_Intern += 1
            Try
                For i As Integer = Math.Min(e.RowIndex + e.RowCount, Zeilen) - 1 To e.RowIndex Step -1
                    m_Sicht(i).Delete()
                Next
            Finally
                m_Intern -= 1
            End Try
            ZeilenAbgleichen()
        End Sub

        Public Shadows ReadOnly Property Columns As C1DataColumnCollection
            Get
                Return m_Spalten
            End Get
        End Property

        Friend ReadOnly Property Zeilen As Integer
            Get
                Return If(m_Sicht Is Nothing, 0, m_Sicht.Count)
            End Get
        End Property

        ' Index of the current row among the displayed (filtered) rows; -1 without rows. Positions
        ' outside the rows are ignored.
        Public Property Bookmark As Integer
            Get
                Return If(Zeilen = 0, -1, Math.Min(m_Pos, Zeilen - 1))
            End Get
            Set(value As Integer)
                If value < 0 OrElse value >= Zeilen OrElse value = m_Pos Then Return
                m_Pos = value
                Zeigen()
                RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
            End Set
        End Property

        Friend Function Zeile() As DataRowView
            If m_Pos < 0 OrElse m_Pos >= Zeilen Then Throw New InvalidOperationException("Keine aktuelle Zeile.")
            Return m_Sicht(m_Pos)
        End Function

        Friend Sub Schreiben(sFeld As String, value As Object)
            m_Intern += 1
            Try
                Zeile()(sFeld) = If(value, DBNull.Value)
            Finally
                m_Intern -= 1
            End Try
        End Sub

        ' Mono's first shown column.
        Private Shared ReadOnly ErsteSpalte As Reflection.FieldInfo = GetType(DataGridView).GetField("first_col_index", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ' Moves the DataGridView's current cell to the current row. The columns shown stay: Mono
        ' would scroll the cell's column into view.
        Private Sub Zeigen()
            If m_Pos < 0 OrElse m_Pos >= MyBase.Rows.Count Then Return
            Dim gc As DataGridViewColumn = If(CurrentCell IsNot Nothing, MyBase.Columns(CurrentCell.ColumnIndex), Splits(0).DisplayColumns.Erste())
            If gc Is Nothing OrElse Not gc.Visible Then Return
            Dim iWert As Integer = HorizontalScrollBar.Value, oErste As Object = ErsteSpalte?.GetValue(Me)
            m_Intern += 1
            Try
                CurrentCell = MyBase.Rows(m_Pos).Cells(gc.Index)
                HorizontalScrollBar.Value = iWert
                ErsteSpalte?.SetValue(Me, oErste)
            Catch
            Finally
                m_Intern -= 1
            End Try
        End Sub

        Protected Overrides Sub OnCurrentCellChanged(e As EventArgs)
            MyBase.OnCurrentCellChanged(e)
            Dim bHatte As Boolean = m_Zelle
            m_Zelle = CurrentCell IsNot Nothing
            If m_Intern > 0 OrElse CurrentCell Is Nothing OrElse CurrentCell.RowIndex >= Zeilen Then Return
            Dim r As Integer = CurrentCell.RowIndex, c As Integer = CurrentCell.ColumnIndex
            If Not bHatte Then
                ' The DataGridView picks a first cell itself (new handle, rows filled): the
                ' current row stays where it was.
                m_Spalte = c
                If r <> m_Pos Then Zeigen()
            ElseIf r <> m_Pos OrElse (c <> m_Spalte AndAlso m_Spalte <> -1) Then
                m_Pos = r
                m_Spalte = c
                RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
            Else
                m_Spalte = c
            End If
        End Sub

        ' Row under the client y position, -1 for the header or empty space.
        Public Function RowContaining(y As Integer) As Integer
            Dim r As Integer = HitTest(5, y).RowIndex
            Return If(r >= 0 AndAlso r < Zeilen, r, -1)
        End Function

        ' Rows selected with the row headers.
        Public Shadows ReadOnly Property SelectedRows As SelectedRowCollection
            Get
                Dim s As New SelectedRowCollection
                For Each r As DataGridViewRow In MyBase.SelectedRows
                    If r.Index < Zeilen Then s.Add(r.Index)
                Next
                s.Sort()
                Return s
            End Get
        End Property

        ' Columns selected by clicking their headers (Ctrl adds more).
        Public ReadOnly Property SelectedCols As List(Of C1DataColumn)
            Get
                Return New List(Of C1DataColumn)(m_Gewaehlt)
            End Get
        End Property

        Protected Overrides Sub OnColumnHeaderMouseClick(e As DataGridViewCellMouseEventArgs)
            MyBase.OnColumnHeaderMouseClick(e)
            If e.Button <> MouseButtons.Left OrElse e.ColumnIndex < 0 Then Return
            Dim c As C1DataColumn = m_Spalten(e.ColumnIndex)
            Dim bNeu As Boolean = Not m_Gewaehlt.Contains(c)
            If (ModifierKeys And Keys.Control) = 0 Then SpaltenAbwaehlen()
            If bNeu Then m_Gewaehlt.Add(c) Else m_Gewaehlt.Remove(c)
            c.m_Spalte.HeaderCell.Style.BackColor = If(bNeu, SystemColors.Highlight, Color.Empty)
        End Sub

        Protected Overrides Sub OnCellMouseDown(e As DataGridViewCellMouseEventArgs)
            If e.RowIndex >= 0 AndAlso e.Button = MouseButtons.Left Then SpaltenAbwaehlen()
            MyBase.OnCellMouseDown(e)
        End Sub

        Private Sub SpaltenAbwaehlen()
            For Each c As C1DataColumn In m_Gewaehlt
                c.m_Spalte.HeaderCell.Style.BackColor = Color.Empty
            Next
            m_Gewaehlt.Clear()
        End Sub

        Public Property AllowAddNew As Boolean
            Get
                Return m_NeueZeile
            End Get
            Set(value As Boolean)
                m_NeueZeile = value
                ZeilenAbgleichen()
            End Set
        End Property

        Public Property AllowDelete As Boolean
            Get
                Return AllowUserToDeleteRows
            End Get
            Set(value As Boolean)
                AllowUserToDeleteRows = value
            End Set
        End Property

        Public Property AllowUpdate As Boolean
            Get
                Return Not [ReadOnly]
            End Get
            Set(value As Boolean)
                [ReadOnly] = Not value
            End Set
        End Property

        ' The filter bar: a text box per column in the lower half of the column headers.
        Public Property FilterBar As Boolean
            Get
                Return m_FilterBar
            End Get
            Set(value As Boolean)
                m_FilterBar = value
                Dim h As Integer = Font.Height + 8
                ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
                ColumnHeadersHeight = If(value, 2 * h, h)
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each c As C1DataColumn In m_Spalten
                If c.m_Box Is Nothing Then Continue For
                Dim r As Rectangle = GetColumnDisplayRectangle(c.m_Spalte.Index, False)
                Dim b As New Rectangle(r.X + 1, r.Y + ColumnHeadersHeight - c.m_Box.Height - 2, r.Width - 2, c.m_Box.Height)
                Dim bZeigen As Boolean = r.Width > 8
                If c.m_Box.Visible <> bZeigen Then c.m_Box.Visible = bZeigen
                If bZeigen AndAlso c.m_Box.Bounds <> b Then c.m_Box.Bounds = b
            Next
        End Sub

        Private Sub FilterEingabe(sender As Object, e As EventArgs)
            If m_Intern > 0 Then Return
            Dim tb As TextBox = CType(sender, TextBox)
            CType(tb.Tag, C1DataColumn).m_Filter = tb.Text
            FilterAnwenden()
            RaiseEvent FilterChange(Me, EventArgs.Empty)
        End Sub

        ' Numbers in numeric columns match exactly, any other text matches the start of the cell
        ' text, ignoring case. The first remaining row becomes the current one.
        Friend Sub FilterAnwenden()
            If m_Sicht Is Nothing Then Return
            Dim teile As New List(Of String)
            For Each c As C1DataColumn In m_Spalten
                Dim s As String = c.m_Filter, sFeld As String = "[" & c.DataField.Replace("]", "\]") & "]"
                If s = "" Then Continue For
                Dim tc As TypeCode = Type.GetTypeCode(c.DataType)
                If tc >= TypeCode.SByte AndAlso tc <= TypeCode.Decimal AndAlso IsNumeric(s) Then
                    teile.Add(sFeld & " = " & CDec(s).ToString(Globalization.CultureInfo.InvariantCulture))
                Else
                    Dim m As String = ""
                    For Each ch As Char In s
                        m &= If("*%[]".Contains(ch), "[" & ch & "]", If(ch = "'"c, "''", ch.ToString()))
                    Next
                    teile.Add("CONVERT(" & sFeld & ", 'System.String') LIKE '" & m & "*'")
                End If
            Next
            m_Intern += 1
            Try
                m_Sicht.RowFilter = String.Join(" AND ", teile)
            Finally
                m_Intern -= 1
            End Try
            m_Pos = If(Zeilen > 0, 0, -1)
            Zeigen()
            If m_Pos = 0 Then RaiseEvent RowColChange(Me, New RowColChangeEventArgs)
        End Sub

        Friend Sub FilterboxSetzen(c As C1DataColumn)
            If c.m_Box Is Nothing Then Return
            m_Intern += 1
            c.m_Box.Text = c.m_Filter
            m_Intern -= 1
        End Sub

        ' A column that both the columns here and the DataGridView's own hold: while the columns are
        ' rebound, a repaint can come between the two.
        Private Function Gebunden(i As Integer) As Boolean
            Return i >= 0 AndAlso i < m_Spalten.Count AndAlso i < MyBase.ColumnCount
        End Function

        Protected Overrides Sub OnCellFormatting(e As DataGridViewCellFormattingEventArgs)
            MyBase.OnCellFormatting(e)
            If Not Gebunden(e.ColumnIndex) Then Return
            Dim d As Object = m_Spalten(e.ColumnIndex).ValueItems.Anzeige(e.Value)
            If d Is Nothing OrElse e.DesiredType IsNot GetType(String) Then Return
            e.Value = If(TypeOf d Is Image, "", d.ToString())
            e.FormattingApplied = True
        End Sub

        ' With the filter bar the caption goes into the upper half of the header; value items with
        ' an image are drawn centred in the cell.
        Protected Overrides Sub OnCellPainting(e As DataGridViewCellPaintingEventArgs)
            MyBase.OnCellPainting(e)
            If e.Handled OrElse Not Gebunden(e.ColumnIndex) Then Return
            If e.RowIndex = -1 Then
                If Not m_FilterBar Then Return
                e.PaintBackground(e.CellBounds, False)
                TextRenderer.DrawText(e.Graphics, m_Spalten(e.ColumnIndex).Caption, e.CellStyle.Font, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y, e.CellBounds.Width - 4, e.CellBounds.Height \ 2), e.CellStyle.ForeColor, TextFormatFlags.Left Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                e.Handled = True
                Return
            End If
            Dim b As Image = TryCast(m_Spalten(e.ColumnIndex).ValueItems.Anzeige(e.Value), Image)
            If b Is Nothing Then Return
            e.PaintBackground(e.ClipBounds, (e.State And DataGridViewElementStates.Selected) <> 0)
            e.Graphics.DrawImage(b, e.CellBounds.X + (e.CellBounds.Width - b.Width) \ 2, e.CellBounds.Y + (e.CellBounds.Height - b.Height) \ 2, b.Width, b.Height)
            e.Handled = True
        End Sub

        Protected Overrides Sub OnCellMouseEnter(e As DataGridViewCellEventArgs)
            MyBase.OnCellMouseEnter(e)
            If CellTips = CellTipEnum.NoCellTips OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            ' The arguments carry only the column in this stub, unlike the ComponentOne event,
            ' which also reports the row, so a handler here cannot tell which row the pointer is
            ' over.
            Dim a As New FetchCellTipsEventArgs With {.ColIndex = e.ColumnIndex, .CellTip = ""}
            RaiseEvent FetchCellTips(Me, a)
            m_Tip.SetToolTip(Me, a.CellTip)
        End Sub

        Protected Overrides Sub OnScroll(e As ScrollEventArgs)
            MyBase.OnScroll(e)
            If Not ScrollTips Then Return
            Dim a As New FetchScrollTipsEventArgs With {.ColIndex = FirstDisplayedScrollingColumnIndex, .Row = FirstDisplayedScrollingRowIndex, .ScrollTip = ""}
            a.ScrollBar = If(e.ScrollOrientation = ScrollOrientation.HorizontalScroll, ScrollBarEnum.Horizontal, ScrollBarEnum.Vertical)
            RaiseEvent FetchScrollTips(Me, a)
            If a.ScrollTip = "" Then Return
            m_Tip.ForeColor = If(a.TipStyle.ForeColor.IsEmpty, SystemColors.InfoText, a.TipStyle.ForeColor)
            Dim p As Point = PointToClient(Cursor.Position)
            m_Tip.Show(a.ScrollTip, Me, p.X + 16, p.Y, 1000)
        End Sub

        ' Writes the displayed rows and visible columns as delimited text.
        Public Sub ExportToDelimitedFile(sDatei As String, auswahl As RowSelectorEnum, sTrenner As String, sVor As String, sNach As String, bKopf As Boolean, sKodierung As String)
            Dim sp As List(Of C1DataColumn) = m_Spalten.FindAll(Function(c) c.m_Spalte.Visible)
            Using w As New StreamWriter(sDatei, False, System.Text.Encoding.GetEncoding(sKodierung))
                If bKopf Then w.WriteLine(String.Join(sTrenner, sp.Select(Function(c) sVor & c.Caption & sNach)))
                For i As Integer = 0 To Zeilen - 1
                    Dim z As Integer = i
                    w.WriteLine(String.Join(sTrenner, sp.Select(Function(c) sVor & c.CellText(z) & sNach)))
                Next
            End Using
        End Sub

        ' A layout file holds one line per column: name, caption, width, visible.
        ' Shows a column as check boxes (ValueItems.Presentation = CheckBox): a check box column with
        ' the same caption, width, style and place takes the place of the text column.
        Friend Sub AlsHaken(c As C1DataColumn)
            If TypeOf c.m_Spalte Is DataGridViewCheckBoxColumn Then Return
            Dim alt As DataGridViewColumn = c.m_Spalte
            Dim neu As New DataGridViewCheckBoxColumn With {.Name = alt.Name, .HeaderText = alt.HeaderText, .ValueType = alt.ValueType, .SortMode = alt.SortMode,
                .Width = alt.Width, .Visible = alt.Visible, .ReadOnly = alt.ReadOnly, .DefaultCellStyle = alt.DefaultCellStyle}
            If alt.ValueType IsNot GetType(Boolean) Then
                neu.TrueValue = Convert.ChangeType(1, alt.ValueType)
                neu.FalseValue = Convert.ChangeType(0, alt.ValueType)
            End If
            Dim i As Integer = alt.Index
            m_Intern += 1
            Try
                MyBase.Columns.RemoveAt(i)
                MyBase.Columns.Insert(i, neu)
            Finally
                m_Intern -= 1
            End Try
            c.m_Spalte = neu
            c.m_Anzeige.m_Spalte = neu
            Splits(0).DisplayColumns.Ordnen()
        End Sub

        ''' <summary>
        ''' The layout is written as plain tab-separated lines in this stub, unlike the ComponentOne
        ''' grid, which saves its layout as XML. Layout files of the two therefore cannot be used in
        ''' place of each other.
        ''' </summary>
        Public Sub SaveLayout(sDatei As String)
            File.WriteAllLines(sDatei, m_Spalten.Select(Function(c) String.Join(vbTab, c.DataField, c.Caption, c.m_Spalte.Width, c.m_Spalte.Visible)))
        End Sub

        ''' <summary>
        ''' Only caption, width and visibility are restored in this stub, and column order and
        ''' styles stay as they are, unlike a ComponentOne layout, which carries those as well.
        ''' </summary>
        Public Sub LoadLayout(sDatei As String)
            For Each s As String In File.ReadAllLines(sDatei)
                Dim t As String() = s.Split(CChar(vbTab))
                Dim c As C1DataColumn = m_Spalten.Find(Function(x) String.Equals(x.DataField, t(0), StringComparison.OrdinalIgnoreCase))
                If c Is Nothing OrElse t.Length < 4 Then Continue For
                c.Caption = t(1)
                c.m_Spalte.Width = CInt(t(2))
                c.m_Spalte.Visible = CBool(t(3))
            Next
        End Sub
    End Class

    Public Class C1DataColumnCollection
        Inherits List(Of C1DataColumn)

        ' By field name, ignoring case; an unknown name throws.
        Default Public Overloads ReadOnly Property Item(sName As String) As C1DataColumn
            Get
                Return First(Function(c) String.Equals(c.DataField, sName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Public Class C1DataColumn
        Private ReadOnly m_Grid As C1TrueDBGrid
        Private ReadOnly m_Feld As DataColumn
        Friend m_Spalte As DataGridViewColumn
        Friend m_Box As TextBox
        Friend m_Filter As String = ""
        Friend ReadOnly m_Anzeige As C1DisplayColumn

        Public ReadOnly Property ValueItems As ValueItems

        Friend Sub New(grid As C1TrueDBGrid, feld As DataColumn, spalte As DataGridViewColumn)
            ValueItems = New ValueItems(Sub() grid.AlsHaken(Me))
            m_Grid = grid
            m_Feld = feld
            m_Spalte = spalte
            m_Anzeige = New C1DisplayColumn(grid, spalte)
        End Sub

        Public ReadOnly Property DataField As String
            Get
                Return m_Feld.ColumnName
            End Get
        End Property

        Public ReadOnly Property DataType As Type
            Get
                Return m_Feld.DataType
            End Get
        End Property

        Public Property Caption As String
            Get
                Return m_Spalte.HeaderText
            End Get
            Set(value As String)
                m_Spalte.HeaderText = value
            End Set
        End Property

        Public Property NumberFormat As String
            Get
                Return m_Spalte.DefaultCellStyle.Format
            End Get
            Set(value As String)
                m_Spalte.DefaultCellStyle.Format = value
            End Set
        End Property

        ' The cell of the current row (DBNull for NULL); throws without a current row.
        Public Property Value As Object
            Get
                Return m_Grid.Zeile()(DataField)
            End Get
            Set(value As Object)
                m_Grid.Schreiben(DataField, value)
            End Set
        End Property

        Public Function CellValue(iZeile As Integer) As Object
            Return m_Grid.m_Sicht(iZeile)(DataField)
        End Function

        Public Function CellText(iZeile As Integer) As String
            Dim v As Object = CellValue(iZeile)
            Dim d As Object = ValueItems.Anzeige(v)
            If d IsNot Nothing AndAlso Not TypeOf d Is Image Then Return d.ToString()
            If NumberFormat <> "" AndAlso TypeOf v Is IFormattable Then Return CType(v, IFormattable).ToString(NumberFormat, Nothing)
            Return Convert.ToString(v)
        End Function

        ' Text in the filter bar; setting it filters the rows at once.
        Public Property FilterText As String
            Get
                Return m_Filter
            End Get
            Set(value As String)
                m_Filter = If(value, "")
                m_Grid.FilterboxSetzen(Me)
                m_Grid.FilterAnwenden()
            End Set
        End Property
    End Class

    ' The columns in display order: after a new binding in the order of the data columns; RemoveAt
    ' and Insert move a column (the DataGridView's DisplayIndex follows).
    Public Class C1DisplayColumnCollection
        Private ReadOnly m_Spalten As C1DataColumnCollection
        Private ReadOnly m_Reihe As New List(Of C1DisplayColumn)

        Friend Sub New(spalten As C1DataColumnCollection)
            m_Spalten = spalten
        End Sub

        ' The first visible column in display order (Mono's GetFirstColumn gives none).
        Friend Function Erste() As DataGridViewColumn
            Dim dc As C1DisplayColumn = m_Reihe.Find(Function(d) d.m_Spalte.Visible)
            Return If(dc Is Nothing, Nothing, dc.m_Spalte)
        End Function

        Friend Sub Neu()
            m_Reihe.Clear()
            m_Reihe.AddRange(m_Spalten.Select(Function(c) c.m_Anzeige))
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As C1DisplayColumn
            Get
                Return m_Reihe(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(col As C1DataColumn) As C1DisplayColumn
            Get
                Return col.m_Anzeige
            End Get
        End Property

        Public Function IndexOf(dc As C1DisplayColumn) As Integer
            Return m_Reihe.IndexOf(dc)
        End Function

        Public Sub RemoveAt(index As Integer)
            m_Reihe.RemoveAt(index)
        End Sub

        Public Sub Insert(index As Integer, dc As C1DisplayColumn)
            m_Reihe.Insert(index, dc)
            Ordnen()
        End Sub

        ' Moves each column in turn to the end. Mono's DataGridView renumbers after each change and
        ' on equal DisplayIndex puts the lower column number first, so a column that stays ahead of
        ' the last one gets n.
        Friend Sub Ordnen()
            Dim n As Integer = m_Reihe.Count
            For Each dc As C1DisplayColumn In m_Reihe
                dc.m_Spalte.DisplayIndex = n - 1
                If dc.m_Spalte.DisplayIndex <> n - 1 Then dc.m_Spalte.DisplayIndex = n
            Next
        End Sub

        Default Public ReadOnly Property Item(sName As String) As C1DisplayColumn
            Get
                Return m_Spalten(sName).m_Anzeige
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_Reihe.Count
            End Get
        End Property
    End Class

    Public Class C1DisplayColumn
        Private ReadOnly m_Grid As C1TrueDBGrid
        Friend m_Spalte As DataGridViewColumn

        Friend Sub New(grid As C1TrueDBGrid, spalte As DataGridViewColumn)
            m_Grid = grid
            m_Spalte = spalte
            Style = New GridStyle(spalte.DefaultCellStyle)
        End Sub

        Public ReadOnly Property Style As GridStyle

        ' Width 0 hides the column.
        Public Property Width As Integer
            Get
                Return If(m_Spalte.Visible, m_Spalte.Width, 0)
            End Get
            Set(value As Integer)
                m_Spalte.Visible = value >= m_Spalte.MinimumWidth
                If m_Spalte.Visible Then m_Spalte.Width = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_Spalte.Visible
            End Get
            Set(value As Boolean)
                m_Spalte.Visible = value
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return m_Spalte.ReadOnly
            End Get
            Set(value As Boolean)
                m_Spalte.ReadOnly = value
            End Set
        End Property

        Public Sub AutoSize()
            m_Grid.AutoResizeColumn(m_Spalte.Index, DataGridViewAutoSizeColumnMode.AllCells)
        End Sub
    End Class

    Public Class GridStyle
        Private ReadOnly m_Stil As DataGridViewCellStyle
        Private m_Ausrichtung As AlignHorzEnum

        Friend Sub New(Optional stil As DataGridViewCellStyle = Nothing)
            m_Stil = If(stil, New DataGridViewCellStyle)
        End Sub

        Public Property HorizontalAlignment As AlignHorzEnum
            Get
                Return m_Ausrichtung
            End Get
            Set(value As AlignHorzEnum)
                m_Ausrichtung = value
                ' Only Center changes the cell alignment in this stub, and General leaves the
                ' DataGridView's default left alignment for every type, unlike the ComponentOne
                ' grid, where General aligns text left and numbers right.
                m_Stil.Alignment = If(value = AlignHorzEnum.Center, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.NotSet)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return m_Stil.Font
            End Get
            Set(value As Font)
                m_Stil.Font = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return m_Stil.ForeColor
            End Get
            Set(value As Color)
                m_Stil.ForeColor = value
            End Set
        End Property
    End Class

    Public Class ValueItems
        Private ReadOnly m_AlsHaken As Action
        Private m_Darstellung As PresentationEnum

        Friend Sub New(alsHaken As Action)
            m_AlsHaken = alsHaken
        End Sub

        Public ReadOnly Property Values As New List(Of ValueItem)
        Public Property Translate As Boolean

        Public Property Presentation As PresentationEnum
            Get
                Return m_Darstellung
            End Get
            Set(value As PresentationEnum)
                m_Darstellung = value
                If value = PresentationEnum.CheckBox Then m_AlsHaken()
            End Set
        End Property

        ' What a cell value is shown as, Nothing when it is not translated.
        Friend Function Anzeige(v As Object) As Object
            If Not Translate OrElse v Is Nothing OrElse IsDBNull(v) Then Return Nothing
            For Each it As ValueItem In Values
                If it.Value Is Nothing Then Continue For
                If If(IsNumeric(v) AndAlso IsNumeric(it.Value), CDec(v) = CDec(it.Value), String.Equals(v.ToString(), it.Value.ToString(), StringComparison.OrdinalIgnoreCase)) Then Return it.DisplayValue
            Next
            Return Nothing
        End Function
    End Class

    Public Class ValueItem
        Public Property Value As Object
        Public Property DisplayValue As Object
    End Class

    Public Class SplitCollection
        Private ReadOnly m_Split As GridSplit

        Friend Sub New(grid As C1TrueDBGrid)
            m_Split = New GridSplit(grid)
        End Sub

        ' There is one split only.
        Default Public ReadOnly Property Item(index As Integer) As GridSplit
            Get
                ' There is exactly one split in this stub and any index other than 0 throws,
                ' unlike the ComponentOne grid, which can hold several splits side by side.
                Return {m_Split}(index)
            End Get
        End Property
    End Class

    Public Class GridSplit
        Public ReadOnly Property Rows As ViewRowCollection
        Public ReadOnly Property DisplayColumns As C1DisplayColumnCollection

        Friend Sub New(grid As C1TrueDBGrid)
            Rows = New ViewRowCollection(grid)
            DisplayColumns = New C1DisplayColumnCollection(grid.Columns)
        End Sub
    End Class

    Public Class ViewRowCollection
        Private ReadOnly m_Grid As C1TrueDBGrid

        Friend Sub New(grid As C1TrueDBGrid)
            m_Grid = grid
        End Sub

        ' Displayed data rows, without the new-row line.
        Public ReadOnly Property Count As Integer
            Get
                Return m_Grid.Zeilen
            End Get
        End Property
    End Class

    Public Class SelectedRowCollection
        Inherits List(Of Integer)
    End Class

    Public Class PreviewInfo
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class RowColChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class ColEventArgs
        Inherits EventArgs
    End Class

    Public Class FetchCellTipsEventArgs
        Inherits EventArgs
        Public Property ColIndex As Integer
        Public Property CellTip As String
    End Class

    Public Class FetchScrollTipsEventArgs
        Inherits EventArgs
        Public Property ScrollBar As ScrollBarEnum
        Public Property ColIndex As Integer
        Public Property Row As Integer
        Public Property ScrollTip As String
        Public ReadOnly Property TipStyle As New GridStyle
    End Class

    Public Enum AlignHorzEnum
        General
        Center
    End Enum

    Public Enum PresentationEnum
        Normal
        CheckBox = 5
    End Enum

    Public Enum CellTipEnum
        NoCellTips
        Floating
        ToolTip
    End Enum

    Public Enum TabActionEnum
        ControlNavigation
        ColumnNavigation
    End Enum

    Public Enum VisualStyle
        Office2010Silver
        Office2010Black
    End Enum

    Public Enum ScrollBarEnum
        Horizontal
        Vertical
    End Enum

    Public Enum RowSelectorEnum
        AllRows
    End Enum

End Namespace
