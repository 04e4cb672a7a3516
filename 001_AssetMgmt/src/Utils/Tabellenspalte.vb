Imports C1.Win.C1TrueDBGrid

Namespace Utils
''' <summary>
''' Spaltentitel, Breite, Reihenfolge, Sichtbarkeit (aktiv), Readonly, Haken und Zahlenformat der Grid-Spalten aus der Tabelle
''' spalten (Schlüssel tabelle + tabellenspalte); die Zeilen werden einmal in Globals.Spaltendaten geladen.
''' Dieselbe Datei wird in AssetMgmt und ThemenDokumente übersetzt.
''' </summary>
Public Class Tabellenspalte
    Private m_sTabelle As String = ""
    Private m_sFeld As String = ""
    Private m_sTipText As String = ""

    Public Property Tabelle() As String
        Get
            Return m_sTabelle
        End Get
        Set(ByVal value As String)
            m_sTabelle = value
        End Set
    End Property

    Public Property Feld() As String
        Get
            Return m_sFeld
        End Get
        Set(ByVal value As String)
            m_sFeld = value
        End Set
    End Property

    Public ReadOnly Property TipText() As String
        Get
            Return m_sTipText
        End Get
    End Property

    Public Sub Spaltentitel_aktualisieren(ByVal grid As C1TrueDBGrid, ByVal tabelle As String, ByVal daten As DataSet)
        Spaltentitel_aktualisieren(grid, tabelle, daten.Tables(0), True)
    End Sub

    'daten: die gebundene Tabelle (die Spalten werden über das Grid angesprochen); bTitel: von allen Aufrufern True
    Public Sub Spaltentitel_aktualisieren(ByVal grid As C1TrueDBGrid, ByVal tabelle As String, ByVal daten As DataTable, Optional ByVal bTitel As Boolean = True)
        Dim reihe As New SortedList(Of Integer, C1DisplayColumn)
        For i As Integer = 0 To grid.Columns.Count - 1
            Dim r As DataRow = Get_Zeile(tabelle, grid.Columns(i).DataField)
            If r Is Nothing Then Continue For
            Dim dc As C1DisplayColumn = grid.Splits(0).DisplayColumns(grid.Columns(i))
            If Not IsDBNull(r("spalte")) Then grid.Columns(i).Caption = r("spalte")
            If Not IsDBNull(r("NumberFormat")) Then grid.Columns(i).NumberFormat = r("NumberFormat")
            If Not IsDBNull(r("alsHacken")) AndAlso CBool(r("alsHacken")) Then grid.Columns(i).ValueItems.Presentation = PresentationEnum.CheckBox
            dc.Locked = CBool(r("Readonly"))
            dc.Visible = CBool(r("aktiv"))
            If Not IsDBNull(r("Breite")) AndAlso dc.Visible Then dc.Width = r("Breite")
            If Not IsDBNull(r("Reihenfolge")) AndAlso Not reihe.ContainsKey(r("Reihenfolge")) Then reihe.Add(r("Reihenfolge"), dc)
        Next
        'Spalten mit Reihenfolge kommen in dieser Folge nach vorn
        Dim k As Integer = 0
        For Each dc As C1DisplayColumn In reihe.Values
            grid.Splits(0).DisplayColumns.RemoveAt(grid.Splits(0).DisplayColumns.IndexOf(dc))
            grid.Splits(0).DisplayColumns.Insert(k, dc)
            k += 1
        Next
    End Sub

    'Tiptext der Spalte Feld der Tabelle Tabelle
    Public Sub getspalte()
        Dim r As DataRow = Get_Zeile(m_sTabelle, m_sFeld)
        m_sTipText = If(r Is Nothing, "", r("tiptext").ToString)
    End Sub

    Private Function Get_Zeile(ByVal tabelle As String, ByVal feld As String) As DataRow
        If Spaltendaten.Rows.Count = 0 Then
            Dim da As New SqlClient.SqlDataAdapter("select * from spalten", sConnectionString)
            da.Fill(Spaltendaten)
        End If
        Dim rows() As DataRow = Spaltendaten.Select("tabelle = '" & tabelle.Replace("'", "''") & "' and tabellenspalte = '" & feld.Replace("'", "''") & "'")
        Return If(rows.Length = 0, Nothing, rows(0))
    End Function
End Class
End Namespace
