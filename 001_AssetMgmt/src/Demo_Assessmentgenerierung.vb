''' <summary>
''' Demo: erzeugt für einen gewählten Assessment-Plan das nächste Assessment (generate_pruefschritt,
''' wie frmPPlan.Generate_Action) und zeigt die Assessments des Plans.
''' </summary>
Public Class Demo_Assessmentgenerierung

    Private Sub Demo_Assessmentgenerierung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DisplayMember and ValueMember are set before DataSource, so the SelectedIndexChanged
        ' raised by the binding already sees a PruefplanNr in SelectedValue.
        cbxPruefplan.DisplayMember = "Bezeichnung"
        cbxPruefplan.ValueMember = "PruefplanNr"
        cbxPruefplan.DataSource = New DB.clsStammdaten().Get_Stammdaten("Pruefplan", "Bezeichnung")
    End Sub

    Private Sub btnGenerieren_Click(sender As Object, e As EventArgs) Handles btnGenerieren.Click
        Dim con As New SqlClient.SqlConnection(sConnectionString)
        Dim cmd As New SqlClient.SqlCommand("generate_pruefschritt", con)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@pruefplannr", cbxPruefplan.SelectedValue)
        ' SqlInt32.Value throws when the employee number is Null, and this line lies outside the
        ' Try.
        cmd.Parameters.AddWithValue("@mitarbeiternr", clsmitarbeiter.iMitarbeiternr.Value)
        Try
            con.Open()
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Closes the local connection after success and also after a failure already shown in
            ' the message box.
            con.Close()
        End Try
        ' Reloads the grid by calling the selection handler directly, also after a failed
        ' generation.
        cbxPruefplan_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Die Assessments des Plans aus der Assessment-Übersicht (sp_get_isi_uebersicht, 0 = alle Status).
    ''' </summary>
    Private Sub cbxPruefplan_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxPruefplan.SelectedIndexChanged
        ' SelectedValue is Nothing while the list is empty.
        If cbxPruefplan.SelectedValue Is Nothing Then Exit Sub
        Dim tbl As New DataTable
        Dim da As New SqlClient.SqlDataAdapter("sp_get_isi_uebersicht", sConnectionString)
        da.SelectCommand.CommandType = CommandType.StoredProcedure
        da.SelectCommand.Parameters.AddWithValue("@key", 0)
        da.Fill(tbl)
        ' The whole overview is loaded and then narrowed here; a selected plan 7 gives the filter
        ' "Pruefplannr = 7", which the grid sees through the table's DefaultView.
        tbl.DefaultView.RowFilter = "Pruefplannr = " & cbxPruefplan.SelectedValue
        dgvPruefschritte.DataSource = tbl
    End Sub
End Class
