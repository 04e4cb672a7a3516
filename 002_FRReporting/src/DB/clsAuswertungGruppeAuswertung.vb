' Maps one row of the AuswertungGruppeAuswertung table onto seven fields and moves it to and from
' SQL Server through five stored procedures. Each CRUD method builds a SqlCommand and binds fields
' as parameters. It opens the connection itself only when the inherited flag says it was created
' locally; otherwise it joins the provider's pending transaction. It then runs the procedure,
' reads the @iErrorCode output and throws on any nonzero value. SelectOne also copies the first
' result row back into the fields, so a caller sets iAuswertungGruppeAuswertungNr, calls
' SelectOne, then reads the properties.
Imports System.Data.SqlTypes

Namespace DB
''' <summary>
''' The connection, connection provider, error code and row count used below are not declared here,
''' so they come from clsDBInteractionBase and are shared with it.
''' </summary>
Public Class clsAuswertungGruppeAuswertung
	Inherits clsDBInteractionBase

#Region "Private Members"

	''' <summary>
	''' SqlTypes let each column hold a database NULL, and a field of these types that is never
	''' assigned starts out Null, so its parameter reaches the procedure as NULL.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daMutiert_am As SqlDateTime
	Private m_daErstllt_am As SqlDateTime
	Private m_iMutierer As SqlInt32
	Private m_iAuswertungGruppeNr As SqlInt32
	Private m_iAuswertungNr As SqlInt32
	''' <summary>
	''' Key of the row, sent by every method except SelectAll. Only the property setter rejects
	''' Null, so an object whose key was never set still carries Null here.
	''' </summary>
	Private m_iAuswertungGruppeAuswertungNr As SqlInt32

#End Region

#Region "Constructor"

	Public Sub New()

		MyBase.New()

	End Sub

#End Region

#Region "CRUD Operations"

	Public Overrides Function Insert() As Boolean

		Dim cmdToExecute As SqlClient.SqlCommand

		cmdToExecute = New SqlClient.SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_AuswertungGruppeAuswertung_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Arguments are name, type, size, direction, nullable flag, precision, scale, source
			' column, row version and value. The key is an input here, so the caller must choose
			' it before Insert; no generated key is read back.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungGruppeAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeAuswertungNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungGruppeNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstllt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstllt_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			' The procedure fills this output; it is the only channel by which it reports failure
			' to the code below.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A locally created connection is opened and later closed by this method. A shared one
			' is assumed open and is left as it is.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				' SqlCommand refuses to run on a connection with an active transaction unless that
				' transaction is assigned, so this step is needed whenever the provider has one
				' pending.
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The row count is stored for the caller but not checked. Success depends only on the
			' error code, so a statement touching zero rows still returns True.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

			' A nonzero code, for example 5, raises an exception whose message ends in "ErrorCode:
			' 5". The Catch below wraps it, so callers find that text in InnerException.
			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New Exception("Stored Procedure 'pr_AuswertungGruppeAuswertung_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As Exception
			' Every failure, including connection and SQL errors, surfaces as one generic
			' exception naming the class and method, with the original kept as the inner
			' exception.
			Throw New Exception("clsAuswertungGruppeAuswertung::Insert::Error occured.", ex)
		Finally
			' Runs on success and on failure, so a locally owned connection is never left open. A
			' provider's connection stays open for its transaction.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	Public Overrides Function Update() As Boolean

		Dim cmdToExecute As SqlClient.SqlCommand

		cmdToExecute = New SqlClient.SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_AuswertungGruppeAuswertung_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Same seven inputs as Insert. The key selects the row and the other six fields, Null
			' ones included, are passed as its new values.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungGruppeAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeAuswertungNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungGruppeNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstllt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstllt_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New Exception("Stored Procedure 'pr_AuswertungGruppeAuswertung_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsAuswertungGruppeAuswertung::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	Public Overrides Function Delete() As Boolean

		Dim cmdToExecute As SqlClient.SqlCommand

		cmdToExecute = New SqlClient.SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_AuswertungGruppeAuswertung_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		cmdToExecute.Connection = m_scoMainConnection

		Try

			' Only the key is needed to pick the row to remove.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungGruppeAuswertungNr", System.Data.SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeAuswertungNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New Exception("Stored Procedure 'pr_AuswertungGruppeAuswertung_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As Exception
			Throw New Exception("clsAuswertungGruppeAuswertung::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try

	End Function

	Public Overrides Function SelectOne() As DataTable

		Dim cmdToExecute As SqlClient.SqlCommand
		Dim dtReturnTable As DataTable
		Dim adpFillTable As SqlClient.SqlDataAdapter

		cmdToExecute = New SqlClient.SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_AuswertungGruppeAuswertung_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		dtReturnTable = New DataTable("AuswertungGruppeAuswertung")
		' The adapter executes this same command, so the parameters and transaction set on it
		' below also apply to Fill.
		adpFillTable = New SqlClient.SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungGruppeAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungGruppeAuswertungNr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Output parameters are only populated once the result set is fully read, which Fill
			' does, so the error code must be read after this call and not before.
			adpFillTable.Fill(dtReturnTable)

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New Exception("Stored Procedure 'pr_AuswertungGruppeAuswertung_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' When no row matches, the fields keep whatever they held before and an empty table is
			' returned. A caller must check Rows.Count rather than trust the properties.
			If (dtReturnTable.Rows.Count() > 0) Then
				' The key column is cast without a DBNull check, so it is expected never to be
				' NULL in a returned row.
				m_iAuswertungGruppeAuswertungNr = New SqlInt32(CType(dtReturnTable.Rows(0)("AuswertungGruppeAuswertungNr"), Integer))
				' Each nullable column becomes its SqlType's Null on DBNull. For example, a row
				' with Aktiv NULL sets bAktiv.IsNull to True instead of False.
				If (dtReturnTable.Rows(0)("AuswertungGruppeNr") Is DBNull.Value) Then
					m_iAuswertungGruppeNr = System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iAuswertungGruppeNr = New SqlInt32(CType(dtReturnTable.Rows(0)("AuswertungGruppeNr"), Integer))
				End If
				If (dtReturnTable.Rows(0)("AuswertungNr") Is DBNull.Value) Then
					m_iAuswertungNr = System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iAuswertungNr = New SqlInt32(CType(dtReturnTable.Rows(0)("AuswertungNr"), Integer))
				End If
				If (dtReturnTable.Rows(0)("Aktiv") Is DBNull.Value) Then
					m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
				Else
					m_bAktiv = New SqlBoolean(CType(dtReturnTable.Rows(0)("Aktiv"), Boolean))
				End If
				If (dtReturnTable.Rows(0)("Erstllt_am") Is DBNull.Value) Then
					m_daErstllt_am = System.Data.SqlTypes.SqlDateTime.Null
				Else
					m_daErstllt_am = New SqlDateTime(CType(dtReturnTable.Rows(0)("Erstllt_am"), Date))
				End If
				If (dtReturnTable.Rows(0)("Mutiert_am") Is DBNull.Value) Then
					m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am = New SqlDateTime(CType(dtReturnTable.Rows(0)("Mutiert_am"), Date))
				End If
				If (dtReturnTable.Rows(0)("Mutierer") Is DBNull.Value) Then
					m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
				Else
					m_iMutierer = New SqlInt32(CType(dtReturnTable.Rows(0)("Mutierer"), Integer))
				End If
			End If

			' The table is returned as well as copied into the fields, so callers may use either.
			Return dtReturnTable

		Catch ex As Exception
			Throw New Exception("clsAuswertungGruppeAuswertung::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			adpFillTable.Dispose()
		End Try

	End Function

	Public Overrides Function SelectAll() As DataTable

		Dim cmdToExecute As SqlClient.SqlCommand
		Dim dtReturnTable As DataTable
		Dim adpFillTable As SqlClient.SqlDataAdapter

		cmdToExecute = New SqlClient.SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_AuswertungGruppeAuswertung_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		dtReturnTable = New DataTable("AuswertungGruppeAuswertung")
		adpFillTable = New SqlClient.SqlDataAdapter(cmdToExecute)

		cmdToExecute.Connection = m_scoMainConnection

		Try
			' No filter is passed, and unlike SelectOne the fields are left untouched; the rows
			' come back only in the returned table.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			adpFillTable.Fill(dtReturnTable)

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New Exception("Stored Procedure 'pr_AuswertungGruppeAuswertung_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return dtReturnTable

		Catch ex As Exception
			Throw New Exception("clsAuswertungGruppeAuswertung::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			adpFillTable.Dispose()
		End Try

	End Function

#End Region

#Region "Public Properties"

	Public Property iAuswertungGruppeAuswertungNr() As SqlInt32
		Get
			Return m_iAuswertungGruppeAuswertungNr
		End Get
		Set(Value As SqlInt32)
			' The key is the only property guarded against Null, because every procedure
			' identifies the row by it; the exception names the property as its parameter.
			If (Value.IsNull = True) Then
				Throw New ArgumentOutOfRangeException("iAuswertungGruppeAuswertungNr", "iAuswertungGruppeAuswertungNr can't be NULL")
			Else
				m_iAuswertungGruppeAuswertungNr = Value
			End If
		End Set
	End Property

	Public Property iAuswertungGruppeNr() As SqlInt32
		Get
			Return m_iAuswertungGruppeNr
		End Get
		Set(Value As SqlInt32)
			' The remaining setters accept Null unchecked, which Insert and Update then send as
			' NULL.
			m_iAuswertungGruppeNr = Value
		End Set
	End Property

	Public Property iAuswertungNr() As SqlInt32
		Get
			Return m_iAuswertungNr
		End Get
		Set(Value As SqlInt32)
			m_iAuswertungNr = Value
		End Set
	End Property

	Public Property bAktiv() As SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(Value As SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property

	Public Property daErstllt_am() As SqlDateTime
		Get
			Return m_daErstllt_am
		End Get
		Set(Value As SqlDateTime)
			m_daErstllt_am = Value
		End Set
	End Property

	Public Property daMutiert_am() As SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(Value As SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property

	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property

#End Region

End Class
End Namespace
