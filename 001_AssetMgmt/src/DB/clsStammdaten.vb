' Reads one lookup table through a stored procedure, passing the current employee number with the
' table name and order-by text, and returns the first result table. It opens its own connection
' from sConnectionString on every call and closes it in finally, so it never joins a shared
' transaction.
Option Strict On
Imports System.Data.SqlClient
Namespace db
Public Class clsStammdaten

    Public Function Get_Stammdaten(ByVal Tabelle As String, ByVal orderby As String) As DataTable
        Dim oCommand As SqlCommand = New SqlCommand
        Dim oConnection As SqlConnection = New SqlConnection
        ' Created with empty command text; the real command is assigned as SelectCommand just
        ' before Fill.
        Dim oDataAdapter As SqlDataAdapter = New SqlDataAdapter("", oConnection)
        Dim oDataSet As DataSet = New DataSet
        Dim oTable As DataTable

        oCommand.CommandText = "sp_get_stammdaten"
        oCommand.Parameters.Add("@Mitarbeiternr", SqlDbType.Int, 4)
        oCommand.Parameters.Add("@Tabelle", SqlDbType.VarChar, 255)
        oCommand.Parameters.Add("@Orderby", SqlDbType.VarChar, 255)
        oCommand.Parameters(0).Value = Globals.clsmitarbeiter.iMitarbeiternr.Value
        oCommand.Parameters(1).Value = Tabelle
        oCommand.Parameters(2).Value = orderby
        oCommand.CommandType = CommandType.StoredProcedure
        oCommand.Connection = oConnection

        Try
            oConnection.ConnectionString = sConnectionString
            oConnection.Open()

            oDataAdapter.SelectCommand = oCommand
            oDataAdapter.Fill(oDataSet)

            ' Throws if the procedure returns no result set, because Tables(0) does not exist
            ' then.
            oTable = oDataSet.Tables(0)

            Return otable

        Catch ex As Exception
            ' Rethrows the original exception with its stack intact; the finally block still
            ' closes and disposes everything.
            Throw

        Finally
            oConnection.Close()
            oDataAdapter.Dispose()
            oDataSet.Dispose()
            oCommand.Dispose()
        End Try

    End Function

End Class
End Namespace
