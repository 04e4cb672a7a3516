' Gemeinsame Hilfe der Tests: ein Einzelwert aus der Datenbank des Programms.
Module Hilfen
    Function Wert(sSql As String) As Object
        Using con As New SqlClient.SqlConnection(AssetMgmt.Globals.sConnectionString)
            con.Open()
            Return New SqlClient.SqlCommand(sSql, con).ExecuteScalar()
        End Using
    End Function
End Module
