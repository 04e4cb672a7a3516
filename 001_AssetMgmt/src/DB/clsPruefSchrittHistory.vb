' Maps one PruefSchrittHistory row onto SqlTypes fields and moves it to and from SQL Server
' through five stored procedures. Callers set the fields through the properties, then call Insert,
' Update or Delete. SelectOne copies the first returned row back into the fields, while SelectAll
' returns every row and leaves the fields alone. Each method builds its own SqlCommand on the
' inherited connection. It opens and closes that connection only when the base created it locally,
' and otherwise joins the provider's pending transaction. A nonzero @iErrorCode, or any other
' exception inside the Try, reaches the caller wrapped in an exception naming the class and
' method.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' The connection fields, m_iErrorCode and m_iRowsAffected are used unqualified but not
    ''' declared here, so they come from clsDBInteractionBase and are shared by every method below.
    ''' </summary>
    Public Class clsPruefSchrittHistory
        Inherits clsDBInteractionBase

		''' <summary>
		''' Fields use SqlTypes so each one can hold database NULL; they are handed directly to
		''' SqlParameter values, so a Null field is sent to the procedure as NULL.
		''' </summary>
		Private m_bAktiv As SqlTypes.SqlBoolean
		Private m_daMutiert_am As SqlTypes.SqlDateTime
		Private m_daEintragdatum As SqlTypes.SqlDateTime
		Private m_daErstellt_am As SqlTypes.SqlDateTime
		''' <summary>
		''' The row key that Update, Delete and SelectOne use to pick their row; its property is the
		''' only setter that refuses Null, and its parameter is the only one built with isNullable
		''' False.
		''' </summary>
		Private m_iPruefSchrittHistoryNr As SqlTypes.SqlInt32
		Private m_iPruefschrittNr As SqlTypes.SqlInt32
		Private m_iMutierer As SqlTypes.SqlInt32
		Private m_sBeschreibung As SqlTypes.SqlString

        Public Sub New()
            MyBase.New()
        End Sub

		Public Overrides Function Insert() As Boolean
            Dim sql_cmd As SqlCommand = New SqlCommand

            sql_cmd.CommandText = "dbo.[pr_PruefSchrittHistory_Insert]"
            sql_cmd.CommandType = Data.CommandType.StoredProcedure
            sql_cmd.Connection = m_scoMainConnection

            Try

			    ' Constructor arguments are name, type, size, direction, isNullable, precision,
			    ' scale, source column, row version and value; precision 10 matches a 32-bit int.
			    sql_cmd.Parameters.Add(New SqlParameter("@iPruefSchrittHistoryNr", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, False, 10, 0, "", Data.DataRowVersion.Proposed, m_iPruefSchrittHistoryNr))
			    sql_cmd.Parameters.Add(New SqlParameter("@iPruefschrittNr", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iPruefschrittNr))
			    sql_cmd.Parameters.Add(New SqlParameter("@daEintragdatum", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_daEintragdatum))
			    ' Because Size is fixed at 1024, ADO.NET truncates a longer input string to 1024
			    ' characters rather than failing.
			    sql_cmd.Parameters.Add(New SqlParameter("@sBeschreibung", Data.SqlDbType.VarChar, 1024, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_sBeschreibung))
			    sql_cmd.Parameters.Add(New SqlParameter("@bAktiv", Data.SqlDbType.Bit, 1, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_bAktiv))
			    sql_cmd.Parameters.Add(New SqlParameter("@daErstellt_am", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_daErstellt_am))
			    sql_cmd.Parameters.Add(New SqlParameter("@daMutiert_am", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_daMutiert_am))
			    sql_cmd.Parameters.Add(New SqlParameter("@iMutierer", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iMutierer))
			    ' Direction Output means the server ignores the value passed in; the procedure's
			    ' result is read back from this parameter after execution.
			    sql_cmd.Parameters.Add(New SqlParameter("@iErrorCode", Data.SqlDbType.Int, 4, Data.ParameterDirection.Output, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iErrorCode))

                ' A locally created connection is opened here and closed in Finally; a
                ' provider-owned connection is expected to be open already. If that connection has
                ' a transaction running, SqlClient refuses a command whose Transaction is not set,
                ' so the command is enlisted.
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then _
                        sql_cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If

			    ' The affected-row count is kept for the caller; only the error code decides
			    ' success.
			    m_iRowsAffected = sql_cmd.ExecuteNonQuery()
                m_iErrorCode = New SqlTypes.SqlInt32(CType(sql_cmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
                ' Any nonzero code, for example 5, becomes "reported the ErrorCode: 5". That
                ' exception is caught by the Catch below and rewrapped, so callers find it as the
                ' InnerException.
                If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_PruefSchrittHistory_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If
                ' This is the only Return; every failure throws, so callers never see False.
                Return True

		    Catch ex As System.Exception
                Throw New System.Exception("clsPruefSchrittHistory::Insert::Error occured.", ex)
            Finally
			    ' Runs on success and failure alike, closing only a connection this object opened
			    ' and leaving a provider's shared connection open for its transaction.
			    If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
                sql_cmd.Dispose()
		    End Try
        End Function

		''' <summary>
		''' Sends the same nine parameters as Insert, with the key selecting the row; a row count of
		''' zero is not treated as an error here.
		''' </summary>
		Public Overrides Function Update() As Boolean
            Dim sql_cmd As SqlCommand = New SqlCommand

            sql_cmd.CommandText = "dbo.[pr_PruefSchrittHistory_Update]"
            sql_cmd.CommandType = Data.CommandType.StoredProcedure
            sql_cmd.Connection = m_scoMainConnection

            Try

			    sql_cmd.Parameters.Add(New SqlParameter("@iPruefSchrittHistoryNr", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, False, 10, 0, "", Data.DataRowVersion.Proposed, m_iPruefSchrittHistoryNr))
			    sql_cmd.Parameters.Add(New SqlParameter("@iPruefschrittNr", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iPruefschrittNr))
			    sql_cmd.Parameters.Add(New SqlParameter("@daEintragdatum", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_daEintragdatum))
			    sql_cmd.Parameters.Add(New SqlParameter("@sBeschreibung", Data.SqlDbType.VarChar, 1024, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_sBeschreibung))
			    sql_cmd.Parameters.Add(New SqlParameter("@bAktiv", Data.SqlDbType.Bit, 1, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_bAktiv))
			    sql_cmd.Parameters.Add(New SqlParameter("@daErstellt_am", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_daErstellt_am))
			    sql_cmd.Parameters.Add(New SqlParameter("@daMutiert_am", Data.SqlDbType.DateTime, 8, Data.ParameterDirection.Input, True, 0, 0, "", Data.DataRowVersion.Proposed, m_daMutiert_am))
			    sql_cmd.Parameters.Add(New SqlParameter("@iMutierer", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iMutierer))
			    sql_cmd.Parameters.Add(New SqlParameter("@iErrorCode", Data.SqlDbType.Int, 4, Data.ParameterDirection.Output, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then _
                        sql_cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If

			    ' m_iRowsAffected can be checked afterwards to see whether the key matched
			    ' anything.
			    m_iRowsAffected = sql_cmd.ExecuteNonQuery()
                m_iErrorCode = New SqlTypes.SqlInt32(CType(sql_cmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
                If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_PruefSchrittHistory_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If
                Return True

		    Catch ex As System.Exception
                Throw New System.Exception("clsPruefSchrittHistory::Update::Error occured.", ex)
            Finally
			    If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
                sql_cmd.Dispose()
		    End Try
        End Function

		''' <summary>
		''' Needs only the key; the other fields are neither sent nor cleared after the delete.
		''' </summary>
		Public Overrides Function Delete() As Boolean
            Dim sql_cmd As SqlCommand = New SqlCommand

            sql_cmd.CommandText = "dbo.[pr_PruefSchrittHistory_Delete]"
            sql_cmd.CommandType = Data.CommandType.StoredProcedure
            sql_cmd.Connection = m_scoMainConnection

            Try

			    sql_cmd.Parameters.Add(New SqlParameter("@iPruefSchrittHistoryNr", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, False, 10, 0, "", Data.DataRowVersion.Proposed, m_iPruefSchrittHistoryNr))
			    sql_cmd.Parameters.Add(New SqlParameter("@iErrorCode", Data.SqlDbType.Int, 4, Data.ParameterDirection.Output, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iErrorCode))

                ' Same ownership rule as Insert: open only a local connection, otherwise run
                ' inside the provider's pending transaction.
                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        sql_cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

			    m_iRowsAffected = sql_cmd.ExecuteNonQuery()
                m_iErrorCode = New SqlTypes.SqlInt32(CType(sql_cmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
                If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_PruefSchrittHistory_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If
                Return True

		    Catch ex As System.Exception
                Throw New System.Exception("clsPruefSchrittHistory::Delete::Error occured.", ex)

		    Finally
			    If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                sql_cmd.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Loads the row for the current key into the fields and also returns the filled table to
        ''' the caller.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim sql_cmd As SqlCommand = New SqlCommand

            sql_cmd.CommandText = "dbo.[pr_PruefSchrittHistory_SelectOne]"
            sql_cmd.CommandType = Data.CommandType.StoredProcedure

            Dim dtb_result As DataTable = New DataTable("PruefSchrittHistory")
            ' The adapter holds the same command object, so assigning the connection afterwards
            ' still reaches the adapter.
            Dim sql_adp_adapter As SqlDataAdapter = New SqlDataAdapter(sql_cmd)

            sql_cmd.Connection = m_scoMainConnection

            Try

                sql_cmd.Parameters.Add(New SqlParameter("@iPruefSchrittHistoryNr", Data.SqlDbType.Int, 4, Data.ParameterDirection.Input, False, 10, 0, "", Data.DataRowVersion.Proposed, m_iPruefSchrittHistoryNr))
                sql_cmd.Parameters.Add(New SqlParameter("@iErrorCode", Data.SqlDbType.Int, 4, Data.ParameterDirection.Output, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then _
                        sql_cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If

                ' Fill leaves an already open connection open. It closes its reader before
                ' returning, which is what makes the output parameter readable on the next line.
                sql_adp_adapter.Fill(dtb_result)
                m_iErrorCode = New SqlTypes.SqlInt32(CType(sql_cmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
                If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then
                    Throw New Exception("Stored Procedure 'pr_PruefSchrittHistory_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                ' With zero rows, the fields keep their previous values and an empty table is
                ' returned. With several rows, only the first is copied.
                If dtb_result.Rows.Count > 0 Then
                    ' The key column is converted without a DBNull check, so a NULL key raises a
                    ' cast error, which is wrapped like any other failure.
                    m_iPruefSchrittHistoryNr = New SqlTypes.SqlInt32(CInt(dtb_result.Rows(0)("PruefSchrittHistoryNr")))
                    ' Each nullable column follows the same pattern: DBNull maps to the SqlTypes
                    ' Null of the field; otherwise the value is converted with CInt, CDate, CStr
                    ' or CBool.
                    If dtb_result.Rows(0)("PruefschrittNr") Is DBNull.Value Then
                        m_iPruefschrittNr = SqlTypes.SqlInt32.Null
                    Else
                        m_iPruefschrittNr = New SqlTypes.SqlInt32(CInt(dtb_result.Rows(0)("PruefschrittNr")))
                    End If
                    If dtb_result.Rows(0)("Eintragdatum") Is DBNull.Value Then
                        m_daEintragdatum = SqlTypes.SqlDateTime.Null
                    Else
                        m_daEintragdatum = New SqlTypes.SqlDateTime(CDate(dtb_result.Rows(0)("Eintragdatum")))
                    End If
                    If dtb_result.Rows(0)("Beschreibung") Is DBNull.Value Then
                        m_sBeschreibung = SqlTypes.SqlString.Null
                    Else
                        m_sBeschreibung = New SqlTypes.SqlString(CStr(dtb_result.Rows(0)("Beschreibung")))
                    End If
                    ' Aktiv is read through CBool, so a bit column arrives as a Boolean
                    ' SqlBoolean.
                    If dtb_result.Rows(0)("Aktiv") Is DBNull.Value Then
                        m_bAktiv = SqlTypes.SqlBoolean.Null
                    Else
                        m_bAktiv = New SqlTypes.SqlBoolean(CBool(dtb_result.Rows(0)("Aktiv")))
                    End If
                    If dtb_result.Rows(0)("Erstellt_am") Is DBNull.Value Then
                        m_daErstellt_am = SqlTypes.SqlDateTime.Null
                    Else
                        m_daErstellt_am = New SqlTypes.SqlDateTime(CDate(dtb_result.Rows(0)("Erstellt_am")))
                    End If
                    If dtb_result.Rows(0)("Mutiert_am") Is DBNull.Value Then
                        m_daMutiert_am = SqlTypes.SqlDateTime.Null
                    Else
                        m_daMutiert_am = New SqlTypes.SqlDateTime(CDate(dtb_result.Rows(0)("Mutiert_am")))
                    End If
                    If dtb_result.Rows(0)("Mutierer") Is DBNull.Value Then
                        m_iMutierer = SqlTypes.SqlInt32.Null
                    Else
                        m_iMutierer = New SqlTypes.SqlInt32(CInt(dtb_result.Rows(0)("Mutierer")))
                    End If

                End If

                ' The fields now mirror row 0, and the same data stays available in the returned
                ' table.
                Return dtb_result

            Catch exc As System.Exception
                Throw New System.Exception("clsPruefSchrittHistory::SelectOne::Error occured.", exc)
            Finally
			    If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
                sql_cmd.Dispose()
                sql_adp_adapter.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Passes no key and never writes to the fields; the returned table is the only result.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable
            Dim sql_cmd As SqlCommand = New SqlCommand

            sql_cmd.CommandText = "dbo.[pr_PruefSchrittHistory_SelectAll]"
            sql_cmd.CommandType = Data.CommandType.StoredProcedure

            Dim dtb_result As DataTable = New DataTable("PruefSchrittHistory")
            Dim sql_adp_adapter As SqlDataAdapter = New SqlDataAdapter(sql_cmd)

            sql_cmd.Connection = m_scoMainConnection

            Try

			    sql_cmd.Parameters.Add(New SqlParameter("@iErrorCode", Data.SqlDbType.Int, 4, Data.ParameterDirection.Output, True, 10, 0, "", Data.DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal = True Then
                    m_scoMainConnection.Open()
                Else
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        sql_cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

			    ' As in SelectOne, the error code is read only after Fill has finished consuming
			    ' the result set.
			    sql_adp_adapter.Fill(dtb_result)
			    m_iErrorCode = New SqlTypes.SqlInt32(CType(sql_cmd.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
			    If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then
				    Throw New Exception("Stored Procedure 'pr_PruefSchrittHistory_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
			    End If
			    ' An empty table is a valid result and does not raise an error.
			    Return dtb_result

            Catch exc As System.Exception
			    Throw New System.Exception("clsPruefSchrittHistory::SelectAll::Error occured.", exc)

            Finally
			    If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
                sql_cmd.Dispose()
                sql_adp_adapter.Dispose()
		    End Try
        End Function

		''' <summary>
		''' Setting Null throws ArgumentOutOfRangeException, so the key can only be cleared by
		''' SelectOne or by leaving the field unset.
		''' </summary>
		Public Property iPruefSchrittHistoryNr() As SqlTypes.SqlInt32
			Get
				Return m_iPruefSchrittHistoryNr
			End Get
			Set
				If Value.IsNull = True Then 
					Throw New ArgumentOutOfRangeException("iPruefSchrittHistoryNr", "iPruefSchrittHistoryNr can't be NULL")
				End If
				m_iPruefSchrittHistoryNr = Value
			End Set
		End Property
		''' <summary>
		''' This and the remaining setters accept Null without checks; a Null value is sent as NULL
		''' on the next Insert or Update.
		''' </summary>
		Public Property iPruefschrittNr() As SqlTypes.SqlInt32
			Get
				Return m_iPruefschrittNr
			End Get
			Set
				m_iPruefschrittNr = Value
			End Set
		End Property
		Public Property daEintragdatum() As SqlTypes.SqlDateTime
			Get
				Return m_daEintragdatum
			End Get
			Set
				m_daEintragdatum = Value
			End Set
		End Property
		Public Property sBeschreibung() As SqlTypes.SqlString
			Get
				Return m_sBeschreibung
			End Get
			Set
				m_sBeschreibung = Value
			End Set
		End Property
		''' <summary>
		''' Stored as SqlBoolean, so three states are possible: True, False and Null.
		''' </summary>
		Public Property bAktiv() As SqlTypes.SqlBoolean
			Get
				Return m_bAktiv
			End Get
			Set
				m_bAktiv = Value
			End Set
		End Property
		Public Property daErstellt_am() As SqlTypes.SqlDateTime
			Get
				Return m_daErstellt_am
			End Get
			Set
				m_daErstellt_am = Value
			End Set
		End Property
		Public Property daMutiert_am() As SqlTypes.SqlDateTime
			Get
				Return m_daMutiert_am
			End Get
			Set
				m_daMutiert_am = Value
			End Set
		End Property
		''' <summary>
		''' Holds an integer value of its own, separate from the Mutiert_am timestamp; both are sent
		''' unchanged on Insert and Update.
		''' </summary>
		Public Property iMutierer() As SqlTypes.SqlInt32
			Get
				Return m_iMutierer
			End Get
			Set
				m_iMutierer = Value
			End Set
		End Property

    End Class

End Namespace
