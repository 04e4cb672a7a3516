' Maps one row of the Rolle_SecurityObject table onto typed fields and moves it to and from the
' database through the stored procedures pr_Rolle_SecurityObject_Insert, _Update, _Delete,
' _SelectOne and _SelectAll. Callers set the fields through the properties and then call a write
' method, or set only the key and call SelectOne, which copies the found row back into the fields.
' Every call binds the fields as parameters, reads the @iErrorCode output and throws on any
' non-zero code. The connection, transaction provider, error code and row count are inherited
' fields, not declared here. A locally created connection is opened and closed around each call; a
' provider's connection is enlisted in its pending transaction instead.
Option Strict Off
Option Explicit On


Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
Public Class clsRolle_SecurityObject
	Inherits clsDBInteractionBase
	''' <summary>
	''' The column values use SqlTypes so that each one can hold Null, which is sent to the
	''' procedures as a database NULL.
	''' </summary>
	Private m_bReadonly As SqlBoolean
	Private m_bAktiv As SqlBoolean
	Private m_bInvisible As SqlBoolean
	Private m_daErstellt_am As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_iMutierer As SqlInt32
	Private m_iMandantnr As SqlInt32
	Private m_iRollenr As SqlInt32
	Private m_iSecurityobjectnr As SqlInt32
	''' <summary>
	''' Row key. Every call except SelectAll passes it, and it is the only parameter declared
	''' non-nullable.
	''' </summary>
	Private m_iRolle_securityobjectnr As SqlInt32

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Returns True only on success. Any failure, including a non-zero procedure error code,
	''' surfaces as an exception, so False is never returned.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim cmd As New SqlCommand

		cmd.CommandText = "dbo.[pr_Rolle_SecurityObject_Insert]"
		cmd.CommandType = CommandType.StoredProcedure
		cmd.Connection = m_scoMainConnection

		Try
			' The key goes in as an input value, so the caller must set it before inserting. All
			' other columns are declared nullable.
			cmd.Parameters.Add(New SqlParameter("@irolle_securityobjectnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRolle_securityobjectnr))
			cmd.Parameters.Add(New SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iRollenr))
			cmd.Parameters.Add(New SqlParameter("@isecurityobjectnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSecurityobjectnr))
			cmd.Parameters.Add(New SqlParameter("@breadonly", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bReadonly))
			cmd.Parameters.Add(New SqlParameter("@binvisible", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bInvisible))
			cmd.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmd.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmd.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmd.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmd.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
			' This is output only, so the current m_iErrorCode is not sent. It is read back after
			' execution.
			cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			' A locally created connection is opened here and closed again in Finally. This keeps
			' each call self-contained.
			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Open() ' The connection is not part of a transaction and therefore not of CP
			Else
				' A provider's connection is neither opened nor closed here. Its state stays with
				' the provider, and the command only joins the transaction when one is pending.
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction ' CP makes it clear that the given connection is part of the pending transaction
				End If
			End If


			' The row count is stored but not checked. An insert that affects zero rows while
			' reporting error code 0 still returns True.
			m_iRowsAffected = cmd.ExecuteNonQuery()

			' The output value exists only after execution, so this read must follow
			' ExecuteNonQuery.
			Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				' This throw is caught by the Catch below and wrapped, so callers see it as the
				' InnerException.
				Throw New Exception("Stored Procedure 'pr_Rolle_SecurityObject_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True
		Catch ex As Exception
			' Every failure is rewrapped with the class and method name. The original exception,
			' SQL errors included, stays available as InnerException.
			Throw New Exception("clsRolle_SecurityObject::Insert::Error occured.", ex)
		Finally
			' Only a locally created connection is closed. A provider's connection stays open so
			' later commands can run in the same transaction.
			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Close()
			End If

			cmd.Dispose()
		End Try
	End Function ' Insert

	''' <summary>
	''' Sends the same ten columns as Insert. The key picks the row to change, and the other fields
	''' overwrite its columns, Null fields included.
	''' </summary>
	Public Overrides Function Update() As Boolean
		Dim cmd As New SqlCommand

		cmd.CommandText = "dbo.[pr_Rolle_SecurityObject_Update]"
		cmd.CommandType = CommandType.StoredProcedure
		cmd.Connection = m_scoMainConnection

		Try
			cmd.Parameters.Add(New SqlParameter("@irolle_securityobjectnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRolle_securityobjectnr))
			cmd.Parameters.Add(New SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iRollenr))
			cmd.Parameters.Add(New SqlParameter("@isecurityobjectnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSecurityobjectnr))
			cmd.Parameters.Add(New SqlParameter("@breadonly", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bReadonly))
			cmd.Parameters.Add(New SqlParameter("@binvisible", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bInvisible))
			cmd.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
			cmd.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
			cmd.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
			cmd.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
			cmd.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
			cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Open() ' The connection is not part of a transaction and therefore not of CP
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction ' CP makes it clear that the given connection is part of the pending transaction
				End If
			End If


			m_iRowsAffected = cmd.ExecuteNonQuery()

			Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Rolle_SecurityObject_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True
		Catch ex As Exception
			Throw New Exception("clsRolle_SecurityObject::Update::Error occured.", ex)
		Finally
			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Close()
			End If

			cmd.Dispose()
		End Try
	End Function ' Update

	''' <summary>
	''' Needs only the key. The other fields are not sent and stay unchanged in memory after the
	''' delete.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim cmd As New SqlCommand

		cmd.CommandText = "dbo.[pr_Rolle_SecurityObject_Delete]"
		cmd.CommandType = CommandType.StoredProcedure
		cmd.Connection = m_scoMainConnection

		Try
			cmd.Parameters.Add(New SqlParameter("@irolle_securityobjectnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRolle_securityobjectnr))
			cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Open() ' The connection is not part of a transaction and therefore not of CP
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction ' CP makes it clear that the given connection is part of the pending transaction
				End If
			End If


			m_iRowsAffected = cmd.ExecuteNonQuery()

			Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Rolle_SecurityObject_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True
		Catch ex As Exception
			Throw New Exception("clsRolle_SecurityObject::Delete::Error occured.", ex)
		Finally
			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Close()
			End If

			cmd.Dispose()
		End Try
	End Function ' Delete


	''' <summary>
	''' Fetches the row whose key matches iRolle_securityobjectnr. It copies the row into the fields
	''' and also returns the raw table.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim cmd As New SqlCommand

		cmd.CommandText = "dbo.[pr_Rolle_SecurityObject_SelectOne]"
		cmd.CommandType = CommandType.StoredProcedure

		Dim dt As New DataTable("Rolle_SecurityObject")
		' The adapter uses cmd as its select command, so the parameters and transaction set below
		' apply to Fill.
		Dim da As New SqlDataAdapter(cmd)

		cmd.Connection = m_scoMainConnection

		Try
			cmd.Parameters.Add(New SqlParameter("@irolle_securityobjectnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRolle_securityobjectnr))
			cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Open() ' The connection is not part of a transaction and therefore not of CP
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction ' CP makes it clear that the given connection is part of the pending transaction
				End If
			End If


			da.Fill(dt)

			' Read after Fill has consumed the result set, which is when output parameter values
			' become available.
			Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Rolle_SecurityObject_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If
			' When no row matches, the fields keep their earlier values and an empty table is
			' returned. For example, after a failed lookup iRollenr still holds whatever was last
			' set.
			If (dt.Rows.Count > 0) Then
				' The key column is converted without a DBNull check. A NULL key here would make
				' CInt throw, which the Catch then wraps.
				m_iRolle_securityobjectnr = CInt(dt.Rows(0)("rolle_securityobjectnr"))
				' Each nullable column follows the same pattern: DBNull becomes the matching
				' SqlTypes Null, and any other value is converted and widened implicitly into the
				' SqlTypes field.
				If (dt.Rows(0)("rollenr") Is System.DBNull.Value) Then
					m_iRollenr = SqlInt32.Null
				Else
					m_iRollenr = CInt(dt.Rows(0)("rollenr"))
				End If
				If (dt.Rows(0)("securityobjectnr") Is System.DBNull.Value) Then
					m_iSecurityobjectnr = SqlInt32.Null
				Else
					m_iSecurityobjectnr = CInt(dt.Rows(0)("securityobjectnr"))
				End If
				If (dt.Rows(0)("readonly") Is System.DBNull.Value) Then
					m_bReadonly = SqlBoolean.Null
				Else
					' CBool turns the bit column value into a Boolean before it is stored as
					' SqlBoolean.
					m_bReadonly = CBool(dt.Rows(0)("readonly"))
				End If
				If (dt.Rows(0)("invisible") Is System.DBNull.Value) Then
					m_bInvisible = SqlBoolean.Null
				Else
					m_bInvisible = CBool(dt.Rows(0)("invisible"))
				End If
				If (dt.Rows(0)("aktiv") Is System.DBNull.Value) Then
					m_bAktiv = SqlBoolean.Null
				Else
					m_bAktiv = CBool(dt.Rows(0)("aktiv"))
				End If
				If (dt.Rows(0)("erstellt_am") Is System.DBNull.Value) Then
					m_daErstellt_am = SqlDateTime.Null
				Else
					' CDate yields a Date that converts implicitly to SqlDateTime. A value read
					' from a SQL datetime column lies within SqlDateTime's range.
					m_daErstellt_am = CDate(dt.Rows(0)("erstellt_am"))
				End If
				If (dt.Rows(0)("mutiert_am") Is System.DBNull.Value) Then
					m_daMutiert_am = SqlDateTime.Null
				Else
					m_daMutiert_am = CDate(dt.Rows(0)("mutiert_am"))
				End If
				If (dt.Rows(0)("mutierer") Is System.DBNull.Value) Then
					m_iMutierer = SqlInt32.Null
				Else
					m_iMutierer = CInt(dt.Rows(0)("mutierer"))
				End If
				If (dt.Rows(0)("mandantnr") Is System.DBNull.Value) Then
					m_iMandantnr = SqlInt32.Null
				Else
					m_iMandantnr = CInt(dt.Rows(0)("mandantnr"))
				End If
			End If

			' The table is returned even when empty, so callers can test Rows.Count to see whether
			' the key was found.
			Return dt
		Catch ex As Exception
			Throw New Exception("clsRolle_SecurityObject::SelectOne::Error occured.", ex)
		Finally
			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Close()
			End If

			cmd.Dispose()
			da.Dispose()
		End Try
	End Function ' SelectOne


	''' <summary>
	''' Returns every row and leaves the instance fields untouched. The error code is the only state
	''' it changes.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim cmd As New SqlCommand

		cmd.CommandText = "dbo.[pr_Rolle_SecurityObject_SelectAll]"
		cmd.CommandType = CommandType.StoredProcedure

		Dim dt As New DataTable("Rolle_SecurityObject")
		Dim da As New SqlDataAdapter(cmd)

		cmd.Connection = m_scoMainConnection

		Try
			' The only parameter is the error code, so no field needs to be set before the call.
			cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Open() ' The connection is not part of a transaction and therefore not of CP
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction ' CP makes it clear that the given connection is part of the pending transaction
				End If
			End If


			da.Fill(dt)

			' As in the other methods, a non-zero code is thrown and then wrapped by the Catch, so
			' no partial table is returned.
			Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))
			If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_Rolle_SecurityObject_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return dt
		Catch ex As Exception
			Throw New Exception("clsRolle_SecurityObject::SelectAll::Error occured.", ex)
		Finally
			If (m_bMainConnectionIsCreatedLocal) Then
				m_scoMainConnection.Close()
			End If

			cmd.Dispose()
			da.Dispose()
		End Try
	End Function ' SelectAll

	''' <summary>
	''' Reading this property has no side effects. The setter is the only place that checks a value.
	''' </summary>
	Public Property iRolle_securityobjectnr() As SqlInt32
		Get
			Return m_iRolle_securityobjectnr
		End Get
		Set(ByVal Value As SqlInt32)
			' Null is rejected because the key is declared non-nullable and is required by Insert,
			' Update, Delete and SelectOne. Assigning the field directly, as SelectOne does,
			' bypasses this check.
			If (Value.IsNull) Then
				Throw New ArgumentOutOfRangeException("iRolle_securityobjectnr", "iRolle_securityobjectnr can't be NULL")
			End If

			m_iRolle_securityobjectnr = Value
		End Set
	End Property

	''' <summary>
	''' The remaining properties accept any value, Null included, with no validation. A Null set
	''' here is sent as NULL by the next Insert or Update.
	''' </summary>
	Public Property iRollenr() As SqlInt32
		Get
			Return m_iRollenr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iRollenr = Value
		End Set
	End Property

	Public Property iSecurityobjectnr() As SqlInt32
		Get
			Return m_iSecurityobjectnr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iSecurityobjectnr = Value
		End Set
	End Property

	Public Property bReadonly() As SqlBoolean
		Get
			Return m_bReadonly
		End Get
		Set(ByVal Value As SqlBoolean)
			m_bReadonly = Value
		End Set
	End Property

	Public Property bInvisible() As SqlBoolean
		Get
			Return m_bInvisible
		End Get
		Set(ByVal Value As SqlBoolean)
			m_bInvisible = Value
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

	''' <summary>
	''' This value is passed as a parameter to Insert and Update exactly as set. Nothing in this
	''' class fills it in.
	''' </summary>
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

	Public Property iMandantnr() As SqlInt32
		Get
			Return m_iMandantnr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMandantnr = Value
		End Set
	End Property

End Class
End Namespace
