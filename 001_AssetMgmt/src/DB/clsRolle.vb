Imports AssetMgmt.DB
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB


''' <summary>
''' Holds one role row in its fields. Insert, Update and Delete send those fields, and SelectOne
''' overwrites them from the first result row.
''' </summary>
Public Class clsRolle
	Inherits clsDBInteractionBase

    Private m_bSysadminrolle As SqlBoolean
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iRollenr As SqlInt32
    Private m_iMandantnr As SqlInt32
    Private m_sBeschreibung As SqlString
    Private m_sBezeichnung As SqlString

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' This Method inserts a tblRolle with values defined in tblRolle object.
	''' </summary>
	''' <returns>True, if successfull</returns>
	''' <remarks>Throws an Exception if an error occures.</remarks>
	Public Overrides Function Insert() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_rolle_Insert]"

		cmdToExecute.CommandType = CommandType.StoredProcedure

		' Use base class' connection object
		cmdToExecute.Connection = m_scoMainConnection

		Try
			' The key is an input, so the caller must set iRollenr before Insert. Its setter
			' already refuses NULL.
			cmdToExecute.Parameters.Add(New SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRollenr))
            ' SqlParameter sends at most Size characters for VarChar, so longer text is cut to 255
            ' rather than rejected.
            cmdToExecute.Parameters.Add(New SqlParameter("@sbezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            ' NULL SqlBoolean values are allowed here and reach the procedure as SQL NULL.
            cmdToExecute.Parameters.Add(New SqlParameter("@bsysadminrolle", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bSysadminrolle))
            cmdToExecute.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' The output parameter starts from the current m_iErrorCode value. The result is
            ' reassigned after execution.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection is opened and closed around this one command. A
            ' provider connection is never opened here, so it must already be open.
            If m_bMainConnectionIsCreatedLocal = True Then
				' Conntection is opened only for this command and then closed.
				m_scoMainConnection.Open()
			Else
				' If a transaction is pending, assign this command to the transaction
				If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
					' SqlClient rejects a command on a connection with a pending local transaction
					' unless the command is enlisted, so this assignment is required, not
					' optional.
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The row count is stored but not checked. A call that touches zero rows still returns
			' True if the procedure reports code 0.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			' The output code is read only after ExecuteNonQuery returns. A NULL code is not equal
			' to 0, so it is treated as an error too.
			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))
			If Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
				' This exception is caught just below and wrapped. Callers see the generic
				' message, and the procedure's code is in InnerException.
				Throw New Exception("Stored Procedure 'pr_rolle_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True
		Catch ex As Exception
			' Every failure, including a nonzero procedure code, leaves as this wrapper. The
			' method never returns False.
			Throw New Exception("clsRolle::Insert::Error occured.", ex)
		Finally
			' Close Conntection only, if the connection object is not provided by the Connection/Transaction provider class.
			If (m_bMainConnectionIsCreatedLocal = True) Then
				' A provider-owned connection stays open so later commands in the same transaction
				' can use it.
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function
	''' <summary>
	''' This method updates a tblRolle with values defined in tblRolle object.
	''' </summary>
	''' <returns>True, if successfull</returns>
	''' <remarks>Throws an Exception if an error occures.</remarks>
	Public Overrides Function Update() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_rolle_Update]"

		cmdToExecute.CommandType = CommandType.StoredProcedure

		' Use base class' connection object
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRollenr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sbezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@bsysadminrolle", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bSysadminrolle))
            cmdToExecute.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Update sends every field, so fields left NULL on this object are written as NULL
            ' unless the procedure ignores them.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal = True Then
				' Conntection is opened only for this command and then closed.
				m_scoMainConnection.Open()
			Else
				' If a transaction is pending, assign this command to the transaction
				If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Update follows the same connection, transaction and error-code rules as Insert.
			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))
			If Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_rolle_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True
		Catch ex As Exception
			Throw New Exception("clsRolle::Update::Error occured.", ex)
		Finally
			' Close Conntection only, if the connection object is not provided by the Connection/Transaction provider class.
			If (m_bMainConnectionIsCreatedLocal = True) Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function
	''' <summary>
	''' This method deletes a tblRolle.
	''' </summary>
	''' <returns>True, if successfull</returns>
	''' <remarks>Throws an Exception if an error occures.</remarks>
	Public Overrides Function Delete() As Boolean
		Dim cmdToExecute As SqlCommand = New SqlCommand

		cmdToExecute.CommandText = "dbo.[pr_rolle_Delete]"

		cmdToExecute.CommandType = CommandType.StoredProcedure

		' Use base class' connection object
		cmdToExecute.Connection = m_scoMainConnection

		Try
			' Only the key is sent. The other fields stay unchanged on the object after deletion.
			cmdToExecute.Parameters.Add(New SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iRollenr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				' Conntection is opened only for this command and then closed.
				m_scoMainConnection.Open()
			Else
				' If a transaction is pending, assign this command to the transaction
				If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = cmdToExecute.ExecuteNonQuery()

			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))
			If Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_rolle_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
			End If

			Return True
		Catch ex As Exception
			Throw New Exception("clsRolle::Delete::Error occured.", ex)
		Finally
			' Close Conntection only, if the connection object is not provided by the Connection/Transaction provider class.
			If (m_bMainConnectionIsCreatedLocal = True) Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
		End Try
	End Function
	''' <summary>
	''' This Method is intended to select one tblRolle and fill the tblRolle object with the result.
	''' </summary>
	''' <returns>A DataTable filled with the resulting rows.</returns>
	''' <remarks>Throws an exception, if an error occures.</remarks>
	Public Overrides Function SelectOne() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_rolle_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		Dim resultTable As DataTable = New DataTable("rolle")
		Dim dadToExecute As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		' Use base class' connection object
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlParameter("@irollenr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, 10, 0, "", System.Data.DataRowVersion.Proposed, m_iRollenr))
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				' Conntection is opened only for this command and then closed.
				m_scoMainConnection.Open()
			Else
				' If a transaction is pending, assign this command to the transaction
				If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			dadToExecute.Fill(resultTable)
			' Output parameters are filled only after the reader closes. Fill closes it, so this
			' read must stay after Fill.
			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))
			If Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_rolle_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' Optional: Fill the Business Object with values from the Resultset
			If (resultTable.Rows.Count > 0) Then
				' The key is read without a DBNull check, so a NULL rollenr from the procedure
				' raises an invalid cast here.
				m_iRollenr = CType(resultTable.Rows(0)("rollenr"), System.Int32)
				If (resultTable.Rows(0)("bezeichnung") Is DBNull.Value) Then
					m_sBezeichnung = SqlString.Null
				Else
					' The String result converts implicitly to SqlString. DBNull is handled
					' separately because it cannot be cast to String.
					m_sBezeichnung = CType(resultTable.Rows(0)("bezeichnung"), System.String)
				End If
				If (resultTable.Rows(0)("beschreibung") Is DBNull.Value) Then
					m_sBeschreibung = SqlString.Null
				Else
					m_sBeschreibung = CType(resultTable.Rows(0)("beschreibung"), System.String)
				End If
				If (resultTable.Rows(0)("sysadminrolle") Is DBNull.Value) Then
					m_bSysadminrolle = SqlBoolean.Null
				Else
					' Non-null bits become True or False. A NULL bit stays SqlBoolean.Null, which
					' is distinct from False.
					m_bSysadminrolle = CType(resultTable.Rows(0)("sysadminrolle"), System.Boolean)
				End If
				If (resultTable.Rows(0)("mandantnr") Is DBNull.Value) Then
					m_iMandantnr = SqlInt32.Null
				Else
					m_iMandantnr = CType(resultTable.Rows(0)("mandantnr"), System.Int32)
				End If
				If (resultTable.Rows(0)("aktiv") Is DBNull.Value) Then
					m_bAktiv = SqlBoolean.Null
				Else
					m_bAktiv = CType(resultTable.Rows(0)("aktiv"), System.Boolean)
				End If
				If (resultTable.Rows(0)("erstellt_am") Is DBNull.Value) Then
					m_daErstellt_am = SqlDateTime.Null
				Else
					' The column value is converted to a SqlDateTime. A NULL column stays
					' SqlDateTime.Null.
					m_daErstellt_am = CType(resultTable.Rows(0)("erstellt_am"), System.DateTime)
				End If
				If (resultTable.Rows(0)("mutiert_am") Is DBNull.Value) Then
					m_daMutiert_am = SqlDateTime.Null
				Else
					m_daMutiert_am = CType(resultTable.Rows(0)("mutiert_am"), System.DateTime)
				End If
				If (resultTable.Rows(0)("mutierer") Is DBNull.Value) Then
					m_iMutierer = SqlInt32.Null
				Else
					m_iMutierer = CType(resultTable.Rows(0)("mutierer"), System.Int32)
				End If
			End If
			Return resultTable
		Catch ex As Exception
			Throw New Exception("clsRolle::SelectOne::Error occured.", ex)
		Finally
			' Close Conntection only, if the connection object is not provided by the Connection/Transaction provider class.
			If (m_bMainConnectionIsCreatedLocal = True) Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			' The adapter wraps the same command, so both are disposed together after the
			' connection is handled.
			dadToExecute.Dispose()
		End Try
	End Function
	''' <summary>
	''' This Method is intended to select all tblRolle.
	''' </summary>
	''' <returns>A DataTable filled with the resulting rows.</returns>
	''' <remarks>Throws an exception, if an error occures.</remarks>
	Public Overrides Function SelectAll() As DataTable
		Dim cmdToExecute As SqlCommand = New SqlCommand
		cmdToExecute.CommandText = "dbo.[pr_rolle_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure

		Dim resultTable As DataTable = New DataTable("rolle")
		Dim dadToExecute As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)

		' Use base class' connection object
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal = True Then
				' Conntection is opened only for this command and then closed.
				m_scoMainConnection.Open()
			Else
				' If a transaction is pending, assign this command to the transaction
				If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
					cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' The whole result set is loaded before the error code is checked. On a nonzero code
			' the rows are discarded with the exception.
			dadToExecute.Fill(resultTable)
			m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, System.Data.SqlTypes.SqlInt32))
			If Not (m_iErrorCode.Equals(New System.Data.SqlTypes.SqlInt32(0))) Then
				Throw New Exception("Stored Procedure 'pr_rolle_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Return resultTable
		Catch ex As Exception
			Throw New Exception("clsRolle::SelectAll::Error occured.", ex)
		Finally
			' Close Conntection only, if the connection object is not provided by the Connection/Transaction provider class.
			If (m_bMainConnectionIsCreatedLocal = True) Then
				m_scoMainConnection.Close()
			End If
			cmdToExecute.Dispose()
			dadToExecute.Dispose()
		End Try
	End Function
	' *************************************************************************
	' * Properties
	' *************************************************************************
    Public Property iRollenr() As SqlInt32
        Get
            Return m_iRollenr
        End Get

        Set(Value As SqlInt32)
            ' NULL is refused because all four procedures take @irollenr as a non-nullable key.
            If (Value.IsNull()) Then
                Throw New ArgumentOutOfRangeException("iRollenr", "iRollenr can't be NULL")
            End If
            m_iRollenr = Value
        End Set
    End Property
    Public Property sBezeichnung() As SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(Value As SqlString)

            ' No length check is done here. Text over 255 characters is cut when it is sent.
            m_sBezeichnung = Value
        End Set
    End Property
    Public Property sBeschreibung() As SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(Value As SqlString)

            m_sBeschreibung = Value
        End Set
    End Property
    Public Property bSysadminrolle() As SqlBoolean
        Get
            Return m_bSysadminrolle
        End Get
        Set(Value As SqlBoolean)

            m_bSysadminrolle = Value
        End Set
    End Property
    Public Property iMandantnr() As SqlInt32
        Get
            Return m_iMandantnr
        End Get
        Set(Value As SqlInt32)

            ' NULL is accepted and sent as SQL NULL, since the parameter is declared nullable.
            m_iMandantnr = Value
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
    Public Property daErstellt_am() As SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(Value As SqlDateTime)

            m_daErstellt_am = Value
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
End Class

End Namespace
