' Maps one row of the Definition_Massnahmeplan table to private fields and moves it to and from
' the database through five stored procedures. Every method follows the same pattern. It builds a
' stored-procedure command on the inherited connection and binds the fields as parameters. It then
' either opens the connection itself or joins the provider's pending transaction, executes, and
' throws if the @iErrorCode output is not zero. Insert fills in the key, while Update, Delete and
' SelectOne need the key set first. SelectOne copies the fetched row back into the fields, and
' SelectAll only returns a table.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace DB
	Public Class clsDefinition_Massnahmeplan
		Inherits clsDBInteractionBase

		''' <summary>
		''' Columns are held as SqlTypes values so that a database NULL can be kept as the type's
		''' Null and passed straight into a parameter.
		''' </summary>
		Private m_bAktiv As SqlTypes.SqlBoolean
		Private m_daErstellt_am As SqlTypes.SqlDateTime
		Private m_daGueltig_Bis As SqlTypes.SqlDateTime
		Private m_daMutiert_am As SqlTypes.SqlDateTime
		Private m_iMutierer As SqlTypes.SqlInt32
		Private m_iDefinitionNr As SqlTypes.SqlInt32
		Private m_iMassnahmeplanNr As SqlTypes.SqlInt32
		Private m_iDefinition_MassnahmeplanNr As SqlTypes.SqlInt32

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Sends the non-key fields to the insert procedure and reads the new key back into
		''' m_iDefinition_MassnahmeplanNr, so a later Update, Delete or SelectOne on this object
		''' targets the inserted row. Returns True only when the procedure reports error code 0;
		''' every other outcome ends in an exception.
		''' </summary>
		Public Overrides Function Insert() As Boolean

			Dim cmStored As New SqlClient.SqlCommand

			cmStored.CommandText = "dbo.[pr_Definition_Massnahmeplan_Insert]"
			cmStored.CommandType = CommandType.StoredProcedure
			cmStored.Connection = m_scoMainConnection

			Try
				' Parameters are bound by name, so their order need not match the procedure's; a
				' Null field is sent as database NULL.
				cmStored.Parameters.Add(New SqlParameter("@iDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDefinitionNr))
				cmStored.Parameters.Add(New SqlParameter("@iMassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMassnahmeplanNr))
				cmStored.Parameters.Add(New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis))
				cmStored.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
				cmStored.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
				cmStored.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
				cmStored.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
				' The key is declared as output, so only the value the procedure writes back is
				' used.
				cmStored.Parameters.Add(New SqlParameter("@iDefinition_MassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_MassnahmeplanNr))
				cmStored.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				' When the base class created the connection, this method opens it and the Finally
				' block closes it. Otherwise the connection belongs to the provider and is left as
				' it is. In that case the command must join any pending transaction, because
				' SqlClient refuses a command without it on a connection that has one.
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					'Check if transaction is pending
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						cmStored.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If

				m_iRowsAffected = cmStored.ExecuteNonQuery()

				' CInt on the SqlInt32 output throws if the procedure leaves the key NULL; that
				' exception is then wrapped like any other.
				m_iDefinition_MassnahmeplanNr = CInt(CType(cmStored.Parameters("@iDefinition_MassnahmeplanNr").Value, SqlInt32))
				m_iErrorCode = CInt(CType(cmStored.Parameters("@iErrorCode").Value, SqlInt32))
				' This exception is thrown inside the Try, so the Catch wraps it once more.
				' Callers see the method-level message, with the procedure's error code in
				' InnerException.
				If (Not (m_iErrorCode.Equals(New SqlInt32(0)))) Then
					Throw New Exception("Stored Procedure 'pr_Definition_Massnahmeplan_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
				Else
					Return True
				End If

			Catch ex As Exception
				Throw New Exception("clsDefinition_Massnahmeplan::Insert::Error occured.", ex)
			Finally
				' Runs on success and failure alike, so a locally created connection is not left
				' open, while a provider-owned one stays open for its owner.
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				cmStored.Dispose()
			End Try

		End Function

		''' <summary>
		''' Writes every field to the row whose key is m_iDefinition_MassnahmeplanNr, so the key
		''' must have been set first by Insert, SelectOne or the property. Fields holding Null are
		''' sent as NULL rather than skipped.
		''' </summary>
		Public Overrides Function Update() As Boolean

			Dim cmStored As New SqlClient.SqlCommand

			cmStored.CommandText = "dbo.[pr_Definition_Massnahmeplan_Update]"
			cmStored.CommandType = CommandType.StoredProcedure
			cmStored.Connection = m_scoMainConnection

			Try
				' Only the key parameter is declared non-nullable, matching the property setter
				' that refuses a Null key.
				cmStored.Parameters.Add(New SqlParameter("@iDefinition_MassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_MassnahmeplanNr))
				cmStored.Parameters.Add(New SqlParameter("@iDefinitionNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iDefinitionNr))
				cmStored.Parameters.Add(New SqlParameter("@iMassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMassnahmeplanNr))
				cmStored.Parameters.Add(New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis))
				cmStored.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
				cmStored.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
				cmStored.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
				cmStored.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
				cmStored.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					'Check if transaction is pending
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						cmStored.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If

				' m_iRowsAffected is stored but not checked here, so an Update whose key matches
				' no row still returns True as long as the error code is 0.
				m_iRowsAffected = cmStored.ExecuteNonQuery()

				m_iErrorCode = CInt(CType(cmStored.Parameters("@iErrorCode").Value, SqlInt32))
				If (Not (m_iErrorCode.Equals(New SqlInt32(0)))) Then
					Throw New Exception("Stored Procedure 'pr_Definition_Massnahmeplan_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
				Else
					Return True
				End If

			Catch ex As Exception
				Throw New Exception("clsDefinition_Massnahmeplan::Update::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				cmStored.Dispose()
			End Try

		End Function

		''' <summary>
		''' Removes the row identified by m_iDefinition_MassnahmeplanNr. The other fields are
		''' neither sent nor cleared, so the object still holds the deleted row's values afterwards.
		''' </summary>
		Public Overrides Function Delete() As Boolean

			Dim cmStored As New SqlClient.SqlCommand

			cmStored.CommandText = "dbo.[pr_Definition_Massnahmeplan_Delete]"
			cmStored.CommandType = CommandType.StoredProcedure
			cmStored.Connection = m_scoMainConnection

			Try
				cmStored.Parameters.Add(New SqlParameter("@iDefinition_MassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_MassnahmeplanNr))
				cmStored.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					'Check if transaction is pending
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						cmStored.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If

				m_iRowsAffected = cmStored.ExecuteNonQuery()

				m_iErrorCode = CInt(CType(cmStored.Parameters("@iErrorCode").Value, SqlInt32))
				If (Not (m_iErrorCode.Equals(New SqlInt32(0)))) Then
					Throw New Exception("Stored Procedure 'pr_Definition_Massnahmeplan_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
				Else
					Return True
				End If

			Catch ex As Exception
				Throw New Exception("clsDefinition_Massnahmeplan::Delete::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				cmStored.Dispose()
			End Try

		End Function

		''' <summary>
		''' Fetches the row for m_iDefinition_MassnahmeplanNr, copies its columns into the fields
		''' and also returns the filled table. If no row matches, the table is empty and the fields
		''' keep their previous values, so callers should check the row count rather than the
		''' fields.
		''' </summary>
		Public Overrides Function SelectOne() As System.Data.DataTable

			Dim cmStored As New SqlClient.SqlCommand
			Dim dt As New DataTable("Definition_Massnahmeplan")
			' The adapter holds a reference to cmStored, so the command text and parameters set
			' afterwards are still used by Fill.
			Dim da As SqlDataAdapter = New SqlDataAdapter(cmStored)

			cmStored.CommandText = "dbo.[pr_Definition_Massnahmeplan_SelectOne]"
			cmStored.CommandType = CommandType.StoredProcedure
			cmStored.Connection = m_scoMainConnection

			Try
				cmStored.Parameters.Add(New SqlParameter("@iDefinition_MassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDefinition_MassnahmeplanNr))
				cmStored.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					'Check if transaction is pending
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						cmStored.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If

				' Fill runs the procedure and closes its reader before returning, which makes the
				' @iErrorCode output readable on the next line.
				da.Fill(dt)

				m_iErrorCode = CInt(CType(cmStored.Parameters("@iErrorCode").Value, SqlInt32))
				If (Not (m_iErrorCode.Equals(New SqlInt32(0)))) Then
					Throw New Exception("Stored Procedure 'pr_Definition_Massnahmeplan_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
				Else
					' Only the first row is copied. The key column is read without a DBNull check,
					' while each other column maps DBNull to the field type's Null, so a later
					' Update sends it back unchanged. For example, a row with Gueltig_Bis NULL and
					' Aktiv 1 leaves m_daGueltig_Bis Null and m_bAktiv True.
					If (dt.Rows.Count > 0) Then
						m_iDefinition_MassnahmeplanNr = CType(dt.Rows(0)("Definition_MassnahmeplanNr"), Integer)
						If (dt.Rows(0)("DefinitionNr") Is DBNull.Value) Then
							m_iDefinitionNr = SqlInt32.Null
						Else
							m_iDefinitionNr = CType(dt.Rows(0)("DefinitionNr"), Integer)
						End If
						If (dt.Rows(0)("MassnahmeplanNr") Is DBNull.Value) Then
							m_iMassnahmeplanNr = SqlInt32.Null
						Else
							m_iMassnahmeplanNr = CType(dt.Rows(0)("MassnahmeplanNr"), Integer)
						End If
						If (dt.Rows(0)("Gueltig_Bis") Is DBNull.Value) Then
							m_daGueltig_Bis = SqlDateTime.Null
						Else
							m_daGueltig_Bis = CType(dt.Rows(0)("Gueltig_Bis"), Date)
						End If
						If (dt.Rows(0)("Aktiv") Is DBNull.Value) Then
							m_bAktiv = SqlBoolean.Null
						Else
							m_bAktiv = CType(dt.Rows(0)("Aktiv"), Boolean)
						End If
						If (dt.Rows(0)("Erstellt_am") Is DBNull.Value) Then
							m_daErstellt_am = SqlDateTime.Null
						Else
							m_daErstellt_am = CType(dt.Rows(0)("Erstellt_am"), Date)
						End If
						If (dt.Rows(0)("Mutiert_am") Is DBNull.Value) Then
							m_daMutiert_am = SqlDateTime.Null
						Else
							m_daMutiert_am = CType(dt.Rows(0)("Mutiert_am"), Date)
						End If
						If (dt.Rows(0)("Mutierer") Is DBNull.Value) Then
							m_iMutierer = SqlInt32.Null
						Else
							m_iMutierer = CType(dt.Rows(0)("Mutierer"), Integer)
						End If
					End If
				End If

				Return dt

			Catch ex As Exception
				Throw New Exception("clsDefinition_Massnahmeplan::SelectOne::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				cmStored.Dispose()
				da.Dispose()
			End Try

		End Function

		''' <summary>
		''' Returns every row from the select-all procedure as a table. No field changes except the
		''' error code, so it can be called without setting the key.
		''' </summary>
		Public Overrides Function SelectAll() As System.Data.DataTable

			Dim cmStored As New SqlClient.SqlCommand
			Dim dt As New DataTable("Definition_Massnahmeplan")
			Dim da As SqlDataAdapter = New SqlDataAdapter(cmStored)

			cmStored.CommandText = "dbo.[pr_Definition_Massnahmeplan_SelectAll]"
			cmStored.CommandType = CommandType.StoredProcedure
			cmStored.Connection = m_scoMainConnection

			Try
				cmStored.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					'Check if transaction is pending
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						cmStored.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If

				da.Fill(dt)

				m_iErrorCode = CInt(CType(cmStored.Parameters("@iErrorCode").Value, SqlInt32))
				If (Not (m_iErrorCode.Equals(New SqlInt32(0)))) Then
					Throw New Exception("Stored Procedure 'pr_Definition_Massnahmeplan_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
				Else
					Return dt
				End If

			Catch ex As Exception
				Throw New Exception("clsDefinition_Massnahmeplan::SelectAll::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				cmStored.Dispose()
				da.Dispose()
			End Try

		End Function

#Region "Public Properties"

		Public Property iDefinition_MassnahmeplanNr() As SqlTypes.SqlInt32
			Get
				Return m_iDefinition_MassnahmeplanNr
			End Get
			Set(ByVal Value As SqlTypes.SqlInt32)
				' A Null key is refused because Update, Delete and SelectOne pass it as a
				' non-nullable input; Insert does not need it set beforehand.
				If (Value.IsNull = True) Then
					Throw New ArgumentOutOfRangeException("iDefinition_MassnahmeplanNr", "iDefinition_MassnahmeplanNr can't be NULL")
				Else
					m_iDefinition_MassnahmeplanNr = Value
				End If
			End Set
		End Property

		''' <summary>
		''' Like the other column setters below, this stores any value, Null included, without
		''' checks; a Null reaches the database as NULL on the next Insert or Update.
		''' </summary>
		Public Property iDefinitionNr() As SqlTypes.SqlInt32
			Get
				Return m_iDefinitionNr
			End Get
			Set(ByVal Value As SqlTypes.SqlInt32)
				m_iDefinitionNr = Value
			End Set
		End Property

		Public Property iMassnahmeplanNr() As SqlTypes.SqlInt32
			Get
				Return m_iMassnahmeplanNr
			End Get
			Set(ByVal Value As SqlTypes.SqlInt32)
				m_iMassnahmeplanNr = Value
			End Set
		End Property

		Public Property daGueltig_Bis() As SqlTypes.SqlDateTime
			Get
				Return m_daGueltig_Bis
			End Get
			Set(ByVal Value As SqlTypes.SqlDateTime)
				m_daGueltig_Bis = Value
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

#End Region

	End Class
End Namespace
