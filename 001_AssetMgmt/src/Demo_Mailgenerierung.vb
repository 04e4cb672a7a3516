''' <summary>
''' Demo: erzeugt beim Öffnen die fälligen Mails und zeigt sie als Liste: die von sp_insert_message
''' eingereihten Nachrichten (danach als versendet markiert) und die Erinnerungen nach den
''' Vorlaufzeiten jedes Mitarbeiters (SP_Erinnerungsmail, frmMailInfo).
''' </summary>
Public Class Demo_Mailgenerierung

    Private Sub Demo_Mailgenerierung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mails As New DataTable
        For Each spalte As String In {"Empfaenger", "Betreff", "Assessment", "Text"}
            mails.Columns.Add(spalte)
        Next
        Dim ma As DataTable = New DB.clsStammdaten().Get_Stammdaten("mitarbeiter", "bezeichnung")
        ma.PrimaryKey = {ma.Columns("Mitarbeiternr")}

        ' Typ 3: nach der ISI-Prüfung zurück an den Hauptverantwortlichen; sonst weitergegeben.
        For Each n As DataRow In Lesen("SELECT * FROM Nachricht WHERE Versendet = 0").Rows
            mails.Rows.Add(MaName(ma, n("Empfaenger")), If(n("Typ") = 3, "Assessment zurückgewiesen", "Assessment weitergegeben"),
                           n("Pruefschrittnr"), Trim(MaName(ma, n("Absender")) & ": " & n("Notiz").ToString))
        Next
        Lesen("UPDATE Nachricht SET Versendet = 1 WHERE Versendet = 0")

        ' Mailtyp2 gilt für eigene Assessments, Mailtyp1 für an den Mitarbeiter weitergegebene; 0 = keine
        ' Erinnerung. Abgeschlossene Assessments (Status 6) erinnern nicht.
        For Each m As DataRow In ma.Rows
            Dim tage As DataRow = Lesen("SP_Erinnerungsmail", "@fnkt", 1, "@param1", m("Mitarbeiternr")).Rows(0)
            For Each s As DataRow In Lesen("sp_get_pruefschritt", "@manr", m("Mitarbeiternr")).Rows
                Dim t As Integer = If(s("Verantwortungnr").ToString = m("Mitarbeiternr").ToString, tage("Mailtyp2"), If(s("Aktuelle_Verantwortungnr").ToString = m("Mitarbeiternr").ToString, tage("Mailtyp1"), 0))
                If t > 0 AndAlso s("Pruefschrittstatusnr") <> 6 AndAlso IsDate(s("Termin")) AndAlso s("Termin") <= Today.AddDays(t) Then
                    mails.Rows.Add(m("Bezeichnung"), "Erinnerung: Termin " & Format(s("Termin"), "dd.MM.yyyy"), s("Pruefschrittnr"), s("Bezeichnung"))
                End If
            Next
        Next
        dgvMails.DataSource = mails
    End Sub

    Private Function MaName(ByVal ma As DataTable, ByVal nr As Object) As String
        Dim r As DataRow = If(IsDBNull(nr), Nothing, ma.Rows.Find(nr))
        Return If(r Is Nothing, "", r("Bezeichnung").ToString)
    End Function

    ''' <summary>
    ''' Führt sql aus: mit Parametern (Name, Wert, ...) als Prozedur, sonst als Text.
    ''' </summary>
    Private Function Lesen(ByVal sql As String, ByVal ParamArray param() As Object) As DataTable
        Dim tbl As New DataTable
        Dim da As New SqlClient.SqlDataAdapter(sql, sConnectionString)
        If param.Length > 0 Then da.SelectCommand.CommandType = CommandType.StoredProcedure
        For i As Integer = 0 To param.Length - 1 Step 2
            da.SelectCommand.Parameters.AddWithValue(param(i), param(i + 1))
        Next
        da.Fill(tbl)
        Return tbl
    End Function
End Class
