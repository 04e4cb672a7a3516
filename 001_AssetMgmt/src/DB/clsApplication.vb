' Maps one application record onto SqlTypes fields and moves it to and from the database through
' stored procedures for insert, update, delete, single-row select and full select. Each method
' builds its own SqlCommand, binds the fields as input parameters plus an @iErrorCode output, and
' runs it on the connection held by the base class. The connection is opened and closed here only
' when the object owns it; otherwise the command joins the provider's pending transaction. A
' non-zero @iErrorCode becomes an exception, which is then wrapped with the method name. SelectOne
' copies the first returned row back into the fields, so the usual order is to set
' iApplikationsnr, call SelectOne, change properties, then call Update.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Namespace DB
Public Class clsApplication
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' The fields use SqlTypes so that a database NULL can be held and sent as such; they are both
    ''' the parameter sources for the write procedures and the targets that SelectOne fills.
    ''' </summary>
    Private m_bShowlogin			As SqlTypes.SqlBoolean
    Private m_bAktiv				As SqlTypes.SqlBoolean
    Private m_daMutiert_am			As SqlTypes.SqlDateTime 
    Private m_daErstellt_am			As SqlTypes.SqlDateTime 
    Private m_iMutierer			As SqlTypes.SqlInt32 
    Private m_iMandantnr			As SqlTypes.SqlInt32 
    ''' <summary>
    ''' Record key, bound as the only non-nullable parameter in every procedure that takes input,
    ''' and the only field whose property setter rejects Null.
    ''' </summary>
    Private m_iApplikationsnr			As SqlTypes.SqlInt32 
    Private m_sTmp_filepath			As SqlTypes.SqlString 
    Private m_sVersion			As SqlTypes.SqlString 


' Methods

    Public Overrides Function Insert() As Boolean
        ' A new command is created per call and disposed in Finally, so no parameter state carries
        ' over between calls on the same object.
        Dim cmdToExecute As SqlCommand = New SqlCommand
        
        cmdToExecute.CommandText = "dbo.[pr_Application_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try
            ' SqlParameter arguments are name, type, size, direction, nullable flag, precision,
            ' scale, source column, row version and value; only the value, taken from the field,
            ' matters for a stored procedure call.
            cmdToExecute.Parameters.Add(New SqlParameter("@iapplikationsnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iApplikationsnr))
            ' Size 4 caps the version string sent, so a longer value is cut to its first four
            ' characters before it reaches the server.
            cmdToExecute.Parameters.Add(New SqlParameter("@sversion", SqlDbType.VarChar, 4, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVersion))
            cmdToExecute.Parameters.Add(New SqlParameter("@bshowlogin", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bShowlogin))
            cmdToExecute.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Paths longer than 255 characters are truncated in the same way; the value is read
            ' from the field, not the property, so %APPDATA% stays unexpanded here unless the
            ' getter already ran.
            cmdToExecute.Parameters.Add(New SqlParameter("@stmp_filepath", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTmp_filepath))
            ' Output direction means the current m_iErrorCode is not sent; the procedure's value
            ' is read back after execution.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
 
            ' When the object created its own connection it must open it here and close it in
            ' Finally; a shared connection is assumed to be already open.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                ' A command on a connection with an active transaction must be given that
                ' transaction, or ADO.NET refuses to run it; this keeps the insert inside the
                ' caller's unit of work.
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' The affected-row count is kept in the base-class field for callers to inspect; this
            ' method itself does not check it.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' The output value can only be read after ExecuteNonQuery returns.
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' This throw sits inside the Try, so the Catch below wraps it as well: callers get
                ' the generic "Insert::Error occured" exception with this message as its
                ' InnerException.
                Throw New Exception("Stored Procedure 'pr_Application_Insert' reported the ErrorCode: " + Me.m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch objException As Exception
            ' Some other kind of error occured
            Throw New Exception("clsApplication::Insert::Error occured.", objException)
        Finally
            ' Only a locally owned connection is closed; a provider-owned one stays open so
            ' further calls can share its transaction.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same flow as Insert, but calls the update procedure; every field is sent, so any field never
    ''' loaded or set goes out at its default value.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand
        
        cmdToExecute.CommandText = "dbo.[pr_Application_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iapplikationsnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iApplikationsnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sversion", SqlDbType.VarChar, 4, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVersion))
            cmdToExecute.Parameters.Add(New SqlParameter("@bshowlogin", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bShowlogin))
            cmdToExecute.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@stmp_filepath", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTmp_filepath))
            ' As in Insert, the error code comes back through this output parameter and is checked
            ' after execution.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
 
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    ' Enlisting keeps the update in the provider's transaction so it commits or
                    ' rolls back together with the other statements in it.
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' Wrapped by the Catch below like every other failure in this method.
                Throw New Exception("Stored Procedure 'pr_Application_Update' reported the ErrorCode: " + Me.m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch objException As Exception
            ' Some other kind of error occured
            Throw New Exception("clsApplication::Update::Error occured.", objException)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Sends only the key and the error-code output; all other fields are ignored and left
    ''' unchanged on this object after the delete.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand
        
        cmdToExecute.CommandText = "dbo.[pr_Application_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iapplikationsnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iApplikationsnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
 
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Row count is recorded but not checked, so deleting a key that does not exist still
            ' returns True when the procedure reports error code 0.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_Application_Delete' reported the ErrorCode: " + Me.m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch objException As Exception
            ' Some other kind of error occured
            Throw New Exception("clsApplication::Delete::Error occured.", objException)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Reads the row whose key is in m_iApplikationsnr, loads its columns into the fields and also
    ''' returns the raw table.
    ''' </summary>
    Public Overrides Function SelectOne() As Data.DataTable
        Dim objDataTable As DataTable = New DataTable("Application")
        Dim cmdToExecute As SqlCommand = New SqlCommand
        ' The adapter wraps the command, so the parameters and transaction set below also apply to
        ' Fill.
        Dim daToExecute As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        
        cmdToExecute.CommandText = "dbo.[pr_Application_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iapplikationsnr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iApplikationsnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
 
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Fill reads and closes the result set, which makes the @iErrorCode output readable on
            ' the next line.
            daToExecute.Fill(objDataTable)
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_Application_SelectOne' reported the ErrorCode: " + Me.m_iErrorCode.ToString())
            Else
                ' With no matching row the fields keep whatever they held before and an empty
                ' table is returned, so callers should check Rows.Count rather than trust the
                ' properties.
                If objDataTable.Rows.Count > 0 Then
                    ' The key column is converted without a DBNull check, because the key is never
                    ' NULL for an existing row.
                    m_iApplikationsnr = New SqlInt32(CType(objDataTable.Rows(0)("applikationsnr"), Integer))
                    ' Each nullable column follows the same rule: DBNull becomes the SqlTypes Null
                    ' value, anything else is converted to the field's type. For example, a NULL
                    ' version gives sVersion.IsNull = True, while "1.2" gives a SqlString holding
                    ' "1.2".
                    If objDataTable.Rows(0)("version") Is System.DBNull.Value Then
                        m_sVersion = SqlTypes.SqlString.Null
                    Else
                        m_sVersion = New SqlString(CType(objDataTable.Rows(0)("version"), String))
                    End If
                    If objDataTable.Rows(0)("showlogin") Is System.DBNull.Value Then
                        m_bShowlogin = SqlTypes.SqlBoolean.Null
                    Else
                        m_bShowlogin = New SqlBoolean(CType(objDataTable.Rows(0)("showlogin"), Boolean))
                    End If
                    If objDataTable.Rows(0)("mandantnr") Is System.DBNull.Value Then
                        m_iMandantnr = SqlTypes.SqlInt32.Null
                    Else
                        m_iMandantnr = New SqlInt32(CType(objDataTable.Rows(0)("mandantnr"), Integer))
                    End If
                    If objDataTable.Rows(0)("aktiv") Is System.DBNull.Value Then
                        m_bAktiv = SqlTypes.SqlBoolean.Null
                    Else
                        m_bAktiv = New SqlBoolean(CType(objDataTable.Rows(0)("aktiv"), Boolean))
                    End If
                    If objDataTable.Rows(0)("erstellt_am") Is System.DBNull.Value Then
                        m_daErstellt_am = SqlTypes.SqlDateTime.Null
                    Else
                        ' Dates are converted through Date into SqlDateTime, which matches the
                        ' range of a SQL Server datetime column.
                        m_daErstellt_am = New SqlDateTime(CType(objDataTable.Rows(0)("erstellt_am"), Date))
                    End If
                    If objDataTable.Rows(0)("mutiert_am") Is System.DBNull.Value Then
                        m_daMutiert_am = SqlTypes.SqlDateTime.Null
                    Else
                        m_daMutiert_am = New SqlDateTime(CType(objDataTable.Rows(0)("mutiert_am"), Date))
                    End If
                    If objDataTable.Rows(0)("mutierer") Is System.DBNull.Value Then
                        m_iMutierer = SqlTypes.SqlInt32.Null
                    Else
                        m_iMutierer = New SqlInt32(CType(objDataTable.Rows(0)("mutierer"), Integer))
                    End If
                    ' tmp_filepath is stored as read, with any %APPDATA% placeholder intact; it is
                    ' expanded only when the property is read.
                    If objDataTable.Rows(0)("tmp_filepath") Is System.DBNull.Value Then
                        m_sTmp_filepath = SqlTypes.SqlString.Null
                    Else
                        m_sTmp_filepath = New SqlString(CType(objDataTable.Rows(0)("tmp_filepath"), String))
                    End If
                End If
                ' Only the first row is mapped into the fields; any further rows are left in the
                ' returned table only.
                Return objDataTable
            End If
        Catch objException As Exception
            ' Some other kind of error occured
            Throw New Exception("clsApplication::SelectOne::Error occured.", objException)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            daToExecute.Dispose()
        End Try


    End Function

    ''' <summary>
    ''' Returns every row the procedure yields and, unlike SelectOne, leaves all fields untouched.
    ''' </summary>
    Public Overrides Function SelectAll() As Data.DataTable
        Dim objDataTable As DataTable = New DataTable("Application")
        Dim cmdToExecute As SqlCommand = New SqlCommand
        Dim daToExecute As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        
        cmdToExecute.CommandText = "dbo.[pr_Application_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection
        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
 
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            daToExecute.Fill(objDataTable)
            ' An error code is still checked here even though the procedure takes no input
            ' parameters.
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_Application_SelectAll' reported the ErrorCode: " + Me.m_iErrorCode.ToString())
            Else
                ' The table is named "Application", the same as in SelectOne, so callers can
                ' handle both results the same way.
                Return objDataTable
            End If
        Catch objException As Exception
            ' Some other kind of error occured
            Throw New Exception("clsApplication::SelectAll::Error occured.", objException)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            daToExecute.Dispose()
        End Try
    End Function


' Properties
    Public Property iApplikationsnr() As SqlTypes.SqlInt32
        Get
            Return m_iApplikationsnr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Null is refused because the key parameter is declared non-nullable; SelectOne writes
            ' the field directly and so bypasses this check.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iApplikationsnr", "iApplikationsnr can't be NULL")
            Else
                m_iApplikationsnr = Value
            End If
        End Set
    End Property
 	''' <summary>
 	''' This and the following setters store the value unchecked, Null included, so a NULL is
 	''' written to the column on the next Insert or Update.
 	''' </summary>
 	Public Property sVersion() As SqlTypes.SqlString
		Get
			Return m_sVersion
		End Get
		Set( Value As SqlTypes.SqlString )
			m_sVersion = Value 
		End Set
	End Property
	Public Property bShowlogin() As SqlTypes.SqlBoolean
		Get
			Return m_bShowlogin
		End Get
		Set( Value As SqlTypes.SqlBoolean )
			m_bShowlogin = Value 
		End Set
	End Property
	Public Property iMandantnr() As SqlTypes.SqlInt32
		Get
			Return m_iMandantnr
		End Get
		Set( Value As SqlTypes.SqlInt32 )
			m_iMandantnr = Value 
		End Set
	End Property
	Public Property bAktiv() As SqlTypes.SqlBoolean
		Get
			Return m_bAktiv
		End Get
		Set( Value As SqlTypes.SqlBoolean )
			m_bAktiv = Value 
		End Set
	End Property
	Public Property daErstellt_am() As SqlTypes.SqlDateTime
		Get
			Return m_daErstellt_am
		End Get
		Set( Value As SqlTypes.SqlDateTime )
			m_daErstellt_am = Value 
		End Set
	End Property
	Public Property daMutiert_am() As SqlTypes.SqlDateTime
		Get
			Return m_daMutiert_am
		End Get
		Set( Value As SqlTypes.SqlDateTime )
			m_daMutiert_am = Value 
		End Set
	End Property
	Public Property iMutierer() As SqlTypes.SqlInt32
		Get
			Return m_iMutierer
		End Get
		Set( Value As SqlTypes.SqlInt32 )
			m_iMutierer = Value 
		End Set
	End Property
	Public Property sTmp_filepath() As SqlTypes.SqlString
		Get
            ' Null passes through unchanged, so the expansion below only runs on a real string.
            If m_sTmp_filepath.IsNull Then Return m_sTmp_filepath
            Dim sTmp As String = m_sTmp_filepath.ToString
            ' The test upper-cases the text and Replace uses text comparison, so any casing such
            ' as "%AppData%\tool\tmp" matches, and every occurrence is replaced with the current
            ' user's roaming application-data folder.
            If UCase(sTmp).IndexOf("%APPDATA%") > -1 Then
                sTmp = Replace(sTmp, "%appdata%", Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), 1, -1, CompareMethod.Text)
            End If
            ' The expanded path is written back into the field, so a later Insert or Update sends
            ' the expanded path instead of the %APPDATA% placeholder.
            m_sTmp_filepath = New SqlTypes.SqlString(sTmp)
            Return m_sTmp_filepath
		End Get
		Set( Value As SqlTypes.SqlString )
			' The setter stores the raw value; expansion happens only in the getter.
			m_sTmp_filepath = Value 
		End Set
	End Property

End Class
End Namespace
