Option Strict On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Namespace DB


''' <summary>
''' One instance holds one Dokumenttyp record. Insert and Update send all fields, while Delete and
''' SelectOne send only iDokumenttypnr. SelectOne also copies the found row back into the fields.
''' </summary>
Public Class clsDokumenttyp 
   Inherits clsDBInteractionBase 

	''' <summary>
	''' Each field starts as the NULL value of its SqlTypes structure, so a property left unset is
	''' sent to the procedure as NULL, the key included.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daMutiert_am As SqlDateTime
	Private m_daErstellt_am As SqlDateTime
	Private m_iDokumenttypnr As SqlInt32
	Private m_iMutierer As SqlInt32
	Private m_sBezeichnung As SqlString

	'-----------------------------------------------------------------------
	' Default constructor
	'-----------------------------------------------------------------------
	Public Sub New()
		Mybase.New()
	End Sub


	'-----------------------------------------------------------------------
	' Methods
	'-----------------------------------------------------------------------
	' The Insert method inserts a record into the Dokumenttyp table
	' in the database using a stored procedure.
	'-----------------------------------------------------------------------
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Dokumenttyp_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		' The IsNullable flags on the parameters are informational only; NULL values are still
		' sent, so the procedure decides what to accept.
		Try

			' Add parameters.

			cmdToExecute.Parameters.Add(New SqlParameter("@iDokumenttypnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumenttypnr))
			' A name longer than 255 characters is cut to 255 by the parameter size instead of
			' raising an error.
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				' we have to open the connection
				m_scoMainConnection.Open()
			Else
				' A command on a connection with a pending transaction must carry that
				' transaction, or executing it is rejected. Without a transaction, the provider's
				' connection is used as it is and must already be open.
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					' do not open the connection - it will be provided inside of an existing transaction.
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			' The output value is read back as SqlInt32 because an SqlInt32 was passed in. If the
			' procedure leaves @iErrorCode NULL, the conversion to Integer throws and the call
			' fails even though the statement already ran.
			m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				' The statement has already executed when this is thrown, and nothing here undoes
				' it; any undo is left to the procedure or to the caller's transaction. The catch
				' below wraps this exception too, so callers find the error code in
				' InnerException.
				Throw New Exception("Stored Procedure 'pr_Dokumenttyp_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' True is returned whenever the error code is 0, even if no row was affected.
			Return True

		Catch ex As Exception
			' You could do some typical error handling here before throwing
			' the exception back to the caller.  You could also wrap the original
			' exception in another exception before throwing it.
			Throw New Exception("clsDokumenttyp::Insert::Error occured.", ex)

		Finally
			' Only a connection this object created is closed; a shared one stays open so later
			' calls in the same transaction can use it.
			If m_bMainConnectionIsCreatedLocal Then
				' we have to close the self created connection
				m_scoMainConnection.Close()
			End If

			' In either case, dispose of the command
			cmdToExecute.Dispose()

		End Try

	End Function

	'-----------------------------------------------------------------------
	' The Update method updates a record in the Dokumenttyp table
	' in the database using a stored procedure.
	'-----------------------------------------------------------------------
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Dokumenttyp_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Add Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iDokumenttypnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumenttypnr))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				' we have to open the connection
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					' do not open the connection - it will be provided inside of an existing transaction.
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Dokumenttyp_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As Exception
			' You could do some typical error handling here before throwing
			' the exception back to the caller.  You could also wrap the original
			' exception in another exception before throwing it.
			Throw New Exception("clsDokumenttyp::Update::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal Then
				' we have to close the self created connection
				m_scoMainConnection.Close()
			End If

			' In either case, dispose of the command
			cmdToExecute.Dispose()

		End Try

	End Function

	'-----------------------------------------------------------------------
	' The Delete method deletes a record from the Dokumenttyp table
	' in the database using a stored procedure.
	'-----------------------------------------------------------------------
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Dokumenttyp_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Add Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iDokumenttypnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumenttypnr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				' we have to open the connection
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					' do not open the connection - it will be provided inside of an existing transaction.
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Dokumenttyp_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' Deleting a key that does not exist still returns True unless the procedure sets an
			' error code.
			Return True

		Catch ex As Exception
			' You could do some typical error handling here before throwing
			' the exception back to the caller.  You could also wrap the original
			' exception in another exception before throwing it.
			Throw New Exception("clsDokumenttyp::Delete::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal Then
				' we have to close the self created connection
				m_scoMainConnection.Close()
			End If

			' In either case, dispose of the command
			cmdToExecute.Dispose()

		End Try

	End Function

	'-----------------------------------------------------------------------
	' The SelectOne method selects a record by its primary key
	' from the Dokumenttyp table in the database and fills the fields.
	' A DataTable instance is returned containing the resultset.
	'-----------------------------------------------------------------------
	Public Overrides Function SelectOne() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Dokumenttyp_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		Dim dtReturn As DataTable = New DataTable("Dokumenttyp")
		' The adapter keeps a reference to the command, so setting the connection after creating
		' the adapter still takes effect.
		Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try
			' Add Parameters

			cmdToExecute.Parameters.Add(New SqlParameter("@iDokumenttypnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iDokumenttypnr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			adapter.Fill(dtReturn)


			' Output parameters are only filled once the whole result set has been read, which
			' Fill does, so this read must stay after Fill.
			m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Dokumenttyp_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' With no matching row, the fields keep their previous values and an empty table is
			' returned; no exception signals the missing record.
			If dtReturn.Rows.Count > 0 Then
				' Dokumenttypnr is read without a DBNull check, matching the rule that the key is
				' never NULL.
				m_iDokumenttypnr = CType(dtReturn.Rows(0)("Dokumenttypnr"), Int32)
				If dtReturn.Rows(0)("Bezeichnung") Is System.DBNull.Value Then
					m_sBezeichnung = System.Data.SqlTypes.SqlString.Null
				Else
					m_sBezeichnung = CType(dtReturn.Rows(0)("Bezeichnung"), String)
				End If
				If dtReturn.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
					m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
				Else
					m_daErstellt_am = CType(dtReturn.Rows(0)("Erstellt_am"), DateTime)
				End If
				If dtReturn.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
					m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am = CType(dtReturn.Rows(0)("Mutiert_am"), DateTime)
				End If
				If dtReturn.Rows(0)("Mutierer") Is System.DBNull.Value Then
					m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iMutierer = CType(dtReturn.Rows(0)("Mutierer"), Int32)
				End If
				If dtReturn.Rows(0)("Aktiv") Is System.DBNull.Value Then
					m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
				Else
					m_bAktiv = CType(dtReturn.Rows(0)("Aktiv"), Boolean)
				End If
			End If

			Return dtReturn

		Catch ex As Exception
			' You could do some typical error handling here before throwing
			' the exception back to the caller.  You could also wrap the original
			' exception in another exception before throwing it.
			Throw New Exception("clsDokumenttyp::SelectOne::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			adapter.Dispose()

		End Try

	End Function

	'-----------------------------------------------------------------------
	' The SelectAll method selects all records
	' from the Dokumenttyp table in the database.
	' A DataTable instance is returned containing the resultset.
	'-----------------------------------------------------------------------
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Dokumenttyp_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		Dim dtReturn As DataTable = New DataTable("Dokumenttyp")
		Dim adapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Add Parameters
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			adapter.Fill(dtReturn)

			m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Dokumenttyp_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return dtReturn

		Catch ex As Exception
			' You could do some typical error handling here before throwing
			' the exception back to the caller.  You could also wrap the original
			' exception in another exception before throwing it.
			Throw New Exception("clsDokumenttyp::SelectAll::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			adapter.Dispose()

		End Try

	End Function


	'-----------------------------------------------------------------------
	' Public Properties
	'-----------------------------------------------------------------------

	Public Property iDokumenttypnr() As SqlInt32
		Get
			Return m_iDokumenttypnr
		End Get
		Set(ByVal Value As SqlInt32)
			' The key is the only property that refuses NULL, since every procedure call except
			' SelectAll identifies the record by it.
			If Value.IsNull Then
					Throw New ArgumentOutOfRangeException("iDokumenttypnr", "iDokumenttypnr can't be NULL")
			Else
				m_iDokumenttypnr = Value
			End If
		End Set
	End Property

	Public Property sBezeichnung() As SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlString)
			' NULL is accepted here and reaches the procedure as a database NULL.
			m_sBezeichnung = Value
		End Set
	End Property

	Public Property daErstellt_am() As SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property

	Public Property daMutiert_am() As SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property

	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property

	Public Property bAktiv() As SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(ByVal Value As SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property


End Class


End Namespace
