' Keeps one record's values in SqlTypes fields and moves them to and from the database through
' five stored procedures: pr_sysadminfunktion_Insert, _Update, _Delete, _SelectOne and _SelectAll.
' Callers set the properties and then call Insert or Update, which send every field as a
' parameter. For Delete or SelectOne they set only the key; SelectOne copies the first result row
' back into the fields, while SelectAll returns all rows without touching them. Every method runs
' on the connection, transaction and error-code fields inherited from clsDBInteractionBase. Each
' one turns a nonzero @iErrorCode or any ADO.NET failure into a wrapped Exception instead of
' returning False.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB

		''' <summary>
		''' Overrides the Insert, Update, Delete, SelectOne and SelectAll members of
		''' clsDBInteractionBase. All five share the inherited m_scoMainConnection,
		''' m_bMainConnectionIsCreatedLocal, m_cpMainConnectionProvider, m_iErrorCode and
		''' m_iRowsAffected.
		''' </summary>
		Public Class clsSysadminfunktion
			Inherits clsDBInteractionBase

#Region "Class Member Declarations"
	    ''' <summary>
	    ''' Every field is a SqlTypes structure whose default value is Null, so a new instance sends
	    ''' SQL NULL for any value the caller has not set. SelectOne writes Null back into a field
	    ''' whenever its column holds DBNull.
	    ''' </summary>
	    Private m_bAktiv As SqlBoolean
		Private m_daErstellt_am As SqlDateTime
		Private m_daMutiert_am As SqlDateTime
		Private m_iFheight As SqlInt32
		Private m_iFwidth As SqlInt32
		''' <summary>
		''' Along with the key and m_iSprache, this is one of the fields whose procedure parameter
		''' is declared not nullable and whose property setter rejects Null.
		''' </summary>
		Private m_iMandantnr As SqlInt32
		Private m_iMutierer As SqlInt32
		Private m_iSprache As SqlInt32
		Private m_iSort As SqlInt32
		Private m_iImageIndex As SqlInt32
		''' <summary>
		''' Record key: the only input of Delete and SelectOne, and also sent by Insert and Update;
		''' its setter rejects Null.
		''' </summary>
		Private m_iSysadminfnktnr As SqlInt32
		Private m_iParentID As SqlInt32
		Private m_iFtop As SqlInt32
		Private m_iFleft As SqlInt32
		Private m_iImageIndexOpen As SqlInt32
		''' <summary>
		''' Bound as VarChar 255 in Insert and Update and read from the KeyFields column in
		''' SelectOne.
		''' </summary>
		Private m_sKeyFields As SqlString
	    Private m_sDomaintable As SqlString
		Private m_sBeschreibung As SqlString
		Private m_sBezeichnung As SqlString


#End Region


#Region "Constructor"
		''' <summary>
		''' Constructor class clsSysadminfunktion
		''' </summary>
		Public Sub New()
			' No field is assigned here, so every field keeps its Null default until a setter or
			' SelectOne changes it.
			MyBase.New()
        End Sub
#End Region

#Region "Custom Methods"

#Region "public Insert Method"
		''' <summary>
		''' The Insert Method of the clsSysadminfunktion class inserts a new record into the database.
		''' </summary>
		''' <returns>True if the record was inserted successfully.</returns>
		''' <remarks>In order to obtain a Connection to the database, this method uses a ConnectionProvider class instance.
		''' If you created a new instance of this class using a ConnectionProvider, then the ConnectionProvider you created will be used.
		''' This method invokes the pr_sysadminfunktion_Insert stored procdure in the database using the current values of the object's properties.
		''' </remarks>
		Public Overrides Function Insert() As Boolean

		   ' A new command is built on every call and disposed in Finally; only the inherited
		   ' connection is reused across calls.
		   Dim l_scmdSqlCommand As New SqlCommand
		   l_scmdSqlCommand.CommandText = "dbo.[pr_sysadminfunktion_Insert]"
		   l_scmdSqlCommand.CommandType = CommandType.StoredProcedure
			l_scmdSqlCommand.Connection = m_scoMainConnection

			Try
				' SqlClient binds stored-procedure parameters by name, so these names must match
				' the procedure's parameter names exactly; their order does not matter. Size 4 and
				' precision 10 are the standard values for an SQL int.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@isysadminfnktnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSysadminfnktnr))
				' Size 255 limits the variable-length value, so a string longer than 255
				' characters is cut to its first 255 characters when sent.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sbezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentID))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iSort", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSort))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iImageIndex", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iImageIndex))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iImageIndexOpen", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iImageIndexOpen))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iftop", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFtop))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@ifleft", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFleft))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@ifwidth", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFwidth))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@ifheight", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFheight))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@isprache", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSprache))
			 ' SqlBoolean maps to Bit, so a Null bAktiv arrives at the procedure as NULL rather
			 ' than as 0.
			 l_scmdSqlCommand.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
				' SqlDateTime cannot hold values outside the SQL datetime range, so no range check
				' is needed before sending.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sDomaintable", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sDomaintable))
            l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sKeyFields", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKeyFields))

				' For an output parameter the value passed here is not sent; the procedure's value
				' is read back after execution.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				' A connection created by this object is opened here and closed in Finally, so
				' each call is self-contained. A provider-owned connection is not opened here, so
				' it must already be open when the method is called.
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					' SqlClient refuses to execute a command on a connection with a pending local
					' transaction unless that transaction is assigned to the command. Assigning it
					' also makes the insert commit or roll back together with the provider's other
					' work.
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						l_scmdSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If
				' The affected-row count is stored in the inherited m_iRowsAffected for callers
				' and is not checked here; only the error code decides success.
				m_iRowsAffected = l_scmdSqlCommand.ExecuteNonQuery()
		   ' Output values are available only after the command has finished. Option Strict Off
		   ' lets the Object in Value convert implicitly to SqlInt32.
		   m_iErrorCode = l_scmdSqlCommand.Parameters("@iErrorCode").Value

				' Only an error code equal to 0 passes; any other value, for example 1, throws
				' here. The Catch below wraps that exception in turn.
				If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
					Throw New Exception("Stored Procedure 'pr_sysadminfunktion_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
				End If

				' This is the method's only return, so it never returns False; every failure
				' leaves as an exception.
				Return True

			Catch ex As Exception
				' Every exception, from the error-code check, the connection or parameter binding,
				' is wrapped with the class and method name, and the original stays in
				' InnerException.
				Throw New Exception("clsSysadminfunktion::Insert::Error occured.", ex)
			Finally
				' Closes only a connection this object created; a provider-owned connection stays
				' open for further calls in its transaction. Closing an already closed connection
				' does nothing, so this is harmless even if Open failed.
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				' The command is disposed here whether the call succeeded or failed.
				l_scmdSqlCommand.Dispose()
			End Try

		End Function


#End Region

#Region "public Update Method"
		''' <summary>
		''' The Update Method of the clsSysadminfunktion class updates a record in the database.
		''' </summary>
		''' <returns>True if the record was updated successfully.</returns>
		''' <remarks>In order to obtain a Connection to the database, this method uses a ConnectionProvider class instance.
		''' If you created a new instance of this class using a ConnectionProvider, then the ConnectionProvider you created will be used.
		''' This method invokes the pr_sysadminfunktion_Update stored procdure in the database using the current values of the object's properties.
		''' </remarks>
		Public Overrides Function Update() As Boolean

		   ' Follows the same flow as Insert but calls the Update procedure. Every field is sent,
		   ' and Null fields go as NULL like any other value, since nothing records which
		   ' properties changed.
		   Dim l_scmdSqlCommand As New SqlCommand
		   l_scmdSqlCommand.CommandText = "dbo.[pr_sysadminfunktion_Update]"
		   l_scmdSqlCommand.CommandType = CommandType.StoredProcedure
			l_scmdSqlCommand.Connection = m_scoMainConnection

			Try
				' Identifies the row to update, so the key must be set, through the property or by
				' SelectOne, before calling.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@isysadminfnktnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSysadminfnktnr))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sbezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iParentID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iParentID))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iSort", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iSort))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iImageIndex", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iImageIndex))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iImageIndexOpen", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iImageIndexOpen))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iftop", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFtop))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@ifleft", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFleft))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@ifwidth", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFwidth))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@ifheight", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFheight))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@isprache", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSprache))
			 l_scmdSqlCommand.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sDomaintable", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sDomaintable))
            l_scmdSqlCommand.Parameters.Add(New SqlParameter("@sKeyFields", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKeyFields))

				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					' The command joins the provider's pending transaction for the same reason as
					' in Insert.
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						l_scmdSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If
				' An update that matches no row is not treated as a failure here; m_iRowsAffected
				' is the only place that shows it.
				m_iRowsAffected = l_scmdSqlCommand.ExecuteNonQuery()
		   m_iErrorCode = l_scmdSqlCommand.Parameters("@iErrorCode").Value

				If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
					' The procedure's code is put into the message and then wrapped again by the
					' Catch below.
					Throw New Exception("Stored Procedure 'pr_sysadminfunktion_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
				End If

				Return True

			Catch ex As Exception
				' Same wrapping as Insert, with Update in the message.
				Throw New Exception("clsSysadminfunktion::Update::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				l_scmdSqlCommand.Dispose()
			End Try

		End Function


#End Region

#Region "public Delete Method"
		''' <summary>
		''' The Delete Method of the clsSysadminfunktion class Deletes a record from the database.
		''' </summary>
		''' <returns>True if the record was Deleted successfully.</returns>
		''' <remarks>In order to obtain a Connection to the database, this method uses a ConnectionProvider class instance.
		''' If you created a new instance of this class using a ConnectionProvider, then the ConnectionProvider you created will be used.
		''' This method invokes the pr_sysadminfunktion_Delete stored procdure in the database using the current values of the object's properties.
		''' </remarks>
		Public Overrides Function Delete() As Boolean

		   ' Deletes by key alone; all other fields are ignored and keep their values after the
		   ' call.
		   Dim l_scmdSqlCommand As New SqlCommand
		   l_scmdSqlCommand.CommandText = "dbo.[pr_sysadminfunktion_Delete]"
		   l_scmdSqlCommand.CommandType = CommandType.StoredProcedure
			l_scmdSqlCommand.Connection = m_scoMainConnection

			Try
				' The only input parameter, so setting iSysadminfnktnr is the one precondition for
				' Delete.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@isysadminfnktnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSysadminfnktnr))

				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						' The command joins the provider's pending transaction so the delete can
						' be rolled back together with the provider's other work.
						l_scmdSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If
				' Success depends only on the error code; m_iRowsAffected shows whether a row was
				' actually removed.
				m_iRowsAffected = l_scmdSqlCommand.ExecuteNonQuery()
		   m_iErrorCode = l_scmdSqlCommand.Parameters("@iErrorCode").Value

				If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
					Throw New Exception("Stored Procedure 'pr_sysadminfunktion_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
				End If

				Return True

			Catch ex As Exception
				' Same wrapping as the other methods, with Delete in the message.
				Throw New Exception("clsSysadminfunktion::Delete::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				l_scmdSqlCommand.Dispose()
			End Try

		End Function

#End Region

#Region "public SelectOne Method"
		''' <summary>
		''' The SelectOne Method of the clsSysadminfunktion class Selects a single record from the database.
		''' </summary>
		''' <returns>A DataTable object.</returns>
		''' <remarks>In order to obtain a Connection to the database, this method uses a ConnectionProvider class instance.
		''' If you created a new instance of this class using a ConnectionProvider, then the ConnectionProvider you created will be used.
		''' This method invokes the pr_sysadminfunktion_SelectOne stored procdure in the database using the current values of the object's properties.
		''' </remarks>
		Public Overrides Function SelectOne() As DataTable

		   ' Runs the SelectOne procedure for the current key through a data adapter and checks
		   ' the error code. When a row comes back, its columns are copied into the fields so that
		   ' the properties reflect the stored record.
		   Dim l_scmdSqlCommand As New SqlCommand
		   l_scmdSqlCommand.CommandText = "dbo.[pr_sysadminfunktion_SelectOne]"
		   l_scmdSqlCommand.CommandType = CommandType.StoredProcedure

			' The adapter creates the table's columns from the result set, so the column names
			' read below must match what the procedure returns. A missing name makes the row
			' indexer throw, and that exception is wrapped like any other.
			Dim l_dttReturnTable As New DataTable("sysadminfunktion")
			' The adapter runs the command built above; both objects are disposed in Finally.
			Dim l_sdaDataAdapter As New SqlDataAdapter(l_scmdSqlCommand)
			l_scmdSqlCommand.Connection = m_scoMainConnection

			Try
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@isysadminfnktnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSysadminfnktnr))
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						' As in the write methods, the command must carry the provider's pending
						' transaction to run on that connection.
						l_scmdSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
					End If
				End If
				' Fill leaves an already open connection open. Output parameters are filled only
				' after all results have been read, so the error code is read after Fill.
				l_sdaDataAdapter.Fill(l_dttReturnTable)
			    m_iErrorCode = l_scmdSqlCommand.Parameters("@iErrorCode").Value

				If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
					Throw New Exception("Stored Procedure 'pr_sysadminfunktion_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
				End If

				' Populate Properties with First Record
				If l_dttReturnTable.Rows.Count > 0 Then
					' With an empty result the fields keep their previous values and the empty
					' table is still returned; with several rows only row 0 is copied. The key is
					' read without a DBNull check, so a DBNull there makes CType throw an
					' InvalidCastException, which reaches the caller wrapped.
					m_iSysadminfnktnr = CType(l_dttReturnTable.Rows(0)("sysadminfnktnr"), Int32)
					' Each nullable column follows this pattern: DBNull becomes the SqlTypes Null,
					' and any other value is cast to its CLR type and converted implicitly. For
					' example, a ParentID of 7 becomes SqlInt32 7, while a DBNull ParentID becomes
					' SqlInt32.Null.
					If l_dttReturnTable.Rows(0)("bezeichnung") Is DBNull.Value Then
						m_sBezeichnung = SqlTypes.SqlString.Null
					Else
						m_sBezeichnung = CType(l_dttReturnTable.Rows(0)("bezeichnung"), String)
					End If
					If l_dttReturnTable.Rows(0)("ParentID") Is DBNull.Value Then
						m_iParentID = SqlTypes.SqlInt32.Null
					Else
						m_iParentID = CType(l_dttReturnTable.Rows(0)("ParentID"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("Sort") Is DBNull.Value Then
						m_iSort = SqlTypes.SqlInt32.Null
					Else
						m_iSort = CType(l_dttReturnTable.Rows(0)("Sort"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("ImageIndex") Is DBNull.Value Then
						m_iImageIndex = SqlTypes.SqlInt32.Null
					Else
						m_iImageIndex = CType(l_dttReturnTable.Rows(0)("ImageIndex"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("ImageIndexOpen") Is DBNull.Value Then
						m_iImageIndexOpen = SqlTypes.SqlInt32.Null
					Else
						m_iImageIndexOpen = CType(l_dttReturnTable.Rows(0)("ImageIndexOpen"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("ftop") Is DBNull.Value Then
						m_iFtop = SqlTypes.SqlInt32.Null
					Else
						m_iFtop = CType(l_dttReturnTable.Rows(0)("ftop"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("fleft") Is DBNull.Value Then
						m_iFleft = SqlTypes.SqlInt32.Null
					Else
						m_iFleft = CType(l_dttReturnTable.Rows(0)("fleft"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("fwidth") Is DBNull.Value Then
						m_iFwidth = SqlTypes.SqlInt32.Null
					Else
						m_iFwidth = CType(l_dttReturnTable.Rows(0)("fwidth"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("fheight") Is DBNull.Value Then
						m_iFheight = SqlTypes.SqlInt32.Null
					Else
						m_iFheight = CType(l_dttReturnTable.Rows(0)("fheight"), Int32)
					End If
					If l_dttReturnTable.Rows(0)("beschreibung") Is DBNull.Value Then
						m_sBeschreibung = SqlTypes.SqlString.Null
					Else
						m_sBeschreibung = CType(l_dttReturnTable.Rows(0)("beschreibung"), String)
					End If
					' Like the key, mandantnr and sprache are read without a DBNull check,
					' matching their not-nullable parameters and the property setters that reject
					' Null.
					m_iMandantnr = CType(l_dttReturnTable.Rows(0)("mandantnr"), Int32)
					m_iSprache = CType(l_dttReturnTable.Rows(0)("sprache"), Int32)
				 ' A bit column arrives as Boolean. DBNull maps to SqlBoolean.Null, which is a
				 ' third state distinct from False.
				 If l_dttReturnTable.Rows(0)("aktiv") Is DBNull.Value Then
					 m_bAktiv = SqlTypes.SqlBoolean.Null
				 Else
					 m_bAktiv = CType(l_dttReturnTable.Rows(0)("aktiv"), Boolean)
				 End If
				If l_dttReturnTable.Rows(0)("erstellt_am") Is DBNull.Value Then
						m_daErstellt_am = SqlTypes.SqlDateTime.Null
					Else
						' Cast to Date first and then converted implicitly to SqlDateTime.
						m_daErstellt_am = CType(l_dttReturnTable.Rows(0)("erstellt_am"), Date)
					End If
					If l_dttReturnTable.Rows(0)("mutiert_am") Is DBNull.Value Then
						m_daMutiert_am = SqlTypes.SqlDateTime.Null
					Else
						m_daMutiert_am = CType(l_dttReturnTable.Rows(0)("mutiert_am"), Date)
					End If
					If l_dttReturnTable.Rows(0)("mutierer") Is DBNull.Value Then
						m_iMutierer = SqlTypes.SqlInt32.Null
					Else
						m_iMutierer = CType(l_dttReturnTable.Rows(0)("mutierer"), Int32)
					End If
                ' Domaintable and KeyFields must be present in the procedure's result set, even
                ' when their values are NULL.
                If l_dttReturnTable.Rows(0)("Domaintable") Is DBNull.Value Then
                    m_sDomaintable = SqlTypes.SqlString.Null
                Else
                    m_sDomaintable = CType(l_dttReturnTable.Rows(0)("Domaintable"), String)
                End If
                If l_dttReturnTable.Rows(0)("KeyFields") Is DBNull.Value Then
                    m_sKeyFields = SqlTypes.SqlString.Null
                Else
                    m_sKeyFields = CType(l_dttReturnTable.Rows(0)("KeyFields"), String)
                End If

				End If

				' The same table is returned after the fields are filled, so callers can use
				' either the table or the properties.
				Return l_dttReturnTable

			Catch ex As Exception
				' Conversion errors while copying columns are wrapped here as well, so a partly
				' filled set of fields can remain after a failure.
				Throw New Exception("clsSysadminfunktion::SelectOne::Error occured.", ex)
			Finally
				' Closes only a connection this object created; a provider-owned connection stays
				' open.
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				l_scmdSqlCommand.Dispose()
				' The adapter is disposed after the command it wraps.
				l_sdaDataAdapter.Dispose()
			End Try

		End Function

#End Region

#Region "public SelectAll Method"
		''' <summary>
		''' The SelectAll Method of the clsSysadminfunktion class Selects all records from the database.
		''' </summary>
		''' <returns>A DataTable object.</returns>
		''' <remarks>In order to obtain a Connection to the database, this method uses a ConnectionProvider class instance.
		''' If you created a new instance of this class using a ConnectionProvider, then the ConnectionProvider you created will be used.
		''' This method invokes the pr_sysadminfunktion_SelectAll stored procdure in the database.
		''' </remarks>
		Public Overrides Function SelectAll() As DataTable

		   ' Returns every row the procedure yields as a DataTable and leaves all fields
		   ' unchanged; the only parameter is the output error code.
		   Dim l_scmdSqlCommand As New SqlCommand
		   l_scmdSqlCommand.CommandText = "dbo.[pr_sysadminfunktion_SelectAll]"
		   l_scmdSqlCommand.CommandType = CommandType.StoredProcedure

			Dim l_dttReturnTable As New DataTable("sysadminfunktion")
			Dim l_sdaDataAdapter As New SqlDataAdapter(l_scmdSqlCommand)
			l_scmdSqlCommand.Connection = m_scoMainConnection

			Try
				' Added even though no input is sent, because the error check below reads it.
				l_scmdSqlCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Open()
				Else
					If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
						' The command joins the provider's pending transaction, so it can read
						' rows written earlier in that transaction.
						l_scmdSqlCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
				End If
				End If
				' Fill adds one row per result row; the table stays empty when the procedure
				' returns none.
				l_sdaDataAdapter.Fill(l_dttReturnTable)
			' Read only after Fill has finished, since output parameters are set after the results
			' are consumed.
			m_iErrorCode = l_scmdSqlCommand.Parameters("@iErrorCode").Value

				If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
					Throw New Exception("Stored Procedure 'pr_sysadminfunktion_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
				End If

				' An empty table, not Nothing, is returned when there are no rows.
				Return l_dttReturnTable

			Catch ex As Exception
				Throw New Exception("clsSysadminfunktion::SelectAll::Error occured.", ex)
			Finally
				If (m_bMainConnectionIsCreatedLocal = True) Then
					m_scoMainConnection.Close()
				End If
				l_scmdSqlCommand.Dispose()
				l_sdaDataAdapter.Dispose()
			End Try

		End Function
#End Region


#End Region

#Region "Public Properties"
		''' <summary>
		''' The setter throws ArgumentOutOfRangeException for Null, so the key cannot be set back to
		''' Null through this property. SelectOne writes the field directly and does not pass
		''' through this check.
		''' </summary>
		Public Property iSysadminfnktnr As SqlInt32
		    Get
			Return m_iSysadminfnktnr
		    End Get
		    Set
		    	if (value.IsNull = True) then
					Throw new ArgumentOutOfRangeException("iSysadminfnktnr", "iSysadminfnktnr can't be NULL")
				Else
				    m_iSysadminfnktnr = value
				End If
		    End Set
		End Property

		''' <summary>
		''' Unguarded setters like this one accept Null, which Insert and Update then send as SQL
		''' NULL.
		''' </summary>
		Public Property sBezeichnung As SqlString
		    Get
			Return m_sBezeichnung
		    End Get
		    Set
				m_sBezeichnung = value
		    End Set
		End Property

		Public Property iParentID As SqlInt32
		    Get
			Return m_iParentID
		    End Get
		    Set
				m_iParentID = value
		    End Set
		End Property

		Public Property iSort As SqlInt32
		    Get
			Return m_iSort
		    End Get
		    Set
				m_iSort = value
		    End Set
		End Property

		Public Property iImageIndex As SqlInt32
		    Get
			Return m_iImageIndex
		    End Get
		    Set
				m_iImageIndex = value
		    End Set
		End Property

		Public Property iImageIndexOpen As SqlInt32
		    Get
			Return m_iImageIndexOpen
		    End Get
		    Set
				m_iImageIndexOpen = value
		    End Set
		End Property

		Public Property iFtop As SqlInt32
		    Get
			Return m_iFtop
		    End Get
		    Set
				m_iFtop = value
		    End Set
		End Property

		Public Property iFleft As SqlInt32
		    Get
			Return m_iFleft
		    End Get
		    Set
				m_iFleft = value
		    End Set
		End Property

		Public Property iFwidth As SqlInt32
		    Get
			Return m_iFwidth
		    End Get
		    Set
				m_iFwidth = value
		    End Set
		End Property

		Public Property iFheight As SqlInt32
		    Get
			Return m_iFheight
		    End Get
		    Set
				m_iFheight = value
		    End Set
		End Property

		Public Property sBeschreibung As SqlString
		    Get
			Return m_sBeschreibung
		    End Get
		    Set
				m_sBeschreibung = value
		    End Set
		End Property

		Public Property iMandantnr As SqlInt32
		    Get
			Return m_iMandantnr
		    End Get
		    Set
		    	if (value.IsNull = True) then
					Throw new ArgumentOutOfRangeException("iMandantnr", "iMandantnr can't be NULL")
				Else
				    m_iMandantnr = value
				End If
		    End Set
		End Property

		Public Property iSprache As SqlInt32
		    Get
			Return m_iSprache
		    End Get
		    Set
		    	if (value.IsNull = True) then
					Throw new ArgumentOutOfRangeException("iSprache", "iSprache can't be NULL")
				Else
				    m_iSprache = value
				End If
		    End Set
		End Property

		''' <summary>
		''' Holds three states: True, False and Null. Only the first two reach the procedure as bit
		''' values; Null is sent as NULL.
		''' </summary>
		Public Property bAktiv As SqlBoolean
		    Get
			    Return m_bAktiv
		    End Get
		    Set
			    m_bAktiv = value
		    End Set
		End Property


		''' <summary>
		''' Nothing in this class fills this timestamp itself; the caller's value, or Null, is sent
		''' as it is.
		''' </summary>
		Public Property daErstellt_am As SqlDateTime
		    Get
			Return m_daErstellt_am
		    End Get
		    Set
				m_daErstellt_am = value
		    End Set
		End Property

		''' <summary>
		''' Like daErstellt_am, this is sent exactly as set; Update does not refresh it.
		''' </summary>
		Public Property daMutiert_am As SqlDateTime
		    Get
			Return m_daMutiert_am
		    End Get
		    Set
				m_daMutiert_am = value
		    End Set
		End Property

		''' <summary>
		''' Sent with Insert and Update as a nullable int and copied back by SelectOne.
		''' </summary>
		Public Property iMutierer As SqlInt32
		    Get
			Return m_iMutierer
		    End Get
		    Set
				m_iMutierer = value
		    End Set
		End Property

	''' <summary>
	''' Limited to 255 characters when sent; read back from the Domaintable column.
	''' </summary>
	Public Property sDomaintable As SqlString
        Get
            Return m_sDomaintable
        End Get
        Set
            m_sDomaintable = value
        End Set
    End Property

    ''' <summary>
    ''' Limited to 255 characters when sent; read back from the KeyFields column.
    ''' </summary>
    Public Property sKeyFields As SqlString
        Get
            Return m_sKeyFields
        End Get
        Set
            m_sKeyFields = value
        End Set
    End Property



#End Region

	End Class


End Namespace
