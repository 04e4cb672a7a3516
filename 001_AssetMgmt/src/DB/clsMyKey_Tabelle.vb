' Obtains a key for a table name by running the stored procedure sp_get_dbkey and returning its
' @dbkey output as a Long. It uses the inherited connection state: a locally created connection is
' opened here; otherwise the provider's pending transaction, if any, is attached and the
' connection is opened if it is closed. A non-zero @iErrorCode, like any other failure, reaches
' the caller as an Exception wrapping the original one.
Imports System.Data.SqlTypes

Namespace DB
Public Class clsMyKey_Tabelle
	Inherits clsKey_tabelle

	Public Sub New()
		MyBase.New()
	End Sub

	Public Function get_dbkey(ByVal Tablename As String) As Long

		Dim oCommand As New SqlClient.SqlCommand

		oCommand.CommandText = "dbo.[sp_get_dbkey]"
		oCommand.CommandType = CommandType.StoredProcedure
		oCommand.Connection = m_scoMainConnection

		Try
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@Tablename", System.Data.SqlDbType.VarChar, 255, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, Tablename))

			' The function's own return variable, still 0 at this point, is passed as the initial
			' value; the real key is read back after execution.
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@dbkey", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, get_dbkey))

			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The connection may already be open from the branch above, so it is opened here only
			' when it is not open yet.
			Try
				If oCommand.Connection.State <> ConnectionState.Open Then oCommand.Connection.Open()
			Catch ex As Exception
				Throw
			Finally
			End Try
			oCommand.ExecuteNonQuery()
			' CLng throws if the procedure leaves @dbkey NULL, and the outer Catch wraps that
			' error.
			get_dbkey = CLng(oCommand.Parameters("@dbkey").Value)
			m_iErrorCode = New SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlInt32))
			' This closes whichever connection the command holds, including one supplied by the
			' provider.
			oCommand.Connection.Close()

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New System.Exception("Stored Procedure 'sp_get_dbkey' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If
			Return get_dbkey
		Catch ex As Exception
			Throw New System.Exception("clsKey_tabelle::get_dbkey::Error occured." & ex.Message, ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCommand.Dispose()
		End Try

	End Function

End Class
End Namespace
