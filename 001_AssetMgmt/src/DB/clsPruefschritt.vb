' Maps one row of the Pruefschritt table to an object whose private fields hold the column values.
' Insert, Update, Delete and SelectOne pass these fields to, or fill them from, the stored
' procedures named pr_Pruefschritt_*, while SelectAll returns all rows as a table. Each method
' builds its own SqlCommand on the connection inherited from clsDBInteractionBase. It opens and
' closes that connection itself only when the base marks it as created locally, and otherwise
' joins the provider's pending transaction. The key field m_iPruefschrittNr ties the calls
' together: Insert fills it, and SelectOne, Update and Delete all use it to pick their row.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports AssetMgmt.DB

Namespace db
''' <summary>
''' Callers set the properties first and then call one of the data methods. Each method raises a
''' wrapped exception rather than returning False, so a True result is the only non-exceptional
''' outcome of Insert, Update and Delete.
''' </summary>
Public Class clsPruefschritt
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' Every column is held as a System.Data.SqlTypes value so it can carry SQL NULL. SelectOne
    ''' stores the type's Null when a column is DBNull, and the parameters send such a Null back to
    ''' the database as NULL.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_bDurchfuehrung_ISI As SqlBoolean
    Private m_daTermin As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_daZugewiesen As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iPruefplanNr As SqlInt32
    Private m_iMutierer As SqlInt32
    ''' <summary>
    ''' Primary key of the row. Insert writes it from the output parameter and SelectOne writes it
    ''' from the result. Update, Delete and SelectOne send it as input to pick their row.
    ''' </summary>
    Private m_iPruefschrittNr As SqlInt32
    Private m_iAssessmenttyp As SqlInt32
    Private m_iAktueller_Verantwortlicher As SqlInt32
    Private m_iVeramtwortungISINr As SqlInt32
    Private m_iStatusnr As SqlInt32
    Private m_iVerantwortlichNr As SqlInt32

    ''' <summary>
    ''' Sends all column fields except the key as inputs and gets the new key and an error code back
    ''' as outputs. It returns True when the code equals zero and otherwise throws.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim scmInsertCommand As New SqlCommand
        scmInsertCommand.CommandText = "dbo.[pr_Pruefschritt_Insert]"
        scmInsertCommand.CommandType = CommandType.StoredProcedure
        scmInsertCommand.Connection = Me.m_scoMainConnection

        Try
            ' The SqlParameter arguments are: name, type, size in bytes, direction, nullable flag,
            ' precision, scale, source column, row version and value. Int parameters pass
            ' precision 10, while date and bit parameters pass 0.
            scmInsertCommand.Parameters.Add(New SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iPruefplanNr))
            scmInsertCommand.Parameters.Add(New SqlParameter("@iStatusnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iStatusnr))
            scmInsertCommand.Parameters.Add(New SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iVerantwortlichNr))
            scmInsertCommand.Parameters.Add(New SqlParameter("@iAktueller_Verantwortlicher", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAktueller_Verantwortlicher))
            scmInsertCommand.Parameters.Add(New SqlParameter("@iVeramtwortungISINr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iVeramtwortungISINr))
            scmInsertCommand.Parameters.Add(New SqlParameter("@daTermin", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daTermin))
            scmInsertCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bAktiv))
            scmInsertCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daErstellt_am))
            scmInsertCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daMutiert_am))
            scmInsertCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMutierer))
            scmInsertCommand.Parameters.Add(New SqlParameter("@daZugewiesen", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daZugewiesen))
            scmInsertCommand.Parameters.Add(New SqlParameter("@iAssessmenttyp", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAssessmenttyp))
            scmInsertCommand.Parameters.Add(New SqlParameter("@bDurchfuehrung_ISI", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bDurchfuehrung_ISI))

            ' Declared as Output, so the field's current value is not sent. The procedure assigns
            ' the new number, which is read back after execution.
            scmInsertCommand.Parameters.Add(New SqlParameter("@iPruefschrittNr", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iPruefschrittNr))
            ' Every procedure in this class reports its result through this output, which is
            ' checked after the call instead of relying on a return value.
            scmInsertCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))
            ' A locally created connection is opened here and closed again in Finally. A
            ' connection from the provider is not opened here. If that provider has a transaction
            ' pending, the command is attached to it, because SqlClient refuses to run a command
            ' on a connection with an open local transaction unless the command carries that
            ' transaction.
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            ElseIf Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                scmInsertCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The row count goes to the base field m_iRowsAffected, which each call overwrites, so
            ' it reflects only the latest command.
            Me.m_iRowsAffected = scmInsertCommand.ExecuteNonQuery
            ' Storing the new key in m_iPruefschrittNr lets Update, Delete
            ' and SelectOne work on the new row right after Insert.
            Me.m_iPruefschrittNr = CType(scmInsertCommand.Parameters("@iPruefschrittNr").Value, SqlInt32)
            ' The output is unboxed as SqlInt32 and converted to Integer before being stored. If
            ' the procedure left it NULL, that conversion throws, and the catch below wraps the
            ' error.
            Me.m_iErrorCode = CType(CType(scmInsertCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

            ' A code other than zero becomes an exception that names the procedure. For example, a
            ' returned 5 gives a message ending in "reported the ErrorCode: 5".
            If Not Me.m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_Pruefschritt_Insert' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            Else
                ' Reached only when the code equals zero. The new key has already been stored at
                ' this point.
                Return True
            End If
        Catch exp As System.Exception
            ' Every failure, including the error-code exception thrown just above, is thrown again
            ' wrapped with the class and method name. The original exception stays available as
            ' InnerException.
            Throw New System.Exception("clsPruefschritt::Insert::Error occured.", exp)
        Finally
            ' Runs on success and on failure, so a locally created connection is closed even after
            ' an exception. A provider's connection is left open for its owner.
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            ' The command is disposed after each call because each method builds a new one every
            ' time.
            scmInsertCommand.Dispose()
        End Try
    End Function

    Public Overrides Function Update() As Boolean
        Dim scmUpdateCommand As New SqlCommand
        scmUpdateCommand.CommandText = "dbo.[pr_Pruefschritt_Update]"
        scmUpdateCommand.CommandType = CommandType.StoredProcedure
        scmUpdateCommand.Connection = Me.m_scoMainConnection

        Try
            ' Nullable flag is False here, which matches the property setter refusing a Null key.
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iPruefschrittNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iPruefschrittNr))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iPruefplanNr))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iStatusnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iStatusnr))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iVerantwortlichNr))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iAktueller_Verantwortlicher", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAktueller_Verantwortlicher))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iVeramtwortungISINr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iVeramtwortungISINr))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@daTermin", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daTermin))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bAktiv))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daErstellt_am))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daMutiert_am))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMutierer))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@daZugewiesen", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daZugewiesen))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@iAssessmenttyp", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iAssessmenttyp))
            scmUpdateCommand.Parameters.Add(New SqlParameter("@bDurchfuehrung_ISI", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bDurchfuehrung_ISI))

            scmUpdateCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            ElseIf Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                ' The same transaction rule as in Insert applies, so an update made inside a
                ' provider's transaction is committed or rolled back together with it.
                scmUpdateCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

            Me.m_iRowsAffected = scmUpdateCommand.ExecuteNonQuery
            ' Read after ExecuteNonQuery returns, when output parameter values are available.
            Me.m_iErrorCode = CType(CType(scmUpdateCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)
            If Not Me.m_iErrorCode.Equals(New SqlInt32(0)) Then
                ' The thrown message names the update procedure so it can be told apart from the
                ' other procedures once wrapped.
                Throw New System.Exception("Stored Procedure 'pr_Pruefschritt_Update' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            Else
                Return True
            End If
        Catch exp As System.Exception
            Throw New System.Exception("clsPruefschritt::Update::Error occured.", exp)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            scmUpdateCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sends only the key and the error code parameter. After a successful delete, the object's
    ''' fields still hold the old values, so calling Insert again would write them as a new row with
    ''' a new key.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim scmDeleteCommand As New SqlCommand
        scmDeleteCommand.CommandText = "dbo.[pr_Pruefschritt_Delete]"
        scmDeleteCommand.CommandType = CommandType.StoredProcedure
        scmDeleteCommand.Connection = Me.m_scoMainConnection

        Try
            ' The key is the only input, so m_iPruefschrittNr must be set, either through the
            ' property, by Insert or by SelectOne, before Delete is called.
            scmDeleteCommand.Parameters.Add(New SqlParameter("@iPruefschrittNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iPruefschrittNr))
            scmDeleteCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            ElseIf Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                scmDeleteCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The row count is kept for callers, but a zero count does not by itself cause an
            ' exception here; only the error code does.
            Me.m_iRowsAffected = scmDeleteCommand.ExecuteNonQuery
            Me.m_iErrorCode = CType(CType(scmDeleteCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)
            If Not Me.m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_Pruefschritt_Delete' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            Else
                Return True
            End If
        Catch exp As System.Exception
            Throw New System.Exception("clsPruefschritt::Delete::Error occured.", exp)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            scmDeleteCommand.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Runs the procedure through a SqlDataAdapter, checks the error code, then copies the first
    ''' row back into the fields. If no row comes back, the fields keep their earlier values and an
    ''' empty table is returned.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim scmSelectCommand As New SqlCommand
        scmSelectCommand.CommandText = "dbo.[pr_Pruefschritt_SelectOne]"
        scmSelectCommand.CommandType = CommandType.StoredProcedure
        Dim dstSelectDataSet As New DataTable("Pruefschritt")
        ' The adapter keeps a reference to this command, so assigning the connection and
        ' parameters afterwards still applies to the Fill below.
        Dim sdaSelect As New SqlDataAdapter(scmSelectCommand)
        scmSelectCommand.Connection = Me.m_scoMainConnection

        Try
            scmSelectCommand.Parameters.Add(New SqlParameter("@iPruefschrittNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iPruefschrittNr))
            scmSelectCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            ElseIf Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                scmSelectCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' If the connection is already open, Fill leaves it open and the Finally block closes
            ' it. If it is closed, Fill opens it and closes it again itself.
            sdaSelect.Fill(dstSelectDataSet)
            ' Output parameters are filled only once the result reader is closed, so @iErrorCode
            ' is read after Fill and not before.
            Me.m_iErrorCode = CType(CType(scmSelectCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

            ' The error code is checked before any row is copied, so a failed procedure leaves the
            ' fields unchanged.
            If Not Me.m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_Pruefschritt_SelectOne' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If
            ' Only row 0 is used. Its PruefschrittNr is converted without a DBNull check, so the
            ' result must contain that column with a value.
            If dstSelectDataSet.Rows.Count > 0 Then
                Me.m_iPruefschrittNr = CType(dstSelectDataSet.Rows(0).Item("PruefschrittNr"), Integer)
                ' Each nullable column maps DBNull to the field type's Null. Otherwise it converts
                ' through the matching CLR type, which then widens to the SqlTypes field.
                If dstSelectDataSet.Rows(0).Item("PruefplanNr") Is DBNull.Value Then
                    Me.m_iPruefplanNr = SqlInt32.Null
                Else
                    Me.m_iPruefplanNr = CType(dstSelectDataSet.Rows(0).Item("PruefplanNr"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("Statusnr") Is DBNull.Value Then
                    Me.m_iStatusnr = SqlInt32.Null
                Else
                    Me.m_iStatusnr = CType(dstSelectDataSet.Rows(0).Item("Statusnr"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("VerantwortlichNr") Is DBNull.Value Then
                    Me.m_iVerantwortlichNr = SqlInt32.Null
                Else
                    Me.m_iVerantwortlichNr = CType(dstSelectDataSet.Rows(0).Item("VerantwortlichNr"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("Aktueller_Verantwortlicher") Is DBNull.Value Then
                    Me.m_iAktueller_Verantwortlicher = SqlInt32.Null
                Else
                    Me.m_iAktueller_Verantwortlicher = CType(dstSelectDataSet.Rows(0).Item("Aktueller_Verantwortlicher"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("VeramtwortungISINr") Is DBNull.Value Then
                    Me.m_iVeramtwortungISINr = SqlInt32.Null
                Else
                    Me.m_iVeramtwortungISINr = CType(dstSelectDataSet.Rows(0).Item("VeramtwortungISINr"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("Termin") Is DBNull.Value Then
                    Me.m_daTermin = SqlDateTime.Null
                Else
                    ' Date columns go through Date before widening to SqlDateTime. For example, a
                    ' Termin of DBNull gives SqlDateTime.Null, and any stored date is copied as
                    ' is.
                    Me.m_daTermin = CType(dstSelectDataSet.Rows(0).Item("Termin"), Date)
                End If
                If dstSelectDataSet.Rows(0).Item("Aktiv") Is DBNull.Value Then
                    Me.m_bAktiv = SqlBoolean.Null
                Else
                    ' An Aktiv column of True gives SqlBoolean.True, and DBNull gives
                    ' SqlBoolean.Null, which is a third state that neither IsTrue nor IsFalse
                    ' reports.
                    Me.m_bAktiv = CType(dstSelectDataSet.Rows(0).Item("Aktiv"), Boolean)
                End If
                If dstSelectDataSet.Rows(0).Item("Erstellt_am") Is DBNull.Value Then
                    Me.m_daErstellt_am = SqlDateTime.Null
                Else
                    Me.m_daErstellt_am = CType(dstSelectDataSet.Rows(0).Item("Erstellt_am"), Date)
                End If
                If dstSelectDataSet.Rows(0).Item("Mutiert_am") Is DBNull.Value Then
                    Me.m_daMutiert_am = SqlDateTime.Null
                Else
                    Me.m_daMutiert_am = CType(dstSelectDataSet.Rows(0).Item("Mutiert_am"), Date)
                End If
                If dstSelectDataSet.Rows(0).Item("Mutierer") Is DBNull.Value Then
                    Me.m_iMutierer = SqlInt32.Null
                Else
                    Me.m_iMutierer = CType(dstSelectDataSet.Rows(0).Item("Mutierer"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("Zugewiesen") Is DBNull.Value Then
                    Me.m_daZugewiesen = SqlDateTime.Null
                Else
                    Me.m_daZugewiesen = CType(dstSelectDataSet.Rows(0).Item("Zugewiesen"), Date)
                End If
                If dstSelectDataSet.Rows(0).Item("Assessmenttyp") Is DBNull.Value Then
                    Me.m_iAssessmenttyp = SqlInt32.Null
                Else
                    Me.m_iAssessmenttyp = CType(dstSelectDataSet.Rows(0).Item("Assessmenttyp"), Integer)
                End If
                If dstSelectDataSet.Rows(0).Item("Durchfuehrung_ISI") Is DBNull.Value Then
                    Me.m_bDurchfuehrung_ISI = SqlBoolean.Null
                Else
                    ' This is the last column copied. Any column added to the procedure's result
                    ' has to be mapped here and in the Insert and Update parameters as well.
                    Me.m_bDurchfuehrung_ISI = CType(dstSelectDataSet.Rows(0).Item("Durchfuehrung_ISI"), Boolean)
                End If

            End If
            ' The table is returned as well as copied into the fields, so callers can bind it
            ' directly or inspect other columns.
            Return dstSelectDataSet
        Catch exp As Exception
            Throw New System.Exception("clsPruefschritt::SelectOne::Error occured.", exp)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            scmSelectCommand.Dispose()
            ' The adapter is disposed together with the command because both are created anew on
            ' each call.
            sdaSelect.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows the procedure yields in a new table named Pruefschritt. Apart from
    ''' m_iErrorCode, it leaves the column fields untouched.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim scmSelectCommand As New SqlCommand
        scmSelectCommand.CommandText = "dbo.[pr_Pruefschritt_SelectAll]"
        scmSelectCommand.CommandType = CommandType.StoredProcedure
        Dim dstSelectDataSet As New DataTable("Pruefschritt")
        Dim sdaSelect As New SqlDataAdapter(scmSelectCommand)
        scmSelectCommand.Connection = Me.m_scoMainConnection

        Try
            ' The only parameter is the error code output, so this method takes no filter from the
            ' object's fields.
            scmSelectCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Open()
            ElseIf Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                scmSelectCommand.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' Fill adds the columns the procedure returns to the empty table, so the schema
            ' follows the procedure rather than this class.
            sdaSelect.Fill(dstSelectDataSet)
            Me.m_iErrorCode = CType(CType(scmSelectCommand.Parameters("@iErrorCode").Value, SqlInt32), Integer)

            If Not Me.m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_Pruefschritt_SelectAll' reported the ErrorCode: " & Me.m_iErrorCode.ToString)
            End If

            ' The table is returned only after the error code has been checked, so a failed call
            ' never hands back a partly filled result.
            Return dstSelectDataSet
        Catch exp As Exception
            Throw New System.Exception("clsPruefschritt::SelectAll::Error occured.", exp)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                Me.m_scoMainConnection.Close()
            End If
            scmSelectCommand.Dispose()
            sdaSelect.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' This is the only property that validates its value. A Null key is refused because Update,
    ''' Delete and SelectOne send the key as a non-nullable input.
    ''' </summary>
    Public Property iPruefschrittNr As SqlInt32
        Get
            Return m_iPruefschrittNr
        End Get
        Set(value As SqlInt32)
            If value.IsNull Then
                Throw New ArgumentOutOfRangeException("iPruefschrittNr", "iPruefschrittNr can't be NULL")
            End If
            m_iPruefschrittNr = value
        End Set
    End Property

    ''' <summary>
    ''' The remaining properties pass values straight through without checks. A Null value set here
    ''' reaches the database as NULL on the next Insert or Update.
    ''' </summary>
    Public Property iPruefplanNr As SqlInt32
        Get
            Return m_iPruefplanNr
        End Get
        Set(value As SqlInt32)
            m_iPruefplanNr = value
        End Set
    End Property

    Public Property iStatusnr As SqlInt32
        Get
            Return m_iStatusnr
        End Get
        Set(value As SqlInt32)
            m_iStatusnr = value
        End Set
    End Property

    Public Property iVerantwortlichNr As SqlInt32
        Get
            Return m_iVerantwortlichNr
        End Get
        Set(value As SqlInt32)
            m_iVerantwortlichNr = value
        End Set
    End Property

    Public Property iAktueller_Verantwortlicher As SqlInt32
        Get
            Return m_iAktueller_Verantwortlicher
        End Get
        Set(value As SqlInt32)
            m_iAktueller_Verantwortlicher = value
        End Set
    End Property

    Public Property iVeramtwortungISINr As SqlInt32
        Get
            Return m_iVeramtwortungISINr
        End Get
        Set(value As SqlInt32)
            m_iVeramtwortungISINr = value
        End Set
    End Property

    ''' <summary>
    ''' The date properties accept any SqlDateTime, and SqlDateTime itself refuses dates outside SQL
    ''' Server's datetime range when the value is built.
    ''' </summary>
    Public Property daTermin As SqlDateTime
        Get
            Return m_daTermin
        End Get
        Set(value As SqlDateTime)
            m_daTermin = value
        End Set
    End Property

    ''' <summary>
    ''' Setting SqlBoolean.Null here sends NULL for the bit column rather than False.
    ''' </summary>
    Public Property bAktiv As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(value As SqlBoolean)
            m_bAktiv = value
        End Set
    End Property

    Public Property daErstellt_am As SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(value As SqlDateTime)
            m_daErstellt_am = value
        End Set
    End Property

    Public Property daMutiert_am As SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(value As SqlDateTime)
            m_daMutiert_am = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other fields, this one is written to the database only by Insert or Update. Setting
    ''' it alone changes nothing stored.
    ''' </summary>
    Public Property iMutierer As SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(value As SqlInt32)
            m_iMutierer = value
        End Set
    End Property

    Public Property daZugewiesen As SqlDateTime
        Get
            Return m_daZugewiesen
        End Get
        Set(value As SqlDateTime)
            m_daZugewiesen = value
        End Set
    End Property

    Public Property iAssessmenttyp As SqlInt32
        Get
            Return m_iAssessmenttyp
        End Get
        Set(value As SqlInt32)
            m_iAssessmenttyp = value
        End Set
    End Property
    ''' <summary>
    ''' This is the last column property. SelectOne overwrites this value whenever a row is found,
    ''' so any value set before that call is lost.
    ''' </summary>
    Public Property bDurchfuehrung_ISI As SqlBoolean
        Get
            Return m_bDurchfuehrung_ISI
        End Get
        Set(value As SqlBoolean)
            m_bDurchfuehrung_ISI = value
        End Set
    End Property

End Class
End Namespace
