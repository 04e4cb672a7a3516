' Maps one row of a category table onto private fields and moves it to and from SQL Server through
' five stored procedures: insert, update, delete, select one by key and select all. Callers set
' the properties and then call a command method; SelectOne works the other way, loading the fields
' from the first returned row. Every command method takes the same path: it builds a
' stored-procedure command on the inherited main connection, then either opens that connection
' (when it was created locally) or attaches the provider's pending transaction. It then runs the
' command, reads the @iErrorCode output, and in Finally closes the local connection and disposes
' the command. Any failure, including a non-zero error code, reaches the caller as a wrapped
' exception, so a Boolean result is True whenever one is returned at all.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
Public Class clsKategorie
	Inherits clsDBInteractionBase

	''' <summary>
	''' Column values are held as SqlTypes so that database NULL can be represented. SelectOne maps
	''' DBNull to the Null value of each type, and the command methods pass these fields unchanged
	''' as parameter values.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iMutierer As SqlInt32
	''' <summary>
	''' Key of the row. It is the only field sent to Delete and SelectOne, the only parameter
	''' declared not nullable, and its property setter refuses a Null value.
	''' </summary>
	Private m_iKategorienr As SqlInt32
	''' <summary>
	''' Nullable parent category number; SelectOne sets it to SqlInt32.Null when the column is
	''' DBNull.
	''' </summary>
	Private m_iParentid As SqlInt32
	Private m_sBeschreibung_Lang As SqlString
	Private m_sBezeichnung As SqlString
	Private m_sBeschreibung As SqlString

	''' <summary>
	''' Leaves every field at its default SqlTypes value, which is Null for these structures, so an
	''' unset property is passed to the procedures as a Null value.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Writes all nine fields through pr_Kategorie_Insert, key included, so the caller supplies
	''' iKategorienr rather than receiving one back. m_iRowsAffected keeps the count from
	''' ExecuteNonQuery.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		'Stored Procedure 'pr_Kategorie_Insert'
		Dim cmdToExecute As SqlCommand = New SqlCommand
	
		cmdToExecute.CommandText = "dbo.[pr_Kategorie_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			'Parameter collection creation
			cmdToExecute.Parameters.Add(New SqlParameter("@iKategorienr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKategorienr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iparentid", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentid))
			' Sizes 255, 50 and 1024 are the declared VarChar lengths passed for the name, the
			' short description and the long description.
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung_Lang", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung_Lang))
			cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			' @iErrorCode is an output parameter. The current m_iErrorCode is only its initial
			' value; the procedure's result is read back after execution.
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A locally created connection is opened and closed by this method alone. A provider's
			' connection is not opened here and is joined to its transaction only when one is
			' pending; otherwise the command runs outside any transaction.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			' The output value is cast to SqlInt32, then to Integer, and rewrapped, so
			' m_iErrorCode keeps the procedure's result as object state after the call.
			m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

			' Any non-zero code, e.g. 5, raises "Stored Procedure 'pr_Kategorie_Insert' reported
			' the ErrorCode: 5". Because this throw sits inside Try, the Catch below wraps it, so
			' the caller sees the generic message with this one as InnerException.
			If (m_iErrorCode.Equals(New SqlInt32(0))) = False Then
				Throw New System.Exception("Stored Procedure 'pr_Kategorie_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As System.Exception
			' Every exception from building, opening, executing or checking is rewrapped with the
			' class and method name. The original stays in InnerException, so handlers must look
			' there for the cause.
			Throw New System.Exception("clsKategorie::Insert::Error occured.", ex)

		Finally
			' Runs on success and failure alike, so a local connection never stays open after the
			' call, while a provider's connection is left as it was.
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If

			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Same flow and the same nine inputs as Insert, sent to pr_Kategorie_Update. Every field is
	''' passed, Null ones included, so unset properties reach the procedure as NULL.
	''' </summary>
	Public Overrides Function Update() As Boolean
		'Stored Procedure 'pr_Kategorie_Update'
		Dim cmdToExecute As SqlCommand = New SqlCommand
	
		cmdToExecute.CommandText = "dbo.[pr_Kategorie_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			'Parameter collection creation
			cmdToExecute.Parameters.Add(New SqlParameter("@iKategorienr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKategorienr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iparentid", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentid))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
			cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung_Lang", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung_Lang))
			cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

			If (m_iErrorCode.Equals(New SqlInt32(0))) = False Then
				Throw New System.Exception("Stored Procedure 'pr_Kategorie_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As System.Exception
			Throw New System.Exception("clsKategorie::Update::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If

			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Sends only the key and the error-code output. The other fields are neither sent nor cleared,
	''' so the object still holds the deleted row's values afterwards.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		'Stored Procedure 'pr_Kategorie_Delete'
		Dim cmdToExecute As SqlCommand = New SqlCommand
	
		cmdToExecute.CommandText = "dbo.[pr_Kategorie_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			'Parameter collection creation
			cmdToExecute.Parameters.Add(New SqlParameter("@iKategorienr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKategorienr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

			If (m_iErrorCode.Equals(New SqlInt32(0))) = False Then
				Throw New System.Exception("Stored Procedure 'pr_Kategorie_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return True

		Catch ex As System.Exception
			Throw New System.Exception("clsKategorie::Delete::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If

			cmdToExecute.Dispose()
		End Try

	End Function

	''' <summary>
	''' Fetches by iKategorienr into a DataTable named "Kategorie", returns that table, and, if a
	''' row came back, also copies its first row into the fields.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		'Stored Procedure 'pr_Kategorie_SelectOne'
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Kategorie_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure


		Dim tblResult As DataTable = New DataTable("Kategorie")
		' The adapter keeps this command object, so assigning the connection on the next line,
		' after creating the adapter, still takes effect.
		Dim adpToExecute As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection


		Try
			'Parameter collection creation
			cmdToExecute.Parameters.Add(New SqlParameter("@iKategorienr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKategorienr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If


			' Fill runs the procedure; @iErrorCode is read only after it, once the result set has
			' been consumed.
			adpToExecute.Fill(tblResult)

			m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

			If (m_iErrorCode.Equals(New SqlInt32(0))) = False Then
				Throw New System.Exception("Stored Procedure 'pr_Kategorie_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			'Fill the properties
			If tblResult.Rows.Count > 0 Then
				' If no row matches, this block is skipped: the fields keep their previous values
				' and an empty table is returned, so callers should test Rows.Count rather than
				' the fields. Kategorienr is cast without a DBNull check, unlike every other
				' column.
				m_iKategorienr = New SqlInt32(CType(tblResult.Rows(0)("Kategorienr"), Integer))
				' Each nullable column maps DBNull to the SqlTypes Null value, so a NULL parentid
				' yields iParentid.IsNull = True rather than 0.
				If tblResult.Rows(0)("parentid") Is DBNull.Value Then
					m_iParentid = SqlInt32.Null
				Else
					m_iParentid = New SqlInt32(CType(tblResult.Rows(0)("parentid"), Integer))
				End If
				If tblResult.Rows(0)("Bezeichnung") Is DBNull.Value Then
					m_sBezeichnung = SqlString.Null
				Else
					m_sBezeichnung = New SqlString(CType(tblResult.Rows(0)("Bezeichnung"), String))
				End If
				If tblResult.Rows(0)("Beschreibung") Is DBNull.Value Then
					m_sBeschreibung = SqlString.Null
				Else
					m_sBeschreibung = New SqlString(CType(tblResult.Rows(0)("Beschreibung"), String))
				End If
				If tblResult.Rows(0)("Beschreibung_Lang") Is DBNull.Value Then
					m_sBeschreibung_Lang = SqlString.Null
				Else
					m_sBeschreibung_Lang = New SqlString(CType(tblResult.Rows(0)("Beschreibung_Lang"), String))
				End If
				If tblResult.Rows(0)("aktiv") Is DBNull.Value Then
					m_bAktiv = SqlBoolean.Null
				Else
					m_bAktiv = New SqlBoolean(CType(tblResult.Rows(0)("aktiv"), Boolean))
				End If
				If tblResult.Rows(0)("erstellt_am") Is DBNull.Value Then
					m_daErstellt_am = SqlDateTime.Null
				Else
					m_daErstellt_am = New SqlDateTime(CType(tblResult.Rows(0)("erstellt_am"), Date))
				End If
				If tblResult.Rows(0)("mutiert_am") Is DBNull.Value Then
					m_daMutiert_am = SqlDateTime.Null
				Else
					m_daMutiert_am = New SqlDateTime(CType(tblResult.Rows(0)("mutiert_am"), Date))
				End If
				If tblResult.Rows(0)("mutierer") Is DBNull.Value Then
					m_iMutierer = SqlInt32.Null
				Else
					m_iMutierer = New SqlInt32(CType(tblResult.Rows(0)("mutierer"), Integer))
				End If

			End If 'record exists

			Return tblResult

		Catch ex As System.Exception
			Throw New System.Exception("clsKategorie::SelectOne::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If

			cmdToExecute.Dispose()
			adpToExecute.Dispose()

		End Try

	End Function

	''' <summary>
	''' Runs pr_Kategorie_SelectAll with only the error-code output and returns every row it yields
	''' in a table named "Kategorie". Unlike SelectOne, it changes no field.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		'Stored Procedure 'pr_Kategorie_SelectAll'
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_Kategorie_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		Dim tblResult As DataTable = New DataTable("Kategorie")
		Dim adpToExecute As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Open()
			Else
				If m_cpMainConnectionProvider.bIsTransactionPending = True Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If


			adpToExecute.Fill(tblResult)
			'Check the result value of the stored procedure
			m_iErrorCode = New SqlInt32(CType(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32), Integer))

			If (m_iErrorCode.Equals(New SqlInt32(0))) = False Then
				Throw New System.Exception("Stored Procedure 'pr_Kategorie_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If


			' When the procedure yields no rows, an empty table is returned as is; only a non-zero
			' error code or a database error throws.
			Return tblResult

		Catch ex As System.Exception
			Throw New System.Exception("clsKategorie::SelectAll::Error occured.", ex)

		Finally
			If m_bMainConnectionIsCreatedLocal = True Then
				m_scoMainConnection.Close()
			End If

			cmdToExecute.Dispose()
			adpToExecute.Dispose()

		End Try

	End Function

	''' <summary>
	''' Reads and writes the key used by every command method except SelectAll.
	''' </summary>
	Public Property iKategorienr() As SqlInt32
		Get
			Return m_iKategorienr
		End Get
		Set(ByVal Value As SqlInt32)
			Dim siNewKategorienr As SqlInt32
			siNewKategorienr = Value
			' Null is rejected here with ArgumentOutOfRangeException, e.g. when assigning
			' SqlInt32.Null. Any non-null value, 0 or negative included, is accepted unchanged.
			If (siNewKategorienr.IsNull = True) Then
				Throw New ArgumentOutOfRangeException("iKategorienr", "iKategorienr can't be NULL")
			End If
			m_iKategorienr = Value
		End Set
	End Property 'iKategorienr
	''' <summary>
	''' This and the remaining properties pass values straight through with no check, so each
	''' accepts Null, and SelectOne overwrites them whenever it finds a row.
	''' </summary>
	Public Property iParentid() As SqlInt32
		Get
			Return m_iParentid
		End Get
		Set(ByVal Value As SqlInt32)
			m_iParentid = Value
		End Set
	End Property 'iParentid
	Public Property sBezeichnung() As SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlString)
			m_sBezeichnung = Value
		End Set
	End Property 'sBezeichnung
	Public Property sBeschreibung() As SqlString
		Get
			Return m_sBeschreibung
		End Get
		Set(ByVal Value As SqlString)
			m_sBeschreibung = Value
		End Set
	End Property 'sBeschreibung
	Public Property sBeschreibung_Lang() As SqlString
		Get
			Return m_sBeschreibung_Lang
		End Get
		Set(ByVal Value As SqlString)
			m_sBeschreibung_Lang = Value
		End Set
	End Property 'sBeschreibung_Lang
	Public Property bAktiv() As SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set(ByVal Value As SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property 'bAktiv
	Public Property daErstellt_am() As SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property 'daErstellt_am
	Public Property daMutiert_am() As SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property 'daMutiert_am
	''' <summary>
	''' Like daErstellt_am and daMutiert_am, this value is only stored and sent. Nothing in this
	''' class fills it in automatically, so Insert and Update send whatever the caller last set.
	''' </summary>
	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property 'iMutierer
End Class 'clsKategorie
End Namespace
