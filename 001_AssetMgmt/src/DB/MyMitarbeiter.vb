' Extends the employee data class with two stored-procedure reads that each return a DataTable
' named "mitarbeiter": one takes no input, the other filters by the current Windows account name
' with any domain prefix removed. Both follow the same sequence: build the command, attach the
' inherited connection, add the output error-code parameter, open the connection only when it was
' created locally or else join the provider's pending transaction, fill, and throw if the returned
' code is not 0. The finally block closes the connection only in the local case, so a
' provider-owned connection is left as it was.
Imports System.Security.Principal

Namespace DB
Public Class MyMitarbeiter
    Inherits clsMitarbeiter
    ''' <summary>
    ''' Captured once when the instance is created, so Get_Username reports the identity that was
    ''' current at construction, not at the time of the call.
    ''' </summary>
    Private ouser As WindowsPrincipal = New WindowsPrincipal(WindowsIdentity.GetCurrent())

    Public Overloads Function SelectAllwithFullname() As DataTable

        Dim oCommand As SqlClient.SqlCommand
        oCommand = New SqlClient.SqlCommand
        oCommand.CommandText = "dbo.[my_mitarbeiter_SelectAll]"
        oCommand.CommandType = CommandType.StoredProcedure

        Dim otblMitarbeiter As DataTable
        otblMitarbeiter = New DataTable("mitarbeiter")

        Dim oDataAdapter As New SqlClient.SqlDataAdapter(oCommand)

        'Kopplung mit der Connection
        oCommand.Connection = m_scoMainConnection

        Try

            'Parameters
            'Output 
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Connection oeffnen oder aktivieren, bei lokaler conn öffnen
            If (m_bMainConnectionIsCreatedLocal) Then
                ' In the non-local case the connection is not opened here; the command only
                ' enlists in the provider's transaction when one is pending, so its reads see that
                ' transaction's uncommitted changes.
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            oDataAdapter.Fill(otblMitarbeiter)

            ' Read after Fill because an output parameter is only populated once the result set
            ' has been fully read and the reader closed.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Return Wert prüfen
            'kein Fehler   : m_iErrorCode=0
            'Fehler bei Einfügen : m_iErrorCode<>0
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            'Rückgabewert
            Return otblMitarbeiter

        Catch Excpt As Exception
            ' The nonzero-code exception thrown above is also caught here, so callers always
            ' receive this wrapper with the original message as InnerException.
            Throw New Exception("clsMitarbeiter::SelectAll::Error occured.", Excpt)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End Try

    End Function

    Public Overloads Function SelectWithTGNummer() As DataTable

        Dim oCommand As SqlClient.SqlCommand
        oCommand = New SqlClient.SqlCommand
        oCommand.CommandText = "dbo.[my_mitarbeiter_SelectWithTGNummer]"
        oCommand.CommandType = CommandType.StoredProcedure

        Dim otblMitarbeiter As DataTable
        otblMitarbeiter = New DataTable("mitarbeiter")

        Dim oDataAdapter As New SqlClient.SqlDataAdapter(oCommand)

        'Kopplung mit der Connection
        oCommand.Connection = m_scoMainConnection

        Try

            'Parameters
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@stgnummer", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, Get_Username()))
            'Output 
            oCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            'Connection oeffnen oder aktivieren, bei lokaler conn öffnen
            If (m_bMainConnectionIsCreatedLocal) Then
                ' Same connection rule as the other read: open only a locally created connection,
                ' otherwise enlist in a pending transaction if there is one.
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            oDataAdapter.Fill(otblMitarbeiter)

            m_iErrorCode = New SqlTypes.SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Return Wert prüfen
            'kein Fehler   : m_iErrorCode=0
            'Fehler bei Einfügen : m_iErrorCode<>0
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_SelectAllWithTGNummer' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            'Rückgabewert
            Return otblMitarbeiter

        Catch Excpt As Exception
            ' Shows the error to the user and then still throws, so the caller gets the exception
            ' as well and should not show it a second time.
            MsgBox(Excpt.Message)
            Throw New Exception("clsMitarbeiter::SelectWithTGNummer::Error occured." & Excpt.Message, Excpt)

        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            oCommand.Dispose()
            oDataAdapter.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Strips everything up to and including the first backslash, for example "CORP\abc" becomes
    ''' "abc"; with no backslash, IndexOf returns -1, the start index becomes 0 and the whole name
    ''' is returned.
    ''' </summary>
    Private Function Get_Username() As String
        Dim buffer As String
        buffer = ouser.Identity.Name
        Return buffer.Substring(buffer.IndexOf("\") + 1)
    End Function

End Class
End Namespace
