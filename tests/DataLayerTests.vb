' Datenschicht: die generierten DB-Klassen der drei Teile und die handgeschriebenen Prozeduren
' (database/02_crud.sql, 03_custom.sql) über die Klassen, die sie aufrufen.
Imports System.Data.SqlTypes
Imports System.Reflection

Public Class DataLayerTests

    Shared Sub New()
        Dim s = AssetMgmt.Globals.sConnectionString
        AssetMgmt.Globals.conn.sConnectionString = s
        _FRReporting.Globals.sConnectionString = s : _FRReporting.Globals.conn.sConnectionString = s
        ThemenDokumente.Globals.sConnectionString = s : ThemenDokumente.Globals.conn.sConnectionString = s
        AssetMgmt.Globals.clsmitarbeiter.iMitarbeiternr = 1
        _FRReporting.Globals.Mitarbeiternr = 1
    End Sub

    ' Wert je Runde; bLeer: Platzhalter, den SelectOne überschreiben muss.
    Private Shared Function Wert(p As PropertyInfo, iRunde As Integer, bLeer As Boolean) As Object
        If p.PropertyType Is GetType(SqlString) Then Return New SqlString(If(bLeer, "-", "T" & iRunde))
        If p.PropertyType Is GetType(SqlBoolean) Then Return New SqlBoolean(Not bLeer AndAlso iRunde = 0)
        If p.PropertyType Is GetType(SqlDateTime) Then Return New SqlDateTime(If(bLeer, 1999, 2020 + iRunde), 1, 2)
        Return Nothing
    End Function

    ' Alle Zahlen (Schlüssel) 987654; nach Insert und nach Update liest SelectOne alle Werte zurück; Delete.
    Private Shared Sub Rundlauf(o As Object)
        Dim props = o.GetType().GetProperties().Where(Function(p) p.CanWrite AndAlso p.DeclaringType Is o.GetType())
        Dim werte = props.Where(Function(p) Wert(p, 0, False) IsNot Nothing).ToList()
        For Each p In props.Where(Function(x) x.PropertyType Is GetType(SqlInt32))
            p.SetValue(o, New SqlInt32(987654))
        Next
        o.Delete()
        For iRunde = 0 To 1
            For Each p In werte : p.SetValue(o, Wert(p, iRunde, False)) : Next
            If iRunde = 0 Then o.Insert() Else o.Update()
            For Each p In werte : p.SetValue(o, Wert(p, iRunde, True)) : Next
            Assert.Equal(1, o.SelectOne().Rows.Count)
            For Each p In werte
                Assert.True(Wert(p, iRunde, False).Equals(p.GetValue(o)), o.GetType().Name & "." & p.Name)
            Next
        Next
        o.Delete()
        Assert.Equal(0, o.SelectOne().Rows.Count)
    End Sub

    ' Eine Klasse mit IDENTITY-Schlüssel auf eigener Verbindung und auf Globals.conn.
    <Theory, InlineData(False), InlineData(True)>
    Public Sub Generierte_Klasse_lokal_und_ueber_Provider(bProvider As Boolean)
        Dim o As New AssetMgmt.DB.clsMassnahme
        If bProvider Then o.cpMainConnectionProvider = AssetMgmt.Globals.conn : AssetMgmt.Globals.conn.OpenConnection()
        Try
            Rundlauf(o)
        Finally
            If bProvider Then AssetMgmt.Globals.conn.CloseConnection(True)
        End Try
    End Sub

    ' Jede generierte Klasse jedes Teils.
    <Theory, InlineData("AssetMgmt"), InlineData("_FRReporting"), InlineData("ThemenDokumente")>
    Public Sub Alle_generierten_Klassen(sTeil As String)
        Dim asm = Assembly.Load(If(sTeil = "_FRReporting", "FRReporting", sTeil))
        Dim basis = asm.GetType(sTeil & ".DB.clsDBInteractionBase")
        For Each t In asm.GetTypes().Where(Function(x) x.BaseType Is basis)
            Rundlauf(Activator.CreateInstance(t))
        Next
    End Sub

    ' Listen: jede Nachschlageliste hat den Schlüssel und die Bezeichnung, die ihre Combos
    ' binden; Status kommen auch ohne Sortierangabe als 1..N (die Bäume zählen nach Nummer).
    <Fact>
    Public Sub Stammdaten_liefern_Schluessel_und_Bezeichnung()
        Dim st As New AssetMgmt.db.clsStammdaten
        For Each s In {"mitarbeiter|bezeichnung|Mitarbeiternr", "VerantwortungIsi|Bezeichnung|VerantwortungISINr", "Verantwortung|Bezeichnung|Verantwortungnr",
                       "Zeitpunkt|Beschreibung|Zeitpunktnr", "Periodizitaet|Bezeichnung|PeriodizitaetNr", "Prioritaet|Bezeichnung|Prioritaetnr",
                       "Terminierung|Bezeichnung|id", "PruefschrittResultatText|PruefschrittTextnr|PruefschrittTextnr", "auswirkung|Sort|Auswirkungnr",
                       "Kritikalitaet|Sort|kritikalitaetnr", "Wichtigkeit|Sort|WichtigkeitNr", "Dokumenttyp|Bezeichnung|Dokumenttypnr", "Speichertyp|Bezeichnung|Speichertypnr"}
            Dim a = s.Split("|"c), dt = st.Get_Stammdaten(a(0), a(1))
            Assert.True(dt.Rows.Count > 0 AndAlso dt.Columns.Contains("Bezeichnung") AndAlso dt.Columns.Contains(a(2)), s)
        Next
        Assert.Equal("VerantwortungISINr", st.Get_Stammdaten("verantwortungisi", "").Columns(0).ColumnName, StringComparer.OrdinalIgnoreCase)
        Dim status = st.Get_Stammdaten("pruefschrittstatus", "")
        For i = 0 To status.Rows.Count - 1
            Assert.Equal(i + 1, CInt(status.Rows(i)(0)))
        Next
    End Sub

    ' Aktionen: sp_get_dbkey zählt je Tabelle weiter, gleich in welcher Schreibweise sie kommt.
    <Fact>
    Public Sub Schluessel_je_Tabelle()
        Dim k As New AssetMgmt.DB.clsMyKey_Tabelle
        Assert.Equal(k.get_dbkey("Massnahmeplan") + 1, k.get_dbkey("massnahmeplan"))
    End Sub

    ' Berichte: der Baum trägt jeden Bericht unter seiner Gruppe; jeder Bericht hat
    ' Parameter, seine Wertelisten haben KeyValue, und sein SQL (SP, VIEW, SQL) liefert Daten.
    <Fact>
    Public Sub Berichte_Baum_Parameter_und_Daten()
        Dim a As New _FRReporting.QUAVAREL.Auswertung.clsAuswertung, tree As New TreeView
        a.Get_Auswertungen(tree)
        Dim berichte = tree.Nodes.Cast(Of TreeNode).SelectMany(Function(g) g.Nodes.Cast(Of TreeNode)).ToList()
        Assert.True(berichte.Count >= 3)
        For Each n In berichte
            Assert.True(a.Get_Auswertung(CInt(n.Tag)))
            Assert.True(a.AuswertungParameter.Rows.Count > 0, n.Text)
            For Each p As DataRow In a.AuswertungParameter.Rows
                If p("Feldbezug").ToString().StartsWith("SP_") Then Assert.True(a.get_rptparam_values(p("Feldbezug")).Columns.Contains("KeyValue"))
            Next
            Assert.True(a.Get_Auswertungsdaten(a.Auswertung.sSQL.Value, "", a.Auswertung.sSQLType.Value).Tables(0).Columns.Count > 1, n.Text)
        Next
    End Sub

    ' Dokumente: ein Schritt erbt auch die Dokumente der Definitionen seines Plans (DokTypeImage 2)
    ' und ihrer Vorgaben (1).
    <Fact>
    Public Sub Schritt_erbt_Dokumente_der_Definitionen_und_Vorgaben()
        Dim s As New AssetMgmt.DB.clsPruefschritt With {.iPruefplanNr = 987653, .bAktiv = True}
        Dim dp As New AssetMgmt.DB.clsDefinition_Pruefplan With {.iPruefplanNr = 987653, .iDefinitionNr = 987652, .bAktiv = True}
        Dim vd As New AssetMgmt.DB.clsVorgabeDefinition With {.iVorgabeDefinitionNr = 987652, .iVorgabeNr = 987651, .bAktiv = True}
        s.Insert() : dp.Insert() : vd.Insert()
        Dim d As New ThemenDokumente.DMS.clsDok
        Dim nr = {d.Add_New(987651, 1), d.Add_New(987652, 2)}
        Try
            Dim r = d.Get_Dokumente_pruefschritt(s.iPruefschrittNr.Value, 0).Rows
            Assert.Equal(nr, r.Cast(Of DataRow).Select(Function(x) CInt(x("Dokumentnr"))))
            Assert.Equal({1, 2}, r.Cast(Of DataRow).Select(Function(x) CInt(x("DokTypeImage"))))
        Finally
            d.Delete(nr(0)) : d.Delete(nr(1)) : vd.Delete() : dp.Delete() : s.Delete()
        End Try
    End Sub
End Class
