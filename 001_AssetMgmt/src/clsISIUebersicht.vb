Imports AssetMgmt.Utils

''' <summary>
''' Daten der Assessment-Übersicht (frmISI).
''' </summary>
Public Class clsISIUebersicht
    Private SpaltenTitel As New Tabellenspalte

    ''' <summary>
    ''' Bindet die Assessments unter dem Knoten key der ISI-Struktur (sp_get_Isi_Struktur: ein Knoten
    ''' je Status, 0 = alle) an das Grid; Spalten wie sp_get_pruefschritt.
    ''' </summary>
    Public Sub Get_Data(ByRef c1daten As C1.Win.C1TrueDBGrid.C1TrueDBGrid, ByVal key As Integer)
        Dim ds As New DataSet
        Dim con As New SqlClient.SqlConnection(AssetMgmt.Globals.sConnectionString)
        Dim sql As New SqlClient.SqlCommand("sp_get_isi_uebersicht", con)
        Dim da As New SqlClient.SqlDataAdapter(sql)
        sql.CommandType = CommandType.StoredProcedure
        sql.Parameters.Add(New SqlClient.SqlParameter("@key", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, key))
        Try
            con.Open()
            da.Fill(ds, "Datatable1")
            c1daten.DataSource = Nothing
            c1daten.DataSource = ds.Tables(0)
            c1daten.DataMember = ds.Tables(0).TableName
            SpaltenTitel.Spaltentitel_aktualisieren(c1daten, "Pruefschritt", ds.Tables(0), True)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            con.Close()
            da.Dispose()
            sql.Dispose()
        End Try
    End Sub
End Class
