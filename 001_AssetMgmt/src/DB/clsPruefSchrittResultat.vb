' Maps one PruefSchrittResultat row onto five SQL Server stored procedures
' (dbo.pr_PruefSchrittResultat_Insert, _Update, _Delete, _SelectOne and _SelectAll) through the
' CRUD overrides of clsDBInteractionBase. Callers set the private SqlTypes fields through the
' properties and then call Insert or Update. Delete and SelectOne use only the key field;
' SelectOne also copies the returned row back into the fields, while SelectAll returns every row
' and leaves the fields alone. Each method builds a command on the inherited m_scoMainConnection
' with an output @iErrorCode, opens the connection itself only when the base class created it
' locally, and otherwise joins the provider's pending transaction. After execution it throws if
' the error code is non-zero, and in every case it closes the local connection and disposes the
' command.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
' -------------------------------------------------------
' Class		: clsPruefSchrittResultat
' -------------------------------------------------------
' Purpose	: Executes specified stored procedure on MS SQL-Server
' 				and stores result set in Microsoft Windows(R) DataTable
' -------------------------------------------------------
Namespace DB
''' <summary>
''' Declares no connection or error state of its own: m_scoMainConnection,
''' m_cpMainConnectionProvider, m_iErrorCode and m_iRowsAffected all come from clsDBInteractionBase
''' and are shared by every method here.
''' </summary>
Public Class clsPruefSchrittResultat
    Inherits clsDBInteractionBase

#Region "member/properties"

    ''' <summary>
    ''' Each column is held as a System.Data.SqlTypes value, so a database NULL is kept as the
    ''' type's Null instance rather than Nothing, and it reaches the parameters unchanged.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daMutiert_am As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_iFindings_mittel As SqlInt32
    Private m_iAnzahl_Pruefungen As SqlInt32
    Private m_iFindings_hoch As SqlInt32
    Private m_iFinding_kein As SqlInt32
    Private m_iFindings_niedrig As SqlInt32
    Private m_iMutierer As SqlInt32
    Private m_iPruefschrittNr As SqlInt32
    Private m_iPruefschrittResultatStatusNr As SqlInt32
    ''' <summary>
    ''' This key is the only field that Delete, SelectOne and the key parameter of Insert/Update
    ''' depend on; only its property setter rejects Null, so it must be assigned before any of those
    ''' calls that expect a real row.
    ''' </summary>
    Private m_iPruefSchrittResultatNr As SqlInt32
    ''' <summary>
    ''' Sent as VarChar with a parameter size of 1024, against 4096 for m_sBeschreibung; ADO.NET
    ''' cuts longer input strings to the parameter size before sending.
    ''' </summary>
    Private m_sKurzbeschreibung As SqlString
    Private m_sBeschreibung As SqlString
#End Region

#Region "public methods"

    ''' <summary>
    ''' Standard constructor
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Sub New()
        ' All connection setup happens in the base constructor; this class adds no initialisation,
        ' so every field starts as its SqlTypes default until set.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Executes stored procedure "pr_PruefSchrittResultat_Insert"
    ''' </summary>
    ''' <remarks>
    ''' The stored procedure is executed on the application level transaction
    ''' if any or on a default conncetion otherwise. This can be controlled 
    ''' in base class.
    ''' Execution result is stored in <see cref="clsDBInteractionBase.m_iErrorCode">m_iErrorCode</see>
    ''' member.
    ''' Rows affected by statement execution is retrieved into <see cref="clsDBInteractionBase.m_iRowsAffected">m_iRowsAffected</see>
    ''' member.
    ''' </remarks>
    Public Overrides Function Insert() As Boolean
        ' A new command is built for each call and disposed in Finally, so no parameter state
        ' carries over between calls.
        Dim objCommand As SqlCommand = New SqlCommand

        'Input and Output Parameters
        objCommand.CommandText = "dbo.[pr_PruefSchrittResultat_Insert]"
        objCommand.CommandType = CommandType.StoredProcedure

        ' The connection is attached before the Try, so the Finally block can close it if it was
        ' opened locally.
        objCommand.Connection = m_scoMainConnection
        Try

            ' The arguments are size, direction, nullability, precision 10, scale 0, no source
            ' column, DataRowVersion.Proposed and the field value; False here marks the key as the
            ' one non-nullable input, matching its property setter.
            objCommand.Parameters.Add(New SqlParameter("@iPruefSchrittResultatNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefSchrittResultatNr)) 'NOT NULL
            ' Each remaining nullable field goes out as-is, so a field still at Null is sent to
            ' the procedure as SQL NULL.
            objCommand.Parameters.Add(New SqlParameter("@iPruefschrittNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittNr))
            objCommand.Parameters.Add(New SqlParameter("@iPruefschrittResultatStatusNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittResultatStatusNr))
            ' Size 1024 limits how many characters of m_sKurzbeschreibung are transmitted;
            ' precision and scale are 0 because they only matter for numeric types.
            objCommand.Parameters.Add(New SqlParameter("@sKurzbeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKurzbeschreibung))
            objCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            ' Bit with size 1 carries m_bAktiv; a Null SqlBoolean arrives as NULL rather than
            ' False.
            objCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            ' Both timestamps are sent as DateTime with size 8, the storage size of SQL Server
            ' datetime.
            objCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            objCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            objCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            objCommand.Parameters.Add(New SqlParameter("@iAnzahl_Pruefungen", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAnzahl_Pruefungen))
            objCommand.Parameters.Add(New SqlParameter("@iFindings_niedrig", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFindings_niedrig))
            objCommand.Parameters.Add(New SqlParameter("@iFindings_mittel", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFindings_mittel))
            objCommand.Parameters.Add(New SqlParameter("@iFindings_hoch", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFindings_hoch))
            objCommand.Parameters.Add(New SqlParameter("@iFinding_kein", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFinding_kein))
            'Error Code
            objCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection is opened here and closed in Finally. A provider-owned
            ' connection is expected to be open already, and SqlClient refuses to run a command on
            ' a connection with an open local transaction unless that transaction is set on the
            ' command.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' Without a pending transaction the command runs in autocommit mode on the shared
                ' connection.
                If m_cpMainConnectionProvider.bIsTransactionPending Then objCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' ExecuteNonQuery returns -1 when the procedure suppresses row counts, so
            ' m_iRowsAffected is not a reliable success signal; the error code below is.
            m_iRowsAffected = objCommand.ExecuteNonQuery()

            ' Output parameter values are only populated once execution has finished, which is why
            ' this read follows ExecuteNonQuery.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(objCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Check Stored Procedure Error Code
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' This throw is caught by the Catch below and wrapped again, so a caller sees
                ' "clsPruefSchrittResultat::Insert::Error occured." with this message as
                ' InnerException; for example, an error code of 3 yields an inner message ending
                ' "reported the ErrorCode: 3".
                Throw New Exception("Stored Procedure 'pr_PruefSchrittResultat_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                ' This is the only return, so Insert never returns False; every failure arrives as
                ' an exception.
                Return True
            End If
        Catch ex As Exception
            ' Every failure, whether a connection, SQL or error-code failure, is wrapped once with
            ' the class and method name, and the cause is kept as InnerException.
            Throw New Exception("clsPruefSchrittResultat::Insert::Error occured.", ex)
        Finally
            ' Finally runs after Return as well as after an exception, so a local connection is
            ' closed on both paths, while a provider-owned connection stays open for later calls
            ' in its transaction.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            ' Disposing the command does not touch the connection, which is owned by the base
            ' class or its provider.
            objCommand.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Executes stored procedure "pr_PruefSchrittResultat_Update"
    ''' </summary>
    ''' <remarks>
    ''' The stored procedure is executed on the application level transaction
    ''' if any or on a default conncetion otherwise. This can be controlled 
    ''' in base class.
    ''' Execution result is stored in <see cref="clsDBInteractionBase.m_iErrorCode">m_iErrorCode</see>
    ''' member.
    ''' Rows affected by statement execution is retrieved into <see cref="clsDBInteractionBase.m_iRowsAffected">m_iRowsAffected</see>
    ''' member.
    ''' </remarks>
    Public Overrides Function Update() As Boolean
        ' Update mirrors Insert step for step; only the procedure name and the method name in
        ' error messages differ.
        Dim objCommand As SqlCommand = New SqlCommand

        'Input and Output Parameters
        objCommand.CommandText = "dbo.[pr_PruefSchrittResultat_Update]"
        objCommand.CommandType = CommandType.StoredProcedure

        objCommand.Connection = m_scoMainConnection
        Try
            ' The full field set is sent with the same names, sizes and order as in Insert, so a
            ' column change has to be made in both methods and in SelectOne's mapping.
            objCommand.Parameters.Add(New SqlParameter("@iPruefSchrittResultatNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefSchrittResultatNr)) 'NOT NULL
            objCommand.Parameters.Add(New SqlParameter("@iPruefschrittNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittNr))
            objCommand.Parameters.Add(New SqlParameter("@iPruefschrittResultatStatusNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittResultatStatusNr))
            objCommand.Parameters.Add(New SqlParameter("@sKurzbeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKurzbeschreibung))
            objCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            objCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            objCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            objCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            objCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            objCommand.Parameters.Add(New SqlParameter("@iAnzahl_Pruefungen", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAnzahl_Pruefungen))
            objCommand.Parameters.Add(New SqlParameter("@iFindings_niedrig", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFindings_niedrig))
            objCommand.Parameters.Add(New SqlParameter("@iFindings_mittel", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFindings_mittel))
            objCommand.Parameters.Add(New SqlParameter("@iFindings_hoch", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFindings_hoch))
            objCommand.Parameters.Add(New SqlParameter("@iFinding_kein", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFinding_kein))

            'Error Code
            objCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))


            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' As in Insert, the transaction is attached only for a provider-owned connection
                ' with a pending transaction.
                If m_cpMainConnectionProvider.bIsTransactionPending Then objCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            m_iRowsAffected = objCommand.ExecuteNonQuery()

            ' A non-zero value here means the procedure reported a failure even though no SQL
            ' exception was raised.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(objCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Check Stored Procedure Error Code
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' Caught and rewrapped below, so the procedure's error code is reachable only
                ' through InnerException.Message.
                Throw New Exception("Stored Procedure 'pr_PruefSchrittResultat_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch ex As Exception
            ' The outer message names Update, which separates it from identical failures in
            ' Insert.
            Throw New Exception("clsPruefSchrittResultat::Update::Error occured.", ex)
        Finally
            ' Closing here keeps a locally opened connection from staying open after an error.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            objCommand.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Executes stored procedure "pr_PruefSchrittResultat_Delete"
    ''' </summary>
    ''' <remarks>
    ''' The stored procedure is executed on the application level transaction
    ''' if any or on a default conncetion otherwise. This can be controlled 
    ''' in base class.
    ''' Execution result is stored in <see cref="clsDBInteractionBase.m_iErrorCode">m_iErrorCode</see>
    ''' member.
    ''' Rows affected by statement execution is retrieved into <see cref="clsDBInteractionBase.m_iRowsAffected">m_iRowsAffected</see>
    ''' member.
    ''' </remarks>
    Public Overrides Function Delete() As Boolean
        ' Delete sends only the key and the output error code; no other field is read or changed.
        Dim objCommand As SqlCommand = New SqlCommand

        'Input and Output Parameters
        objCommand.CommandText = "dbo.[pr_PruefSchrittResultat_Delete]"
        objCommand.CommandType = CommandType.StoredProcedure

        objCommand.Connection = m_scoMainConnection
        Try
            ' If m_iPruefSchrittResultatNr was never set, its Null value is sent as the key,
            ' because the setter check only runs on assignment.
            objCommand.Parameters.Add(New SqlParameter("@iPruefSchrittResultatNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefSchrittResultatNr)) 'NOT NULL

            'Error Code
            objCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' The same connection rule applies as in Insert, so a delete inside a provider
                ' transaction is undone if that transaction is rolled back.
                If m_cpMainConnectionProvider.bIsTransactionPending Then objCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' m_iRowsAffected is kept for callers; a delete that matches no row still returns True
            ' here unless the procedure sets a non-zero error code.
            m_iRowsAffected = objCommand.ExecuteNonQuery()

            m_iErrorCode = New SqlTypes.SqlInt32(CType(objCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Check Stored Procedure Error Code
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' The error-code check is the only success test, so it decides whether Delete
                ' returns or throws.
                Throw New Exception("Stored Procedure 'pr_PruefSchrittResultat_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If
        Catch ex As Exception
            ' Wraps the procedure or connection error with the Delete method name.
            Throw New Exception("clsPruefSchrittResultat::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            objCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Executes Stored Procedure "pr_PruefSchrittResultat_SelectOne"
    ''' Fills Microsoft Windows(R) DataTable object with values
    ''' </summary>
    ''' <returns>Microsoft Windows(R) DataTable object</returns>
    ''' <remarks>
    ''' The stored procedure is executed on the application level transaction
    ''' if any or on a default conncetion otherwise. This can be controlled 
    ''' in base class.
    ''' Execution result is stored in <see cref="clsDBInteractionBase.m_iErrorCode">m_iErrorCode</see>
    ''' member.
    ''' Selected row is returned in Microsoft Windows(R) DataTable and in class member variables.
    ''' </remarks>
    Public Overrides Function SelectOne() As DataTable
        Dim objCommand As SqlCommand = New SqlCommand
        ' The table is named PruefSchrittResultat, and the column names from the procedure's
        ' result set are what the row mapping below looks up.
        Dim objDataTable As DataTable = New DataTable("PruefSchrittResultat")
        ' The adapter reuses objCommand as its SelectCommand, so the parameters and transaction
        ' set on the command below also apply to Fill.
        Dim objDataAdapter As SqlDataAdapter = New SqlDataAdapter(objCommand)
        'Set SP name
        objCommand.CommandText = "dbo.[pr_PruefSchrittResultat_SelectOne]"
        'Set command type
        objCommand.CommandType = CommandType.StoredProcedure

        objCommand.Connection = m_scoMainConnection
        Try
            ' Only the key is sent; it selects the row whose values are copied into this object's
            ' fields.
            objCommand.Parameters.Add(New SqlParameter("@iPruefSchrittResultatNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefSchrittResultatNr))
            'Error Code
            objCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' When a transaction is pending it must be attached before Fill, otherwise
                ' SqlClient rejects the command.
                If m_cpMainConnectionProvider.bIsTransactionPending Then objCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' Fill reads the whole result set and closes its reader, which makes the output
            ' @iErrorCode readable on the next line.
            objDataAdapter.Fill(objDataTable)

            ' Reading the error code before mapping ensures that no field is overwritten when the
            ' procedure reports a failure.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(objCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Check Stored Procedure Error Code
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                ' Throwing here skips the row mapping, so on failure the fields keep their earlier
                ' values.
                Throw New Exception("Stored Procedure 'pr_PruefSchrittResultat_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' With zero rows no field is touched and the empty table is still returned, so an
            ' unknown key is not an error; callers must check Rows.Count.
            If objDataTable.Rows.Count > 0 Then
                ' The key column is cast without a DBNull check, so a NULL key in the result would
                ' raise an InvalidCastException, which is wrapped by the Catch.
                m_iPruefSchrittResultatNr = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("PruefSchrittResultatNr"), Integer))
                ' Every nullable column follows the same pattern: DBNull becomes the SqlTypes Null
                ' and any other value is cast. For example, PruefschrittNr = 7 gives SqlInt32(7),
                ' and NULL gives SqlInt32.Null.
                If objDataTable.Rows(0)("PruefschrittNr") Is DBNull.Value Then
                    m_iPruefschrittNr = SqlTypes.SqlInt32.Null
                Else
                    m_iPruefschrittNr = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("PruefschrittNr"), Integer))
                End If
                If objDataTable.Rows(0)("PruefschrittResultatStatusNr") Is DBNull.Value Then
                    m_iPruefschrittResultatStatusNr = SqlTypes.SqlInt32.Null
                Else
                    m_iPruefschrittResultatStatusNr = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("PruefschrittResultatStatusNr"), Integer))
                End If
                If objDataTable.Rows(0)("Kurzbeschreibung") Is DBNull.Value Then
                    m_sKurzbeschreibung = SqlTypes.SqlString.Null
                Else
                    m_sKurzbeschreibung = New SqlTypes.SqlString(CType(objDataTable.Rows(0)("Kurzbeschreibung"), String))
                End If
                If objDataTable.Rows(0)("Beschreibung") Is DBNull.Value Then
                    m_sBeschreibung = SqlTypes.SqlString.Null
                Else
                    m_sBeschreibung = New SqlTypes.SqlString(CType(objDataTable.Rows(0)("Beschreibung"), String))
                End If
                If objDataTable.Rows(0)("Aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlTypes.SqlBoolean.Null
                Else
                    ' The bit column arrives as Boolean, so the cast keeps it as True or False,
                    ' and NULL stays distinct from False.
                    m_bAktiv = New SqlTypes.SqlBoolean(CType(objDataTable.Rows(0)("Aktiv"), Boolean))
                End If
                If objDataTable.Rows(0)("Erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlTypes.SqlDateTime.Null
                Else
                    ' The datetime column is cast to Date and wrapped in SqlDateTime, which
                    ' accepts only the SQL Server datetime range; the value came from such a
                    ' column, so it fits.
                    m_daErstellt_am = New SqlTypes.SqlDateTime(CType(objDataTable.Rows(0)("Erstellt_am"), Date))
                End If
                If objDataTable.Rows(0)("Mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlTypes.SqlDateTime(CType(objDataTable.Rows(0)("Mutiert_am"), Date))
                End If
                If objDataTable.Rows(0)("Mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("Mutierer"), Integer))
                End If
                If objDataTable.Rows(0)("Anzahl_Pruefungen") Is DBNull.Value Then
                    m_iAnzahl_Pruefungen = SqlTypes.SqlInt32.Null
                Else
                    m_iAnzahl_Pruefungen = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("Anzahl_Pruefungen"), Integer))
                End If
                If objDataTable.Rows(0)("Findings_niedrig") Is DBNull.Value Then
                    m_iFindings_niedrig = SqlTypes.SqlInt32.Null
                Else
                    m_iFindings_niedrig = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("Findings_niedrig"), Integer))
                End If
                If objDataTable.Rows(0)("Findings_mittel") Is DBNull.Value Then
                    m_iFindings_mittel = SqlTypes.SqlInt32.Null
                Else
                    m_iFindings_mittel = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("Findings_mittel"), Integer))
                End If
                If objDataTable.Rows(0)("Findings_hoch") Is DBNull.Value Then
                    m_iFindings_hoch = SqlTypes.SqlInt32.Null
                Else
                    m_iFindings_hoch = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("Findings_hoch"), Integer))
                End If
                If objDataTable.Rows(0)("Finding_kein") Is DBNull.Value Then
                    m_iFinding_kein = SqlTypes.SqlInt32.Null
                Else
                    m_iFinding_kein = New SqlTypes.SqlInt32(CType(objDataTable.Rows(0)("Finding_kein"), Integer))
                End If

            End If
            ' The table is returned whether it holds one row or none, and its first row matches
            ' the fields just set.
            Return objDataTable
        Catch ex As Exception
            Throw New Exception("clsPruefSchrittResultat::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            objCommand.Dispose()
            ' Disposing the adapter does not affect the returned DataTable, which is detached from
            ' the connection.
            objDataAdapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Executes Stored Procedure "pr_PruefSchrittResultat_SelectAll"
    ''' Fills Microsoft Windows(R) DataTable object with values
    ''' </summary>
    ''' <returns>Microsoft Windows(R) DataTable object</returns>
    ''' <remarks>
    ''' The stored procedure is executed on the application level transaction
    ''' if any or on a default conncetion otherwise. This can be controlled 
    ''' in base class.
    ''' Execution result is stored in <see cref="clsDBInteractionBase.m_iErrorCode">m_iErrorCode</see>
    ''' member.
    ''' Selected rows are returned in Microsoft Windows(R) DataTable.
    ''' </remarks>
    Public Overrides Function SelectAll() As DataTable
        Dim objCommand As SqlCommand = New SqlCommand
        ' SelectAll reuses SelectOne's table name but sends no input parameters and never writes
        ' to the fields.
        Dim objDataTable As DataTable = New DataTable("PruefSchrittResultat")
        Dim objDataAdapter As SqlDataAdapter = New SqlDataAdapter(objCommand)
        'Set SP name
        objCommand.CommandText = "dbo.[pr_PruefSchrittResultat_SelectAll]"
        'Set command type
        objCommand.CommandType = CommandType.StoredProcedure

        objCommand.Connection = m_scoMainConnection
        ' Only the output error code is added, so the procedure decides which rows are returned.
        Try
            'Error Code
            objCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then objCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' Fill runs inside the pending provider transaction when one exists, so rows changed
            ' earlier in that transaction are visible.
            objDataAdapter.Fill(objDataTable)

            ' As in SelectOne, the output value is only available after Fill has consumed the
            ' result set.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(objCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            'Check Stored Procedure Error Code
            If Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New Exception("Stored Procedure 'pr_PruefSchrittResultat_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                ' Returns the filled table on success, which may be empty; the rows are not mapped
                ' to fields.
                Return objDataTable
            End If
        Catch ex As Exception
            Throw New Exception("clsPruefSchrittResultat::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            objCommand.Dispose()
            objDataAdapter.Dispose()
        End Try
    End Function

#End Region

#Region "public properties"
    ''' <summary>
    ''' This is the only setter with a check, and it throws ArgumentOutOfRangeException on Null
    ''' because the key parameter is the one marked non-nullable in every procedure call.
    ''' </summary>
    Public Property iPruefSchrittResultatNr() As SqlTypes.SqlInt32
        Get
            Return m_iPruefSchrittResultatNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iPruefSchrittResultatNr", "iPruefSchrittResultatNr can't be NULL")
            Else
                m_iPruefSchrittResultatNr = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like every other property here, this one stores any value including Null; nullability is
    ''' then left to the stored procedures.
    ''' </summary>
    Public Property iPruefschrittNr() As SqlTypes.SqlInt32
        Get
            Return m_iPruefschrittNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iPruefschrittNr = Value
        End Set
    End Property


    Public Property iPruefschrittResultatStatusNr() As SqlTypes.SqlInt32
        Get
            Return m_iPruefschrittResultatStatusNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iPruefschrittResultatStatusNr = Value
        End Set
    End Property


    Public Property sKurzbeschreibung() As SqlTypes.SqlString
        Get
            Return m_sKurzbeschreibung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sKurzbeschreibung = Value
        End Set
    End Property


    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sBeschreibung = Value
        End Set
    End Property


    ''' <summary>
    ''' Null, True and False are three distinct states here, and Null is sent as NULL, not as False.
    ''' </summary>
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property

    ''' <summary>
    ''' SelectOne overwrites this value on read, so a locally set timestamp persists only through
    ''' Insert or Update.
    ''' </summary>
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            m_daErstellt_am = Value
        End Set
    End Property

    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property

    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iMutierer = Value
        End Set
    End Property

    Public Property iAnzahl_Pruefungen() As SqlTypes.SqlInt32
        Get
            Return m_iAnzahl_Pruefungen
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iAnzahl_Pruefungen = Value
        End Set
    End Property

    Public Property iFindings_niedrig() As SqlTypes.SqlInt32
        Get
            Return m_iFindings_niedrig
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iFindings_niedrig = Value
        End Set
    End Property

    Public Property iFindings_mittel() As SqlTypes.SqlInt32
        Get
            Return m_iFindings_mittel
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iFindings_mittel = Value
        End Set
    End Property

    Public Property iFindings_hoch() As SqlTypes.SqlInt32
        Get
            Return m_iFindings_hoch
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iFindings_hoch = Value
        End Set
    End Property

    ''' <summary>
    ''' Each setter only assigns the field, so nothing reaches the database until Insert or Update
    ''' runs.
    ''' </summary>
    Public Property iFinding_kein() As SqlTypes.SqlInt32
        Get
            Return m_iFinding_kein
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iFinding_kein = Value
        End Set
    End Property

#End Region

End Class
End Namespace
