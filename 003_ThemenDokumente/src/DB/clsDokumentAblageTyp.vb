' Maps one row of dbo.tabDokumentAblageTyp onto typed SqlTypes fields and moves it to and from the
' database through one stored procedure per operation. Insert, Update, Delete, SelectOne and
' SelectAll each build a command, bind the current fields as parameters, and run it on the
' inherited main connection. Each opens and closes that connection only when the inherited flag
' says it was created locally; otherwise it enlists the command in the provider's pending
' transaction. Each reads the @iErrorCode output parameter and throws on any nonzero value.
' SelectOne copies the first result row back into the fields, so set iDokumentAblageTypNr before
' calling SelectOne, Update or Delete.
Namespace DB
Public Class clsDokumentAblageTyp
	Inherits clsDBInteractionBase

	''' <summary>
	''' Inserts a row into the table dbo.tabDokumentAblageTyp
	''' </summary>
	Public Overrides Function Insert() As Boolean

		' The command is created before Try so that Finally can dispose it on every path,
		' including a failure while binding parameters.
		Dim sqlInsertCommand As New SqlClient.SqlCommand

		sqlInsertCommand.CommandText = "dbo.[pr_DokumentAblageTyp_Insert]"
		sqlInsertCommand.CommandType = CommandType.StoredProcedure
		sqlInsertCommand.Connection = m_scoMainConnection

		Try

			' The parameters take the field values as they are at this moment, so every property
			' must be set before Insert is called.
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@iDokumentAblageTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentAblageTypNr))
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@iMandantNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantNr))
			' This parameter is declared Output, so the value passed here is only a placeholder;
			' the procedure's own value is read back after execution.
			sqlInsertCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A locally created connection is opened here and closed in Finally. A provider-owned
			' connection is assumed to be open already, and SqlClient rejects a command on a
			' connection with a pending local transaction unless the command's Transaction is set,
			' hence the enlistment.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					sqlInsertCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The row count is stored for callers but plays no part in deciding success; only the
			' error code does.
			m_iRowsAffected = sqlInsertCommand.ExecuteNonQuery

			' The output value can only be read after execution. The cast assumes the provider
			' returns it as SqlInt32, matching the type it was bound with.
			m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlInsertCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				' Everything is OK
			Else
				' This exception is caught by the Catch below and wrapped, so callers find the
				' procedure's error code in InnerException.Message.
				Throw New Exception("Stored Procedure 'pr_DokumentAblageTyp_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If
			' Success is reported only as True; every failure surfaces as an exception, never as
			' False.
			Return True

		Catch ex As Exception
			' Wraps every failure, whether a SQL error, a failed cast or the error-code exception
			' above, and keeps the original as InnerException.
			Throw New Exception("clsDokumentAblageTyp::Insert::Error occured.", ex)
		Finally
			' Mirrors the conditional Open, so a provider-owned connection stays open for later
			' calls in the same transaction.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			sqlInsertCommand.Dispose()
		End Try

	End Function



	''' <summary>
	''' Updates a row in the table dbo.tabDokumentAblageTyp
	''' </summary>
	Public Overrides Function Update() As Boolean

		Dim sqlUpdateCommand As New SqlClient.SqlCommand

		sqlUpdateCommand.CommandText = "dbo.[pr_DokumentAblageTyp_Update]"
		sqlUpdateCommand.CommandType = CommandType.StoredProcedure
		sqlUpdateCommand.Connection = m_scoMainConnection

		Try

			' Every field is sent, not only the changed ones. A caller changing one column should
			' first load the row, for example via SelectOne, or the current field values, possibly
			' Null, are sent for the rest.
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@iDokumentAblageTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentAblageTypNr))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@iMandantNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantNr))
			sqlUpdateCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					sqlUpdateCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' If no row matched the key, the count can be 0 while the method still returns True,
			' provided the error code is 0.
			m_iRowsAffected = sqlUpdateCommand.ExecuteNonQuery

			m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlUpdateCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				' Everything is OK
			Else
				Throw New Exception("Stored Procedure 'pr_DokumentAblageTyp_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If
			Return True

		Catch ex As Exception
			Throw New Exception("clsDokumentAblageTyp::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			sqlUpdateCommand.Dispose()
		End Try

	End Function


	''' <summary>
	''' Deletes a row from the table dbo.tabDokumentAblageTyp
	''' </summary>
	Public Overrides Function Delete() As Boolean

		Dim sqlDeleteCommand As New SqlClient.SqlCommand

		sqlDeleteCommand.CommandText = "dbo.[pr_DokumentAblageTyp_Delete]"
		sqlDeleteCommand.CommandType = CommandType.StoredProcedure
		sqlDeleteCommand.Connection = m_scoMainConnection

		Try

			' Only the key is sent; the other fields are neither read nor changed by Delete.
			sqlDeleteCommand.Parameters.Add(New SqlClient.SqlParameter("@iDokumentAblageTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentAblageTypNr))
			sqlDeleteCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					sqlDeleteCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The count is stored but not checked, so deleting a nonexistent key does not throw
			' unless the procedure sets an error code.
			m_iRowsAffected = sqlDeleteCommand.ExecuteNonQuery

			m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlDeleteCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				' Everything is OK
			Else
				Throw New Exception("Stored Procedure 'pr_DokumentAblageTyp_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If
			Return True

		Catch ex As Exception
			Throw New Exception("clsDokumentAblageTyp::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			sqlDeleteCommand.Dispose()
		End Try

	End Function


	''' <summary>
	''' Selects a single row from the table dbo.tabDokumentAblageTyp
	''' </summary>
	Public Overrides Function SelectOne() As DataTable

		Dim sqlSelectCommand As New SqlClient.SqlCommand

		sqlSelectCommand.CommandText = "dbo.[pr_DokumentAblageTyp_SelectOne]"
		sqlSelectCommand.CommandType = CommandType.StoredProcedure

		Dim dt As DataTable
		' The table is returned to the caller whether or not any row was found.
		dt = New DataTable("DokumentAblageTyp")

		Dim da As SqlClient.SqlDataAdapter
		' The adapter runs the command through Fill, so the connection and transaction set on the
		' command below still apply.
		da = New SqlClient.SqlDataAdapter(sqlSelectCommand)

		sqlSelectCommand.Connection = m_scoMainConnection

		Try

			sqlSelectCommand.Parameters.Add(New SqlClient.SqlParameter("@iDokumentAblageTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumentAblageTypNr))
			sqlSelectCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					sqlSelectCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill closes the data reader before returning, and output parameters are only
			' populated after that, which is why the error code is read after Fill.
			da.Fill(dt)

			m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlSelectCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				' Everything is OK
			Else
				Throw New Exception("Stored Procedure 'pr_DokumentAblageTyp_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			' Only row 0 is copied into the fields. With zero rows the fields keep whatever values
			' they held before, so callers must check the returned table's row count rather than
			' the properties.
			If dt.Rows.Count > 0 Then
				' Record(s) found
				m_iDokumentAblageTypNr = New SqlTypes.SqlInt32(CInt(dt.Rows(0).Item("DokumentAblageTypNr")))

				' Each nullable column follows the same rule: DBNull becomes the matching SqlTypes
				' Null, anything else is wrapped. For example, Aktiv as DBNull gives
				' SqlBoolean.Null, and Aktiv as 1 gives SqlBoolean True.
				If dt.Rows(0).Item("Bezeichnung") Is DBNull.Value Then
					m_sBezeichnung = SqlTypes.SqlString.Null
				Else
					m_sBezeichnung = New SqlTypes.SqlString(CStr(dt.Rows(0).Item("Bezeichnung")))
				End If

				If dt.Rows(0).Item("Erstellt_am") Is DBNull.Value Then
					m_daErstellt_am = SqlTypes.SqlDateTime.Null
				Else
					m_daErstellt_am = New SqlTypes.SqlDateTime(CDate(dt.Rows(0).Item("Erstellt_am")))
				End If

				If dt.Rows(0).Item("Mutiert_am") Is DBNull.Value Then
					m_daMutiert_am = SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am = New SqlTypes.SqlDateTime(CDate(dt.Rows(0).Item("Mutiert_am")))
				End If

				If dt.Rows(0).Item("Mutierer") Is DBNull.Value Then
					m_iMutierer = SqlTypes.SqlInt32.Null
				Else
					m_iMutierer = New SqlTypes.SqlInt32(CInt(dt.Rows(0).Item("Mutierer")))
				End If

				If dt.Rows(0).Item("Aktiv") Is DBNull.Value Then
					m_bAktiv = SqlTypes.SqlBoolean.Null
				Else
					m_bAktiv = New SqlTypes.SqlBoolean(CBool(dt.Rows(0).Item("Aktiv")))
				End If

				If dt.Rows(0).Item("MandantNr") Is DBNull.Value Then
					m_iMandantNr = SqlTypes.SqlInt32.Null
				Else
					m_iMandantNr = New SqlTypes.SqlInt32(CInt(dt.Rows(0).Item("MandantNr")))
				End If


				' If there is more than one row in my collection I just use the first one
			Else
				' No records found
			End If

			' The full table is returned, so callers can see extra rows even though only the first
			' was copied into the fields.
			Return dt

		Catch ex As Exception
			Throw New Exception("clsDokumentAblageTyp::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			sqlSelectCommand.Dispose()
			' The adapter is disposed together with the command it wraps; the returned DataTable
			' stays usable after this.
			da.Dispose()
		End Try

	End Function


	''' <summary>
	''' Selects all rows from the table dbo.tabDokumentAblageTyp
	''' </summary>
	Public Overrides Function SelectAll() As DataTable

		Dim sqlSelectCommand As New SqlClient.SqlCommand

		sqlSelectCommand.CommandText = "dbo.[pr_DokumentAblageTyp_SelectAll]"
		sqlSelectCommand.CommandType = CommandType.StoredProcedure

		Dim dt As DataTable
		dt = New DataTable("DokumentAblageTyp")

		Dim da As SqlClient.SqlDataAdapter
		da = New SqlClient.SqlDataAdapter(sqlSelectCommand)

		sqlSelectCommand.Connection = m_scoMainConnection

		Try


			' No filter parameter is sent, so the result set is whatever the procedure returns.
			' The fields of this instance are neither read nor changed.
			sqlSelectCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					sqlSelectCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			da.Fill(dt)

			m_iErrorCode = New SqlTypes.SqlInt32(CType(sqlSelectCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

			If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
				' Everything is OK
			Else
				Throw New Exception("Stored Procedure 'pr_DokumentAblageTyp_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If
			' The rows come back only through the table; no field is updated from them.
			Return dt

		Catch ex As Exception
			Throw New Exception("clsDokumentAblageTyp::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			sqlSelectCommand.Dispose()
			da.Dispose()
		End Try

	End Function

#Region "Properties"

	' iDokumentAblageTypNr: Primary Column
	Public Property iDokumentAblageTypNr() As SqlTypes.SqlInt32
		Get
			Return m_iDokumentAblageTypNr
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)
			' A Null key is rejected here because every procedure binds the key as non-nullable.
			' SelectOne writes the field directly and bypasses this check.
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iDokumentAblageTypNr", "iDokumentAblageTypNr can't be NULL")
			Else
				m_iDokumentAblageTypNr = Value
			End If
		End Set
	End Property


	''' <summary>
	''' This setter and the ones below accept Null without checks; Null is sent to the database as
	''' NULL by Insert and Update. Length is not checked here either, although the parameter is
	''' declared with size 255.
	''' </summary>
	Public Property sBezeichnung() As SqlTypes.SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlTypes.SqlString)
			m_sBezeichnung = Value
		End Set
	End Property


	Public Property daErstellt_am() As SqlTypes.SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(ByVal Value As SqlTypes.SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property


	Public Property daMutiert_am() As SqlTypes.SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(ByVal Value As SqlTypes.SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property


	Public Property iMutierer() As SqlTypes.SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)
			m_iMutierer = Value
		End Set
	End Property


	Public Property bAktiv() As SqlTypes.SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(ByVal Value As SqlTypes.SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property


	Public Property iMandantNr() As SqlTypes.SqlInt32
		Get
			Return m_iMandantNr
		End Get
		Set(ByVal Value As SqlTypes.SqlInt32)
			m_iMandantNr = Value
		End Set
	End Property


#End Region

#Region "Class Members"


	''' <summary>
	''' These fields hold the record between calls: Insert and Update read them, and SelectOne
	''' overwrites them only when a row is found.
	''' </summary>
	Private m_bAktiv As SqlTypes.SqlBoolean
	Private m_daErstellt_am As SqlTypes.SqlDateTime
	Private m_daMutiert_am As SqlTypes.SqlDateTime
	Private m_iMandantNr As SqlTypes.SqlInt32
	Private m_iMutierer As SqlTypes.SqlInt32
	Private m_iDokumentAblageTypNr As SqlTypes.SqlInt32
	Private m_sBezeichnung As SqlTypes.SqlString

#End Region

End Class
End Namespace
