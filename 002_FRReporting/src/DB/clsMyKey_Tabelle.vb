' Fetches a numeric key for a named table by running the stored procedure sp_get_dbkey on the main
' connection. The table name goes in as an input; the key and an error code come back as output
' parameters. The method either returns that key or throws: a non-zero error code, like any other
' failure, ends in a wrapped exception.
Imports System
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    Public Class clsMyKey_Tabelle
        Inherits clsKey_tabelle

#Region "Member Constructor(s)"


#End Region

#Region "Member Variable(s)"


#End Region

#Region "Member Function(s)"
        Public Function get_dbkey(ByVal Tablename As String) As Long
            Dim cmd As New SqlCommand()
            cmd.CommandText = "dbo.[sp_get_dbkey]"
            cmd.CommandType = CommandType.StoredProcedure

            Dim dbkey As Long

            cmd.Connection = m_scoMainConnection

            Try
                cmd.Parameters.Add(New SqlParameter("@Tablename", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, Tablename))
                ' dbkey is still 0 at this point, so the output parameter starts at 0; only the
                ' value the procedure writes back is returned.
                cmd.Parameters.Add(New SqlParameter("@dbkey", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, dbkey))
                cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If (m_bMainConnectionIsCreatedLocal = True) Then  '*** Connection is not external
                    m_scoMainConnection.Open()
                Else  '*** External connection
                    ' SqlClient will not run a command on a connection with an open transaction
                    ' unless the command carries that transaction, so it is attached here.
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then '*** Do we have a transaction pending? Yes, than set the trans object accordindly
                        cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If 'Leave nothing to do, all setting are done in via the clsCPConnectionProvider attached to the SqlCommand
                End If
                Try
                    Try

                        cmd.Connection.Open()
                    Catch ex As Exception

                    End Try


                Finally

                End Try

                cmd.ExecuteNonQuery()
                ' CLng fails on DBNull, so if the procedure leaves @dbkey NULL the call ends in
                ' the wrapped exception below instead of returning 0.
                dbkey = CLng(cmd.Parameters("@dbkey").Value)

                m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))
                cmd.Connection.Close()
                ' Example: error code 5 is thrown here and rewrapped at the Catch, which appends
                ' this text, giving "clsKey_tabelle::get_dbkey::Error occured.Stored Procedure
                ' 'sp_get_dbkey' reported the ErrorCode: 5".
                If (m_iErrorCode.Equals(New SqlInt32(0)) <> True) Then
                    Throw New Exception("Stored Procedure 'sp_get_dbkey' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If
                Return dbkey
            Catch ex As Exception
                Throw New Exception("clsKey_tabelle::get_dbkey::Error occured." & ex.Message, ex)
            Finally
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                cmd.Dispose()
            End Try
        End Function

#End Region

    End Class
End Namespace
