Imports System.Data.SqlClient

Namespace DB
    ''' <summary>
    ''' Stammdaten einer Tabelle über sp_get_stammdaten, wie db.clsStammdaten in 001, für den
    ''' Mitarbeiter in Globals.Mitarbeiternr.
    ''' </summary>
    Public Class clsStammdaten
        ''' <summary>
        ''' Returns whatever the stored procedure selects for the given table and sort order; an
        ''' empty result still gives a DataTable, never Nothing, with the columns the procedure
        ''' returns.
        ''' </summary>
        Public Function Get_Stammdaten(ByVal Tabelle As String, ByVal orderby As String) As DataTable
            Dim oTable As New DataTable
            ' The adapter builds its own connection from the string, Fill opens and closes it, and
            ' Using disposes the adapter afterwards.
            Using oDataAdapter As New SqlDataAdapter("sp_get_stammdaten", sConnectionString)
                With oDataAdapter.SelectCommand
                    .CommandType = CommandType.StoredProcedure
                    .Parameters.AddWithValue("@Mitarbeiternr", Mitarbeiternr)
                    .Parameters.AddWithValue("@Tabelle", Tabelle)
                    .Parameters.AddWithValue("@Orderby", orderby)
                End With
                oDataAdapter.Fill(oTable)
            End Using
            Return oTable
        End Function
    End Class
End Namespace
