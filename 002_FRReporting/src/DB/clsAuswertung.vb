' Maps one row of the Auswertung table onto typed fields and moves it to and from SQL Server
' through five stored procedures, one per operation. Callers set the properties and then call
' Insert, Update or Delete, which copy the fields into procedure parameters. SelectOne works the
' other way, reading the row for the current key back into the fields, while SelectAll returns
' every row without touching them. Every method handles the inherited connection the same way: it
' opens and closes a locally created connection itself, and otherwise leaves the connection to the
' provider and joins any pending transaction. Each procedure reports through an @iErrorCode
' output, and a non-zero value, like any other failure, surfaces as an exception that wraps the
' cause.
Namespace DB
''' <summary>
''' Fields use SqlTypes so each column can hold a database Null. A field that is never assigned
''' keeps its type's default, which is Null, and is sent as a database null.
''' </summary>
Public Class clsAuswertung
    Inherits clsDBInteractionBase

#Region "Class-Member declarations"
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_bExcel_Report As SqlTypes.SqlBoolean
    Private m_bReport As SqlTypes.SqlBoolean
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    ''' <summary>
    ''' Key of the row. Its property setter is the only one that refuses Null, and it is the only
    ''' value Delete and SelectOne send.
    ''' </summary>
    Private m_iAuswertungNr As SqlTypes.SqlInt32
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_sSQLType As SqlTypes.SqlString
    Private m_sBeschreibung As SqlTypes.SqlString
    Private m_sConnectionstring_Subreport As SqlTypes.SqlString
    Private m_sFilename As SqlTypes.SqlString
    Private m_sBezeichnung As SqlTypes.SqlString
    ''' <summary>
    ''' Held and sent as text only; nothing in this class executes it. The 1024-character parameter
    ''' size limits how much of it Insert and Update send.
    ''' </summary>
    Private m_sSQL As SqlTypes.SqlString
#End Region

#Region "Methoden"
#Region "Insert"
    ''' <summary>
    ''' Sends every field to pr_Auswertung_Insert, with the key as an input, so the caller sets
    ''' iAuswertungNr beforehand. Only the error code and the row count in m_iRowsAffected come
    ''' back. It returns True on success and throws on any failure, so it never returns False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim myCommand As New SqlClient.SqlCommand

        'Set stored proc to execute
        myCommand.CommandText = "dbo.[pr_Auswertung_Insert]"
        ' With CommandType.StoredProcedure, SqlClient binds the parameters below by name, so each
        ' name must match the procedure's declared parameter.
        myCommand.CommandType = CommandType.StoredProcedure
        'Set connection to sqlserver
        myCommand.Connection = Me.m_scoMainConnection

        ' The error-code check below also runs inside this Try, so its exception too ends in the
        ' Catch and comes out wrapped.
        Try

            'Set parameters of stored proc
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAuswertungNr))
            ' A string longer than the declared size is cut to that length by SqlClient before it
            ' is sent. For example, a 60-character Bezeichnung arrives with only its first 50
            ' characters.
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sBezeichnung))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bAktiv))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daErstellt_am))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daMutiert_am))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMutierer))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@bReport", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bReport))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sFilename", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sFilename))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@bExcel_Report", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bExcel_Report))
            ' @sSQL and @sBeschreibung allow 1024 characters, so longer statements or descriptions
            ' are truncated the same way.
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sSQL", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sSQL))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sSQLType", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sSQLType))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sBeschreibung))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sConnectionstring_Subreport", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sConnectionstring_Subreport))
            ' For an Output parameter the initial value from m_iErrorCode is not sent. The
            ' procedure's value replaces it once ExecuteNonQuery returns, and the code below reads
            ' it back.
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))


            'open connection if not already opened by transaction
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                ' A locally created connection is opened here and closed in Finally, so each call
                ' stands alone. A shared connection is never opened in this branch and must
                ' already be open, otherwise the execute throws.
                Me.m_scoMainConnection.Open()
            Else
                ' Check if the command should participate in a pending transaction
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' SqlClient refuses to run a command on a connection with a pending local
                    ' transaction unless the command carries that transaction. Enlisting here lets
                    ' calls on several objects commit or roll back together.
                    myCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            'execute command
            Me.m_iRowsAffected = myCommand.ExecuteNonQuery()

            'get back values of output parameteres
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(myCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

            'check if an error occured during execution of stored procedure, if yes then raise error
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' Because this is thrown inside the Try, the Catch wraps it: callers see the
                ' generic Insert message with this text as InnerException. m_iErrorCode keeps the
                ' reported value for inspection.
                Throw New Exception("Stored Procedure 'pr_Auswertung_Insert' reported the ErrorCode: " & Me.m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            ' Every failure, whether from SqlClient, a conversion or the error-code check, is
            ' rethrown as a plain Exception. The original survives only as InnerException, so a
            ' caller catching SqlException directly will not match it.
            Throw New Exception("clsAuswertung::Insert::Error occured.", ex)
        Finally
            'close connection only if this function, not another function earlier in the stack, has opened the connection
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                ' Only a local connection is closed here, which leaves a shared connection open
                ' for further calls in the same transaction. The flag is read again rather than
                ' remembered, so it must not change during the call.
                Me.m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
        End Try
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Uses the same parameter set as Insert, sent to pr_Auswertung_Update, and writes every field.
    ''' Loading the row with SelectOne first keeps columns the caller did not change. Whether a Null
    ''' field clears a column is decided by the procedure.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim myCommand As New SqlClient.SqlCommand

        'Set stored proc to execute
        myCommand.CommandText = "dbo.[pr_Auswertung_Update]"
        myCommand.CommandType = CommandType.StoredProcedure
        'Set connection to sqlserver
        myCommand.Connection = Me.m_scoMainConnection

        Try

            'Set parameters of stored proc
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAuswertungNr))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sBezeichnung))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bAktiv))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daErstellt_am))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daMutiert_am))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMutierer))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@bReport", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bReport))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sFilename", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sFilename))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@bExcel_Report", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bExcel_Report))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sSQL", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sSQL))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sSQLType", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sSQLType))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sBeschreibung))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@sConnectionstring_Subreport", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_sConnectionstring_Subreport))
            ' The output code is read back and checked exactly as in Insert.
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))


            'open connection if not already opened by transaction
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                ' Check if the command should participate in a pending transaction
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' Enlisting keeps this update inside the same pending transaction as the
                    ' caller's other commands.
                    myCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            'execute command
            Me.m_iRowsAffected = myCommand.ExecuteNonQuery()

            'get back values of output parameteres
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(myCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

            'check if an error occured during execution of stored procedure, if yes then raise error
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' Wrapped by the Catch below, as in Insert. m_iRowsAffected has already been set
                ' by this point.
                Throw New Exception("Stored Procedure 'pr_Auswertung_Update' reported the ErrorCode: " & Me.m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsAuswertung::Update::Error occured.", ex)
        Finally
            'close connection only if this function, not another function earlier in the stack, has opened the connection
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                ' The shared connection stays open here, just as in Insert.
                Me.m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
        End Try
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    ''' Sends only the key. The other fields keep their values in this object after the row is gone,
    ''' so the object can still be passed to Insert again. m_iRowsAffected holds whatever count the
    ''' procedure reports; nothing here checks it.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim myCommand As New SqlClient.SqlCommand

        'Set stored proc to execute
        myCommand.CommandText = "dbo.[pr_Auswertung_Delete]"
        myCommand.CommandType = CommandType.StoredProcedure
        'Set connection to sqlserver
        myCommand.Connection = Me.m_scoMainConnection

        Try

            'Set parameters of stored proc
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAuswertungNr))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))


            'open connection if not already opened by transaction
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                ' Check if the command should participate in a pending transaction
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' Enlisting keeps the delete inside the pending transaction, so a later
                    ' rollback restores the row.
                    myCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            'execute command
            Me.m_iRowsAffected = myCommand.ExecuteNonQuery()

            'get back values of output parameteres
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(myCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

            'check if an error occured during execution of stored procedure, if yes then raise error
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' A non-zero code throws here and comes out wrapped by the Catch below.
                Throw New Exception("Stored Procedure 'pr_Auswertung_Delete' reported the ErrorCode: " & Me.m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsAuswertung::Delete::Error occured.", ex)
        Finally
            'close connection only if this function, not another function earlier in the stack, has opened the connection
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
        End Try
    End Function
#End Region

#Region "SelectOne"
    ''' <summary>
    ''' Reads the row for the current key through pr_Auswertung_SelectOne and returns it as a
    ''' DataTable named Auswertung. It also copies the first row into the fields, so the object can
    ''' then be edited and passed to Update.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim myCommand As New SqlClient.SqlCommand

        'Set stored proc to execute
        myCommand.CommandText = "dbo.[pr_Auswertung_SelectOne]"
        myCommand.CommandType = CommandType.StoredProcedure
        'Return a datatable in which the table created by the stored proc will be inserted
        Dim myReturningDataTable As New DataTable("Auswertung")
        'Create adapter used to fill return datatable
        Dim myDataAdapter As New SqlClient.SqlDataAdapter(myCommand)
        'Set connection to sqlserver
        myCommand.Connection = Me.m_scoMainConnection

        Try

            'Set parameters of stored proc
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iAuswertungNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAuswertungNr))
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))


            'open connection if not already opened by transaction
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                ' The connection is opened here before Fill. Fill leaves an already open
                ' connection open, so closing stays with Finally.
                Me.m_scoMainConnection.Open()
            Else
                ' Check if the command should participate in a pending transaction
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    myCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            'execute command and fill datatable
            myDataAdapter.Fill(myReturningDataTable)

            'get back values of output parameteres
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(myCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

            'check if an error occured during execution of stored procedure, if yes then raise error
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' The output parameter is only populated once the result reader is closed, which
                ' Fill has done before the check. A non-zero code throws before any field is
                ' copied, and the filled table is discarded.
                Throw New Exception("Stored Procedure 'pr_Auswertung_SelectOne' reported the ErrorCode: " & Me.m_iErrorCode.ToString())
            End If

            'only populate memberfields if datatable contains at least one row
            If (myReturningDataTable.Rows.Count > 0) Then
                'parse values returned in datatable
                Me.m_iAuswertungNr = CType(myReturningDataTable.Rows(0).Item("AuswertungNr"), Integer)
                ' Reached only when at least one row came back. With zero rows every field keeps
                ' its previous value, so an unknown key leaves the object unchanged and only the
                ' empty returned table shows it. Only row 0 is read if more rows arrive.
                If myReturningDataTable.Rows(0).Item("Bezeichnung") Is DBNull.Value Then
                    Me.m_sBezeichnung = SqlTypes.SqlString.Null
                Else
                    ' Each nullable column follows this pattern: DBNull becomes the SqlTypes Null,
                    ' and any other value is converted to the CLR type and then implicitly to the
                    ' field's SqlType. For example, a NULL Bezeichnung leaves IsNull True.
                    Me.m_sBezeichnung = CType(myReturningDataTable.Rows(0).Item("Bezeichnung"), String)
                End If
                If myReturningDataTable.Rows(0).Item("Aktiv") Is DBNull.Value Then
                    Me.m_bAktiv = SqlTypes.SqlBoolean.Null
                Else
                    ' The bit column arrives as Boolean. A stored 1 yields SqlBoolean.True, and
                    ' NULL yields SqlBoolean.Null rather than False.
                    Me.m_bAktiv = CType(myReturningDataTable.Rows(0).Item("Aktiv"), Boolean)
                End If
                If myReturningDataTable.Rows(0).Item("Erstellt_am") Is DBNull.Value Then
                    Me.m_daErstellt_am = SqlTypes.SqlDateTime.Null
                Else
                    ' Converted first to Date, then implicitly to SqlDateTime.
                    Me.m_daErstellt_am = CType(myReturningDataTable.Rows(0).Item("Erstellt_am"), Date)
                End If
                If myReturningDataTable.Rows(0).Item("Mutiert_am") Is DBNull.Value Then
                    Me.m_daMutiert_am = SqlTypes.SqlDateTime.Null
                Else
                    Me.m_daMutiert_am = CType(myReturningDataTable.Rows(0).Item("Mutiert_am"), Date)
                End If
                If myReturningDataTable.Rows(0).Item("Mutierer") Is DBNull.Value Then
                    Me.m_iMutierer = SqlTypes.SqlInt32.Null
                Else
                    ' A NULL Mutierer becomes SqlInt32.Null rather than 0, so callers must test
                    ' IsNull before reading Value.
                    Me.m_iMutierer = CType(myReturningDataTable.Rows(0).Item("Mutierer"), Integer)
                End If
                If myReturningDataTable.Rows(0).Item("Report") Is DBNull.Value Then
                    Me.m_bReport = SqlTypes.SqlBoolean.Null
                Else
                    Me.m_bReport = CType(myReturningDataTable.Rows(0).Item("Report"), Boolean)
                End If
                If myReturningDataTable.Rows(0).Item("Filename") Is DBNull.Value Then
                    Me.m_sFilename = SqlTypes.SqlString.Null
                Else
                    Me.m_sFilename = CType(myReturningDataTable.Rows(0).Item("Filename"), String)
                End If
                If myReturningDataTable.Rows(0).Item("Excel_Report") Is DBNull.Value Then
                    Me.m_bExcel_Report = SqlTypes.SqlBoolean.Null
                Else
                    ' Same Boolean mapping as Aktiv and Report.
                    Me.m_bExcel_Report = CType(myReturningDataTable.Rows(0).Item("Excel_Report"), Boolean)
                End If
                If myReturningDataTable.Rows(0).Item("SQL") Is DBNull.Value Then
                    Me.m_sSQL = SqlTypes.SqlString.Null
                Else
                    ' The statement text is copied unchanged; it is stored here, not executed.
                    Me.m_sSQL = CType(myReturningDataTable.Rows(0).Item("SQL"), String)
                End If
                If myReturningDataTable.Rows(0).Item("SQLType") Is DBNull.Value Then
                    Me.m_sSQLType = SqlTypes.SqlString.Null
                Else
                    Me.m_sSQLType = CType(myReturningDataTable.Rows(0).Item("SQLType"), String)
                End If
                If myReturningDataTable.Rows(0).Item("Beschreibung") Is DBNull.Value Then
                    Me.m_sBeschreibung = SqlTypes.SqlString.Null
                Else
                    Me.m_sBeschreibung = CType(myReturningDataTable.Rows(0).Item("Beschreibung"), String)
                End If
                If myReturningDataTable.Rows(0).Item("Connectionstring_Subreport") Is DBNull.Value Then
                    Me.m_sConnectionstring_Subreport = SqlTypes.SqlString.Null
                Else
                    ' Last column mapped. A column added to the table needs its own branch here,
                    ' and a parameter in Insert and Update, to round-trip.
                    Me.m_sConnectionstring_Subreport = CType(myReturningDataTable.Rows(0).Item("Connectionstring_Subreport"), String)
                End If
            End If

            ' The same table is returned whether or not it has rows, so callers tell a miss from a
            ' hit by Rows.Count.
            Return myReturningDataTable
        Catch ex As Exception
            Throw New Exception("clsAuswertung::SelectOne::Error occured.", ex)
        Finally
            'close connection only if this function, not another function earlier in the stack, has opened the connection
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
            ' Disposing the adapter and command here does not close a shared connection; only the
            ' Finally check above does that.
            myDataAdapter.Dispose()
        End Try
    End Function
#End Region

#Region "SelectAll"
    ''' <summary>
    ''' Returns every row from pr_Auswertung_SelectAll as a new DataTable. It leaves every field
    ''' except m_iErrorCode unchanged, so the object's current row is not affected by listing.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim myCommand As New SqlClient.SqlCommand

        'Set stored proc to execute
        myCommand.CommandText = "dbo.[pr_Auswertung_SelectAll]"
        myCommand.CommandType = CommandType.StoredProcedure
        'Return a datatable in which the table created by the stored proc will be inserted
        Dim myReturningDataTable As New DataTable("Auswertung")
        'Create adapter used to fill return datatable
        Dim myDataAdapter As New SqlClient.SqlDataAdapter(myCommand)
        'Set connection to sqlserver
        myCommand.Connection = Me.m_scoMainConnection

        Try

            'Set parameters of stored proc
            myCommand.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))


            'open connection if not already opened by transaction
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                ' Check if the command should participate in a pending transaction
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' Enlisting lets the listing read rows written earlier in the same uncommitted
                    ' transaction.
                    myCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            'execute command and fill datatable
            myDataAdapter.Fill(myReturningDataTable)

            'get back values of output parameteres
            Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(CType(myCommand.Parameters.Item("@iErrorCode").Value, SqlTypes.SqlInt32), Integer))

            'check if an error occured during execution of stored procedure, if yes then raise error
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' As in SelectOne, the rows already filled are discarded when the code is
                ' non-zero.
                Throw New Exception("Stored Procedure 'pr_Auswertung_SelectAll' reported the ErrorCode: " & Me.m_iErrorCode.ToString())
            End If

            ' The table is returned even when empty.
            Return myReturningDataTable
        Catch ex As Exception
            Throw New Exception("clsAuswertung::SelectAll::Error occured.", ex)
        Finally
            'close connection only if this function, not another function earlier in the stack, has opened the connection
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            myCommand.Dispose()
            myDataAdapter.Dispose()
        End Try
    End Function
#End Region
#End Region

#Region "Properties"
    ''' <summary>
    ''' The only setter that validates. Null is rejected with ArgumentOutOfRangeException, so the
    ''' key can be Null only if it was never assigned.
    ''' </summary>
    Public Property iAuswertungNr() As SqlTypes.SqlInt32
        Get
            Return Me.m_iAuswertungNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iAuswertungNr", "iAuswertungNr can't be NULL")
            Else
                Me.m_iAuswertungNr = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This and the remaining setters accept any value, Null included, and check no length.
    ''' Overlong strings are cut only when sent, for example beyond 50 characters for sBezeichnung
    ''' or sSQLType.
    ''' </summary>
    Public Property sBezeichnung() As SqlTypes.SqlString
        Get
            Return Me.m_sBezeichnung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            Me.m_sBezeichnung = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting Null sends a database null, distinct from False.
    ''' </summary>
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return Me.m_bAktiv
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            Me.m_bAktiv = Value
        End Set
    End Property
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return Me.m_daErstellt_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            Me.m_daErstellt_am = Value
        End Set
    End Property
    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return Me.m_daMutiert_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            Me.m_daMutiert_am = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given; nothing here fills it automatically when Insert or Update runs.
    ''' </summary>
    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return Me.m_iMutierer
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            Me.m_iMutierer = Value
        End Set
    End Property
    Public Property bReport() As SqlTypes.SqlBoolean
        Get
            Return Me.m_bReport
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            Me.m_bReport = Value
        End Set
    End Property
    Public Property sFilename() As SqlTypes.SqlString
        Get
            Return Me.m_sFilename
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            Me.m_sFilename = Value
        End Set
    End Property
    Public Property bExcel_Report() As SqlTypes.SqlBoolean
        Get
            Return Me.m_bExcel_Report
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            Me.m_bExcel_Report = Value
        End Set
    End Property
    ''' <summary>
    ''' Held as plain text for the database; no method in this class runs it.
    ''' </summary>
    Public Property sSQL() As SqlTypes.SqlString
        Get
            Return Me.m_sSQL
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            Me.m_sSQL = Value
        End Set
    End Property
    Public Property sSQLType() As SqlTypes.SqlString
        Get
            Return Me.m_sSQLType
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            Me.m_sSQLType = Value
        End Set
    End Property
    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return Me.m_sBeschreibung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            Me.m_sBeschreibung = Value
        End Set
    End Property
    ''' <summary>
    ''' Passed through to the database as stored text only; no method here connects with it.
    ''' </summary>
    Public Property sConnectionstring_Subreport() As SqlTypes.SqlString
        Get
            Return Me.m_sConnectionstring_Subreport
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            Me.m_sConnectionstring_Subreport = Value
        End Set
    End Property
#End Region

End Class
End Namespace
