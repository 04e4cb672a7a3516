' Keeps the columns of one VorgabeDefinition row in SqlTypes fields and moves them through five
' stored procedures: insert, update, delete, select-one and select-all. Callers set the properties
' and then call a method. Insert and Update send all ten column fields, Delete and SelectOne send
' only the key m_iVorgabeDefinitionNr, and SelectAll sends none. SelectOne also copies the first
' returned row back into the fields. All five methods open and close a locally created connection
' themselves, or otherwise join the provider's pending transaction. They read @iErrorCode into
' m_iErrorCode and throw on any non-zero code, wrapping every failure in an Exception that names
' the class and method.
Option Strict Off
Option Explicit On 
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace DB
'-------------------------------------------------------------------------------
'Class to access the database table 'VorgabeDefinition'
'-------------------------------------------------------------------------------
Public Class clsVorgabeDefinition
Inherits clsDBInteractionBase

#Region " Private Members "
	''' <summary>
	''' These fields use SqlTypes so that each column can hold SQL NULL, and default-initialised
	''' SqlTypes structures are Null. Until a property or SelectOne assigns them, the fields are
	''' sent to the procedures as NULL.
	''' </summary>
	Private m_bAktiv As SqlBoolean
	Private m_daGueltig_bis As SqlDateTime
	Private m_daMutiert_am As SqlDateTime
	Private m_daErstellt_am As SqlDateTime
	Private m_iMutierer As SqlInt32
	''' <summary>
	''' This is the row key. Its property setter refuses Null, and SelectOne reads the matching
	''' column without a DBNull check.
	''' </summary>
	Private m_iVorgabeDefinitionNr As SqlInt32
	Private m_iVorgabeNr As SqlInt32
	Private m_sBemerkungen As SqlString
	Private m_sBezeichnung As SqlString
	Private m_sDefinition As SqlString
#End Region

#Region " Public Methods "
	''' <summary>
	''' The base class's parameterless constructor runs implicitly; this class adds no setup of its
	''' own.
	''' </summary>
	Public Sub New()
	End Sub


	''' <summary>
	''' The method returns True once pr_VorgabeDefinition_Insert reports error code 0. It cannot
	''' return False, because every failure leaves through the Catch as an exception.
	''' </summary>
	Public Overrides Function Insert() As Boolean
		Dim oCommand As New SqlCommand

		oCommand.CommandText = "dbo.[pr_VorgabeDefinition_Insert]"
		oCommand.CommandType = CommandType.StoredProcedure
		oCommand.Connection = m_scoMainConnection

		Try
			' Only the key parameter is flagged non-nullable. The others pass the field value
			' through, with a Null field becoming SQL NULL.
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iVorgabeDefinitionNr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iVorgabeDefinitionNr))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iVorgabeNr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iVorgabeNr))
			' For VarChar input parameters, SqlClient truncates longer text to the declared size:
			' 255 here, and 4096 for Definition and Bemerkungen.
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBezeichnung", System.Data.SqlDbType.VarChar, 255, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sBezeichnung))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sDefinition", System.Data.SqlDbType.VarChar, 4096, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sDefinition))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBemerkungen", System.Data.SqlDbType.VarChar, 4096, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sBemerkungen))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daGueltig_bis", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daGueltig_bis))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@bAktiv", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_bAktiv))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daErstellt_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daErstellt_am))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daMutiert_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daMutiert_am))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iMutierer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iMutierer))

			' The procedure reports its status through this output parameter, and 0 is the only
			' value accepted as success.
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			' With a locally created connection, the method opens it here and the Finally block
			' closes it. A provider-supplied connection is not opened in this method, so it must
			' already be open before the call.
			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					' SqlClient will not run a command on a connection with a pending local
					' transaction unless the command carries that transaction.
					oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' ExecuteNonQuery returns the rows affected, or -1 when the procedure runs with
			' NOCOUNT on. The count is kept for the caller after the method returns.
			m_iRowsAffected = oCommand.ExecuteNonQuery
			' Output parameter values are only filled in after execution has completed, so this
			' read must follow ExecuteNonQuery.
			m_iErrorCode = New SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlInt32))

			' The exception thrown here is caught by this method's own Catch. The caller therefore
			' sees the generic wrapper message, with this ErrorCode text on the inner exception.
			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New System.Exception("Stored Procedure 'pr_VorgabeDefinition_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Insert = True

		Catch ex As Exception
			' The original exception is kept as InnerException, so SqlException details remain
			' reachable through it.
			Throw New System.Exception("clsVorgabeDefinition::Insert::Error occured.", ex)
		Finally
			' Finally runs on both success and failure, so a local connection is never left open.
			' A provider connection is left as it was.
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCommand.Dispose()
		End Try

	End Function

	Public Overrides Function Update() As Boolean
		Dim oCommand As New SqlCommand

		oCommand.CommandText = "dbo.[pr_VorgabeDefinition_Update]"
		oCommand.CommandType = CommandType.StoredProcedure
		oCommand.Connection = m_scoMainConnection

		Try
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iVorgabeDefinitionNr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iVorgabeDefinitionNr))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iVorgabeNr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iVorgabeNr))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBezeichnung", System.Data.SqlDbType.VarChar, 255, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sBezeichnung))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sDefinition", System.Data.SqlDbType.VarChar, 4096, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sDefinition))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBemerkungen", System.Data.SqlDbType.VarChar, 4096, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_sBemerkungen))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daGueltig_bis", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daGueltig_bis))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@bAktiv", System.Data.SqlDbType.Bit, 1, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_bAktiv))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daErstellt_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daErstellt_am))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daMutiert_am", System.Data.SqlDbType.DateTime, 8, System.Data.ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_daMutiert_am))
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iMutierer", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iMutierer))

			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' If no row matches the key, the count recorded here may be 0, which does not raise an
			' error. Only a non-zero @iErrorCode throws.
			m_iRowsAffected = oCommand.ExecuteNonQuery
			m_iErrorCode = New SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New System.Exception("Stored Procedure 'pr_VorgabeDefinition_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Update = True

		Catch ex As Exception
			Throw New System.Exception("clsVorgabeDefinition::Update::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCommand.Dispose()
		End Try

	End Function

	''' <summary>
	''' Delete sends only the key and the error-code parameter to pr_VorgabeDefinition_Delete. The
	''' other fields are ignored and left unchanged in this object.
	''' </summary>
	Public Overrides Function Delete() As Boolean
		Dim oCommand As New SqlCommand

		oCommand.CommandText = "dbo.[pr_VorgabeDefinition_Delete]"
		oCommand.CommandType = CommandType.StoredProcedure
		oCommand.Connection = m_scoMainConnection

		Try
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iVorgabeDefinitionNr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iVorgabeDefinitionNr))

			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			m_iRowsAffected = oCommand.ExecuteNonQuery
			m_iErrorCode = New SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New System.Exception("Stored Procedure 'pr_VorgabeDefinition_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			Delete = True

		Catch ex As Exception
			Throw New System.Exception("clsVorgabeDefinition::Delete::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCommand.Dispose()
		End Try

	End Function

	''' <summary>
	''' SelectOne fetches the row for m_iVorgabeDefinitionNr and loads it into the fields. The
	''' filled DataTable is returned as well.
	''' </summary>
	Public Overrides Function SelectOne() As DataTable
		Dim oReturnTable As New DataTable("VorgabeDefinition")
		Dim oCommand As New SqlCommand
		' The adapter wraps oCommand, so the parameters and transaction assigned to oCommand below
		' also apply when the adapter runs Fill.
		Dim oAdapter As New SqlDataAdapter(oCommand)

		oCommand.CommandText = "dbo.[pr_VorgabeDefinition_SelectOne]"
		oCommand.CommandType = CommandType.StoredProcedure
		oCommand.Connection = m_scoMainConnection

		Try
			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iVorgabeDefinitionNr", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iVorgabeDefinitionNr))

			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' Fill opens a closed connection itself and closes it again afterwards. A provider
			' connection that is closed therefore still works here, unlike in the ExecuteNonQuery
			' methods.
			oAdapter.Fill(oReturnTable)
			' The output parameter is readable only because Fill has already consumed and closed
			' the data reader.
			m_iErrorCode = New SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New System.Exception("Stored Procedure 'pr_VorgabeDefinition_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' When no row matches, the returned table is empty and all fields keep their previous
			' values. For example, after a lookup of a missing key, sBezeichnung still holds the
			' old text, so callers should check Rows.Count.
			If (oReturnTable.Rows.Count > 0) Then
				' Only the first row is used, and the key column is cast directly; a DBNull there
				' would make CType throw.
				m_iVorgabeDefinitionNr = New SqlTypes.SqlInt32(CType(oReturnTable.Rows(0).Item("VorgabeDefinitionNr"), Integer))
				' Each nullable column is tested for DBNull first, because casting DBNull.Value to
				' Integer, String, Date or Boolean would throw. A NULL column becomes the matching
				' SqlTypes Null.
				If (oReturnTable.Rows(0).Item("VorgabeNr") Is DBNull.Value) Then
					m_iVorgabeNr = SqlTypes.SqlInt32.Null
				Else
					m_iVorgabeNr = New SqlTypes.SqlInt32(CType(oReturnTable.Rows(0).Item("VorgabeNr"), Integer))
				End If

				If (oReturnTable.Rows(0).Item("Bezeichnung") Is DBNull.Value) Then
					m_sBezeichnung = SqlTypes.SqlString.Null
				Else
					m_sBezeichnung = New SqlTypes.SqlString(CType(oReturnTable.Rows(0).Item("Bezeichnung"), String))
				End If

				If (oReturnTable.Rows(0).Item("Definition") Is DBNull.Value) Then
					m_sDefinition = SqlTypes.SqlString.Null
				Else
					m_sDefinition = New SqlTypes.SqlString(CType(oReturnTable.Rows(0).Item("Definition"), String))
				End If

				If (oReturnTable.Rows(0).Item("Bemerkungen") Is DBNull.Value) Then
					m_sBemerkungen = SqlTypes.SqlString.Null
				Else
					m_sBemerkungen = New SqlTypes.SqlString(CType(oReturnTable.Rows(0).Item("Bemerkungen"), String))
				End If

				If (oReturnTable.Rows(0).Item("Gueltig_bis") Is DBNull.Value) Then
					m_daGueltig_bis = SqlTypes.SqlDateTime.Null
				Else
					' A SQL datetime value lies within the SqlDateTime range, so the SqlDateTime
					' constructor accepts any value read back from this column.
					m_daGueltig_bis = New SqlTypes.SqlDateTime(CType(oReturnTable.Rows(0).Item("Gueltig_bis"), Date))
				End If

				If (oReturnTable.Rows(0).Item("Aktiv") Is DBNull.Value) Then
					m_bAktiv = SqlTypes.SqlBoolean.Null
				Else
					m_bAktiv = New SqlTypes.SqlBoolean(CType(oReturnTable.Rows(0).Item("Aktiv"), Boolean))
				End If

				If (oReturnTable.Rows(0).Item("Erstellt_am") Is DBNull.Value) Then
					m_daErstellt_am = SqlTypes.SqlDateTime.Null
				Else
					m_daErstellt_am = New SqlTypes.SqlDateTime(CType(oReturnTable.Rows(0).Item("Erstellt_am"), Date))
				End If

				If (oReturnTable.Rows(0).Item("Mutiert_am") Is DBNull.Value) Then
					m_daMutiert_am = SqlTypes.SqlDateTime.Null
				Else
					m_daMutiert_am = New SqlTypes.SqlDateTime(CType(oReturnTable.Rows(0).Item("Mutiert_am"), Date))
				End If

				If (oReturnTable.Rows(0).Item("Mutierer") Is DBNull.Value) Then
					m_iMutierer = SqlTypes.SqlInt32.Null
				Else
					m_iMutierer = New SqlTypes.SqlInt32(CType(oReturnTable.Rows(0).Item("Mutierer"), Integer))
				End If

			End If

			' Returning inside Try still runs Finally, which closes the connection and disposes
			' the command and adapter. The DataTable holds no reference to them and stays usable.
			Return oReturnTable

		Catch ex As Exception
			Throw New System.Exception("clsVorgabeDefinition::SelectOne::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCommand.Dispose()
			oAdapter.Dispose()
		End Try

	End Function

	''' <summary>
	''' SelectAll returns whatever rows pr_VorgabeDefinition_SelectAll yields, possibly none, and
	''' leaves the instance's column fields unchanged.
	''' </summary>
	Public Overrides Function SelectAll() As DataTable
		Dim oReturnTable As New DataTable("VorgabeDefinition")
		Dim oCommand As New SqlCommand
		Dim oAdapter As New SqlDataAdapter(oCommand)

		oCommand.CommandText = "dbo.[pr_VorgabeDefinition_SelectAll]"
		oCommand.CommandType = CommandType.StoredProcedure
		oCommand.Connection = m_scoMainConnection

		Try

			oCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.Int, 4, System.Data.ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Proposed, m_iErrorCode))

			If m_bMainConnectionIsCreatedLocal Then
				m_scoMainConnection.Open()
			Else
				If (m_cpMainConnectionProvider.bIsTransactionPending) Then
					oCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
			End If

			' As in SelectOne, Fill opens and closes a connection that is closed when it starts.
			oAdapter.Fill(oReturnTable)
			m_iErrorCode = New SqlInt32(CType(oCommand.Parameters("@iErrorCode").Value, SqlInt32))

			If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
				Throw New System.Exception("Stored Procedure 'pr_VorgabeDefinition_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
			End If

			' A table with zero rows is a normal result here, not an error.
			Return oReturnTable

		Catch ex As Exception
			Throw New System.Exception("clsVorgabeDefinition::SelectAll::Error occured.", ex)
		Finally
			If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
			oCommand.Dispose()
			oAdapter.Dispose()
		End Try

	End Function
#End Region

#Region " Public Properties "
	''' <summary>
	''' This is the only property that validates its input. Assigning SqlInt32.Null throws
	''' ArgumentOutOfRangeException and keeps the previous key.
	''' </summary>
	Public Property iVorgabeDefinitionNr() As SqlInt32
		Get
			Return m_iVorgabeDefinitionNr
		End Get
		Set(ByVal Value As SqlInt32)
			If (Value.IsNull) Then
				Throw New System.ArgumentOutOfRangeException("iVorgabeDefinitionNr", "iVorgabeDefinitionNr can't be NULL")
			Else
				m_iVorgabeDefinitionNr = Value
			End If
		End Set
	End Property
	''' <summary>
	''' The remaining setters store the value as given, Null included. A Null value later goes to
	''' Insert or Update as SQL NULL.
	''' </summary>
	Public Property iVorgabeNr() As SqlInt32
		Get
			Return m_iVorgabeNr
		End Get
		Set(ByVal Value As SqlInt32)
			m_iVorgabeNr = Value
		End Set
	End Property
	Public Property sBezeichnung() As SqlString
		Get
			Return m_sBezeichnung
		End Get
		Set(ByVal Value As SqlString)
			m_sBezeichnung = Value
		End Set
	End Property
	Public Property sDefinition() As SqlString
		Get
			Return m_sDefinition
		End Get
		Set(ByVal Value As SqlString)
			m_sDefinition = Value
		End Set
	End Property
	Public Property sBemerkungen() As SqlString
		Get
			Return m_sBemerkungen
		End Get
		Set(ByVal Value As SqlString)
			m_sBemerkungen = Value
		End Set
	End Property

	''' <summary>
	''' SqlDateTime itself rejects dates before 1753, so out-of-range values fail when the caller
	''' builds them, before reaching this setter.
	''' </summary>
	Public Property daGueltig_bis() As SqlDateTime
		Get
			Return m_daGueltig_bis
		End Get
		Set(ByVal Value As SqlDateTime)
			m_daGueltig_bis = Value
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
	''' <summary>
	''' As with the other unchecked properties, SelectOne overwrites this value whenever it finds a
	''' row.
	''' </summary>
	Public Property iMutierer() As SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set(ByVal Value As SqlInt32)
			m_iMutierer = Value
		End Set
	End Property
#End Region

End Class
End Namespace
