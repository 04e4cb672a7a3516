' Maps one row of the Pruefplan table onto a class with one SqlTypes field per column, and runs
' five stored procedures against that row: insert, update, delete, select one and select all.
' Callers fill the fields through the properties and then call Insert, Update or Delete. They can
' also set iPruefplanNr and call SelectOne, which reloads every field from the first returned row,
' while SelectAll only returns a table. Each method uses the base class connection: it opens and
' closes that connection per call when it was created locally. Otherwise it uses the connection as
' is and enlists the command in the provider's pending transaction. Each procedure reports through
' an @iErrorCode output, and a nonzero code or any other failure surfaces as an Exception naming
' the class and method.
Namespace db
''' <summary>
''' Overrides Insert, Update, Delete, SelectOne and SelectAll of clsDBInteractionBase. Relies on the
''' base members m_scoMainConnection, m_bMainConnectionIsCreatedLocal, m_cpMainConnectionProvider,
''' m_iRowsAffected and m_iErrorCode, which these methods read or overwrite on every call.
''' </summary>
Public Class clsPruefplan
    Inherits AssetMgmt.DB.clsDBInteractionBase

#Region "Methods"
#Region "Insert"
    ''' <summary>
    ''' The "INSERT" statement of the table "Pruefplan"
    ''' </summary> 
    Public Overrides Function Insert() As Boolean
        ' A fresh command is built on every call and disposed in Finally, so no parameter state
        ' carries over between calls. The method returns True only after the procedure ran and its
        ' @iErrorCode came back as 0; every other outcome throws, so callers never receive False.
        Dim cmdToExecute As SqlClient.SqlCommand
        cmdToExecute = New SqlClient.SqlCommand

        ' With CommandType.StoredProcedure, SqlClient calls the procedure by this name and binds
        ' parameters by their @ names. The names added below must therefore match the procedure's
        ' declaration, while their order does not matter.
        cmdToExecute.CommandText = "dbo.[pr_Pruefplan_Insert]"

        ' Without this line the name above would be executed as SQL text instead of a procedure
        ' call.
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' Use base class' connection object
        cmdToExecute.Connection = MyBase.m_scoMainConnection

        ' Parameter setup sits inside Try, so a failure while building parameters is wrapped and
        ' reported the same way as a database failure, and Finally still disposes the command.
        Try
            'Add parameters

            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefplanNr))
            ' Size 255 matches the varchar(255) column. Each field is passed as its SqlTypes
            ' value, and a field holding Null reaches the procedure as SQL NULL rather than as an
            ' empty string.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPrioritaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPrioritaetNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iZeitpunktNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iZeitpunktNr))
            ' The two numbers after the IsNullable flag are precision and scale: 10 and 0 for Int
            ' parameters, 0 and 0 for the others. The source column and DataRowVersion.Proposed
            ' only matter when a data adapter updates rows, which none of these calls do.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstmals_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstmals_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sPruefgegenstand", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sPruefgegenstand))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sHilfsmittel", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sHilfsmittel))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sMassnahmen", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sMassnahmen))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sErgebnisse", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sErgebnisse))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortlichNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerantwortungISINr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungISINr))
            ' Bit parameters carry the SqlBoolean fields. For example, m_bAktiv set to
            ' SqlBoolean.True arrives as 1, and SqlBoolean.Null arrives as NULL.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iTerminierungID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iTerminierungID))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerantwortungPlanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungPlanNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bKein_Mailversand", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bKein_Mailversand))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bSelbstkontrolle", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bSelbstkontrolle))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAssessmentType", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAssessmentType))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bDurchfuehrung_ISI", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bDurchfuehrung_ISI))
            ' The only output parameter. The procedure is expected to write its result code here,
            ' and the method reads it back after execution to decide between success and an
            ' exception.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) ' Error Code, errors return 0 for success

            ' A connection created locally belongs to this object, so it is opened here and closed
            ' in Finally. A shared connection is not opened here and must already be open. When
            ' the provider has a transaction pending, SqlClient refuses to run a command on that
            ' connection unless the command carries the transaction, so it is attached first.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else : If m_cpMainConnectionProvider.bIsTransactionPending = True Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' The row count from the procedure is kept in m_iRowsAffected for callers. Output
            ' parameter values are only readable once execution has finished, which is why
            ' @iErrorCode is read after this line.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' Stores the code in the shared field before it is checked, so a caller can still read
            ' m_iErrorCode after catching the exception.
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            ' Example: if the procedure sets @iErrorCode to 5, this throws "Stored Procedure
            ' 'pr_Pruefplan_Insert' reported the ErrorCode: 5". Because the throw is inside Try,
            ' the Catch below wraps it, and the caller sees "clsPruefplan::Insert::Error occured."
            ' with this exception as InnerException.
            If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then Throw New Exception("Stored Procedure 'pr_Pruefplan_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            Return True
        Catch ex As Exception
            ' Every failure becomes a plain Exception carrying the method name: a SqlException, a
            ' cast failure or a nonzero code. The original is kept as InnerException, so its
            ' details stay reachable.
            Throw (New Exception("clsPruefplan::Insert::Error occured.", ex))
        Finally
            ' Runs on both success and failure. Only a locally created connection is closed; a
            ' shared connection stays open for the provider's other commands and its transaction.
            If m_bMainConnectionIsCreatedLocal = True Then m_scoMainConnection.Close()
            ' Disposing the command does not touch the connection, which is handled on the line
            ' above.
            cmdToExecute.Dispose()
        End Try
    End Function
#End Region ' Insert

#Region "Update"
    ''' <summary>
    ''' The "UPDATE" statement of the table "Pruefplan"
    ''' </summary> 
    Public Overrides Function Update() As Boolean
        ' Same flow as Insert, using pr_Pruefplan_Update and the identical parameter list.
        ' m_iPruefplanNr is the one parameter flagged as not nullable, so it should hold the key
        ' of the row to change, set either through iPruefplanNr or by an earlier SelectOne.
        Dim cmdToExecute As SqlClient.SqlCommand
        cmdToExecute = New SqlClient.SqlCommand

        ' The parameter list below must stay in step with this procedure's declaration, as in
        ' Insert.
        cmdToExecute.CommandText = "dbo.[pr_Pruefplan_Update]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' Use base class' connection object
        cmdToExecute.Connection = MyBase.m_scoMainConnection

        Try
            'Add parameters

            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefplanNr))
            ' As in Insert, every field is sent whether or not the caller changed it. Fields left
            ' at Null go to the procedure as NULL.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPrioritaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPrioritaetNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iZeitpunktNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iZeitpunktNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstmals_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstmals_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sPruefgegenstand", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sPruefgegenstand))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sHilfsmittel", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sHilfsmittel))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sMassnahmen", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sMassnahmen))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@sErgebnisse", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sErgebnisse))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortlichNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerantwortungISINr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungISINr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            ' Erstellt_am is passed on Update too, so whatever the field holds, including a value
            ' loaded by SelectOne, reaches the procedure.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            ' Nothing in this class sets Mutiert_am or Mutierer apart from SelectOne. A caller
            ' that wants them to change must assign them before calling Update.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iTerminierungID", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iTerminierungID))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iVerantwortungPlanNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungPlanNr))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bKein_Mailversand", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bKein_Mailversand))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bSelbstkontrolle", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bSelbstkontrolle))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iAssessmentType", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAssessmentType))
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@bDurchfuehrung_ISI", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bDurchfuehrung_ISI))
            ' Read back after execution, exactly as in Insert.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) ' Error Code, errors return 0 for success

            ' Same connection rule as Insert: open only a locally created connection, and
            ' otherwise join a pending transaction.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else : If m_cpMainConnectionProvider.bIsTransactionPending = True Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' The row count is stored but not checked. Success rests only on the error code below.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            ' A nonzero code throws here and is wrapped by the Catch with
            ' "clsPruefplan::Update::Error occured.".
            If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then Throw New Exception("Stored Procedure 'pr_Pruefplan_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            Return True
        Catch ex As Exception
            ' The caller sees this message, with the procedure's error or SqlException as
            ' InnerException.
            Throw (New Exception("clsPruefplan::Update::Error occured.", ex))
        Finally
            ' Keeps an outer transaction usable, because a shared connection is never closed here.
            If m_bMainConnectionIsCreatedLocal = True Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try
    End Function
#End Region ' Update

#Region "Delete"
    ''' <summary>
    ''' The "DELETE" statement of the table "Pruefplan"
    ''' </summary> 
    Public Overrides Function Delete() As Boolean
        ' Sends only the key and the error-code output. No field is cleared, so after a successful
        ' Delete the object still holds the old values and could be passed to Insert again.
        Dim cmdToExecute As SqlClient.SqlCommand
        cmdToExecute = New SqlClient.SqlCommand

        ' Only @iPruefplanNr identifies the row; every other field is ignored by this call.
        cmdToExecute.CommandText = "dbo.[pr_Pruefplan_Delete]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' Use base class' connection object
        cmdToExecute.Connection = MyBase.m_scoMainConnection

        Try
            'Add parameters

            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefplanNr))
            ' Same output contract as the other procedures: 0 means success.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) ' Error Code, errors return 0 for success

            ' Inside a pending provider transaction, the delete commits or rolls back with that
            ' transaction, not with this call.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else : If m_cpMainConnectionProvider.bIsTransactionPending = True Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' The return value depends only on @iErrorCode, not on this count. A caller that needs
            ' to know whether a row matched has to read m_iRowsAffected.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            ' Example: a code of 0 continues to Return True, while a code of 3 throws with "...
            ' pr_Pruefplan_Delete' reported the ErrorCode: 3".
            If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then Throw New Exception("Stored Procedure 'pr_Pruefplan_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            Return True
        Catch ex As Exception
            ' The wrapped message names Delete, so callers can tell which operation failed.
            Throw (New Exception("clsPruefplan::Delete::Error occured.", ex))
        Finally
            ' Same cleanup as Insert: close only what this object opened.
            If m_bMainConnectionIsCreatedLocal = True Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try
    End Function
#End Region ' Delete

#Region "SelectOne"
    ''' <summary>
    ''' The "SELECT" statement of the table "Pruefplan"
    ''' </summary> 
    Public Overrides Function SelectOne() As DataTable
        ' Sends m_iPruefplanNr and fills a table with the result. When a row comes back, every
        ' column field is overwritten from the first row. Both the table and the refreshed fields
        ' are available to the caller afterwards.
        Dim cmdToExecute As SqlClient.SqlCommand
        cmdToExecute = New SqlClient.SqlCommand

        ' The result set must contain every column name read below. A missing column makes the
        ' DataRow indexer throw, which surfaces as the wrapped SelectOne exception.
        cmdToExecute.CommandText = "dbo.[pr_Pruefplan_SelectOne]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' Fill adds columns named after the procedure's result set, and the mapping below looks
        ' them up by those names.
        Dim tblToReturn As New DataTable("Pruefplan")
        ' The adapter keeps a reference to this same command, so the connection, parameters and
        ' transaction assigned afterwards still apply when Fill runs.
        Dim adpFiller As New SqlClient.SqlDataAdapter(cmdToExecute)

        ' Use base class' connection object
        cmdToExecute.Connection = MyBase.m_scoMainConnection

        Try
            'Add parameters

            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iPruefplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefplanNr))
            ' Output parameters only get their values once Fill has finished reading the result,
            ' which is why the code is checked after Fill.
            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) ' Error Code, errors return 0 for success

            ' Same connection rule as the other methods, so SelectOne can run inside a caller's
            ' transaction and read rows written earlier in it.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else : If m_cpMainConnectionProvider.bIsTransactionPending = True Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' Loads all returned rows into tblToReturn, even though only the first row is mapped
            ' to fields.
            adpFiller.Fill(tblToReturn)
            ' Stored in the shared field before the check, as in Insert.
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            ' Throws before any field is touched, so on a nonzero code the object keeps its
            ' previous values.
            If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then Throw New Exception("Stored Procedure 'pr_Pruefplan_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)

            ' Zero rows leaves every field as it was and returns the empty table, so a missing key
            ' is not an error here. With more than one row, only Rows(0) is mapped.
            If tblToReturn.Rows.Count > 0 Then
                ' The key column is read without a DBNull check. It must be non-null in the
                ' result, otherwise CInt throws and the call fails with the wrapped exception.
                m_iPruefplanNr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("PruefplanNr")))
                ' Every other column follows one pattern: DBNull becomes the matching SqlTypes
                ' Null, and anything else is converted with CStr, CInt, CDate or CBool and then
                ' wrapped. A Null field after SelectOne therefore means the column held NULL.
                If tblToReturn.Rows(0)("Bezeichnung") Is System.DBNull.Value Then
                    m_sBezeichnung = SqlTypes.SqlString.Null
                Else
                    m_sBezeichnung = New SqlTypes.SqlString(CStr(tblToReturn.Rows(0)("Bezeichnung")))
                End If
                If tblToReturn.Rows(0)("PrioritaetNr") Is System.DBNull.Value Then
                    m_iPrioritaetNr = SqlTypes.SqlInt32.Null
                Else
                    m_iPrioritaetNr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("PrioritaetNr")))
                End If
                If tblToReturn.Rows(0)("PeriodizitaetNr") Is System.DBNull.Value Then
                    m_iPeriodizitaetNr = SqlTypes.SqlInt32.Null
                Else
                    m_iPeriodizitaetNr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("PeriodizitaetNr")))
                End If
                If tblToReturn.Rows(0)("ZeitpunktNr") Is System.DBNull.Value Then
                    m_iZeitpunktNr = SqlTypes.SqlInt32.Null
                Else
                    m_iZeitpunktNr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("ZeitpunktNr")))
                End If
                If tblToReturn.Rows(0)("Erstmals_am") Is System.DBNull.Value Then
                    m_daErstmals_am = SqlTypes.SqlDateTime.Null
                Else
                    ' DBNull is tested before CDate, because CDate would throw on it. The same
                    ' order protects each conversion in this block.
                    m_daErstmals_am = New SqlTypes.SqlDateTime(CDate(tblToReturn.Rows(0)("Erstmals_am")))
                End If
                If tblToReturn.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                    m_sBeschreibung = SqlTypes.SqlString.Null
                Else
                    m_sBeschreibung = New SqlTypes.SqlString(CStr(tblToReturn.Rows(0)("Beschreibung")))
                End If
                If tblToReturn.Rows(0)("Pruefgegenstand") Is System.DBNull.Value Then
                    m_sPruefgegenstand = SqlTypes.SqlString.Null
                Else
                    m_sPruefgegenstand = New SqlTypes.SqlString(CStr(tblToReturn.Rows(0)("Pruefgegenstand")))
                End If
                If tblToReturn.Rows(0)("Hilfsmittel") Is System.DBNull.Value Then
                    m_sHilfsmittel = SqlTypes.SqlString.Null
                Else
                    m_sHilfsmittel = New SqlTypes.SqlString(CStr(tblToReturn.Rows(0)("Hilfsmittel")))
                End If
                If tblToReturn.Rows(0)("Massnahmen") Is System.DBNull.Value Then
                    m_sMassnahmen = SqlTypes.SqlString.Null
                Else
                    m_sMassnahmen = New SqlTypes.SqlString(CStr(tblToReturn.Rows(0)("Massnahmen")))
                End If
                If tblToReturn.Rows(0)("Ergebnisse") Is System.DBNull.Value Then
                    m_sErgebnisse = SqlTypes.SqlString.Null
                Else
                    m_sErgebnisse = New SqlTypes.SqlString(CStr(tblToReturn.Rows(0)("Ergebnisse")))
                End If
                If tblToReturn.Rows(0)("VerantwortlichNr") Is System.DBNull.Value Then
                    m_iVerantwortlichNr = SqlTypes.SqlInt32.Null
                Else
                    m_iVerantwortlichNr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("VerantwortlichNr")))
                End If
                If tblToReturn.Rows(0)("VerantwortungISINr") Is System.DBNull.Value Then
                    m_iVerantwortungISINr = SqlTypes.SqlInt32.Null
                Else
                    m_iVerantwortungISINr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("VerantwortungISINr")))
                End If
                If tblToReturn.Rows(0)("Aktiv") Is System.DBNull.Value Then
                    m_bAktiv = SqlTypes.SqlBoolean.Null
                Else
                    ' Example: a bit column holding 1 gives CBool True and then SqlBoolean.True,
                    ' while 0 gives SqlBoolean.False.
                    m_bAktiv = New SqlTypes.SqlBoolean(CBool(tblToReturn.Rows(0)("Aktiv")))
                End If
                If tblToReturn.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                    m_daErstellt_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlTypes.SqlDateTime(CDate(tblToReturn.Rows(0)("Erstellt_am")))
                End If
                If tblToReturn.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                    m_daMutiert_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlTypes.SqlDateTime(CDate(tblToReturn.Rows(0)("Mutiert_am")))
                End If
                If tblToReturn.Rows(0)("Mutierer") Is System.DBNull.Value Then
                    m_iMutierer = SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("Mutierer")))
                End If
                If tblToReturn.Rows(0)("Gueltig_Bis") Is System.DBNull.Value Then
                    m_daGueltig_Bis = SqlTypes.SqlDateTime.Null
                Else
                    ' Gueltig_Bis is loaded like the other dates. The class itself never checks it
                    ' against the current date.
                    m_daGueltig_Bis = New SqlTypes.SqlDateTime(CDate(tblToReturn.Rows(0)("Gueltig_Bis")))
                End If
                If tblToReturn.Rows(0)("TerminierungID") Is System.DBNull.Value Then
                    m_iTerminierungID = SqlTypes.SqlInt32.Null
                Else
                    m_iTerminierungID = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("TerminierungID")))
                End If
                If tblToReturn.Rows(0)("VerantwortungPlanNr") Is System.DBNull.Value Then
                    m_iVerantwortungPlanNr = SqlTypes.SqlInt32.Null
                Else
                    m_iVerantwortungPlanNr = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("VerantwortungPlanNr")))
                End If
                If tblToReturn.Rows(0)("Kein_Mailversand") Is System.DBNull.Value Then
                    m_bKein_Mailversand = SqlTypes.SqlBoolean.Null
                Else
                    m_bKein_Mailversand = New SqlTypes.SqlBoolean(CBool(tblToReturn.Rows(0)("Kein_Mailversand")))
                End If
                If tblToReturn.Rows(0)("Selbstkontrolle") Is System.DBNull.Value Then
                    m_bSelbstkontrolle = SqlTypes.SqlBoolean.Null
                Else
                    m_bSelbstkontrolle = New SqlTypes.SqlBoolean(CBool(tblToReturn.Rows(0)("Selbstkontrolle")))
                End If
                If tblToReturn.Rows(0)("AssessmentType") Is System.DBNull.Value Then
                    m_iAssessmentType = SqlTypes.SqlInt32.Null
                Else
                    m_iAssessmentType = New SqlTypes.SqlInt32(CInt(tblToReturn.Rows(0)("AssessmentType")))
                End If
                If tblToReturn.Rows(0)("Durchfuehrung_ISI") Is System.DBNull.Value Then
                    m_bDurchfuehrung_ISI = SqlTypes.SqlBoolean.Null
                Else
                    ' Last mapped column. A column added to the table needs a new field, a
                    ' property, a parameter in Insert and Update, and a block here.
                    m_bDurchfuehrung_ISI = New SqlTypes.SqlBoolean(CBool(tblToReturn.Rows(0)("Durchfuehrung_ISI")))
                End If
            End If
            ' The table is returned as well, so callers can read columns of the result set that no
            ' field covers.
            Return tblToReturn
        Catch ex As Exception
            Throw (New Exception("clsPruefplan::SelectOne::Error occured.", ex))
        Finally
            ' Runs after the return value is set, so the table is already complete when the
            ' connection closes.
            If m_bMainConnectionIsCreatedLocal = True Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
            ' The adapter is disposed along with the command; the returned table does not depend
            ' on either.
            adpFiller.Dispose()
        End Try
    End Function
#End Region ' SelectOne

#Region "SelectAll"
    ''' <summary>
    ''' The "SELECT" statement of the table "Pruefplan"
    ''' </summary> 
    Public Overrides Function SelectAll() As DataTable
        ' Fills a table with every row pr_Pruefplan_SelectAll returns. Unlike SelectOne, it sends
        ' no key and leaves all column fields untouched; only m_iErrorCode and the connection
        ' state change.
        Dim cmdToExecute As SqlClient.SqlCommand
        cmdToExecute = New SqlClient.SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_Pruefplan_SelectAll]"

        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' The table carries the same name as in SelectOne, but its columns come solely from this
        ' procedure's result set.
        Dim tblToReturn As New DataTable("Pruefplan")
        Dim adpFiller As New SqlClient.SqlDataAdapter(cmdToExecute)

        ' Use base class' connection object
        cmdToExecute.Connection = MyBase.m_scoMainConnection

        Try
            'Add parameters

            cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode)) ' Error Code, errors return 0 for success

            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else : If m_cpMainConnectionProvider.bIsTransactionPending = True Then cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
            ' An empty result yields an empty table, not an exception.
            adpFiller.Fill(tblToReturn)
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            ' Checked after Fill, for the same reason as in SelectOne.
            If m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) = False Then Throw New Exception("Stored Procedure 'pr_Pruefplan_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            ' The table is not copied into any field; callers work with its rows directly.
            Return tblToReturn
        Catch ex As Exception
            Throw (New Exception("clsPruefplan::SelectAll::Error occured.", ex))
        Finally
            ' Same cleanup as SelectOne: close a local connection, then dispose the command and
            ' the adapter.
            If m_bMainConnectionIsCreatedLocal = True Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
            adpFiller.Dispose()
        End Try
    End Function
#End Region ' SelectAll

#End Region ' Methods

#Region "Properties"
    'PruefplanNr
    Public Property iPruefplanNr() As SqlTypes.SqlInt32
        Get
            ' Returns the key as last set by the setter or by SelectOne. Insert, Update, Delete
            ' and SelectOne all send this value.
            Return m_iPruefplanNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' The only setter that rejects Null, because the key parameter is the one declared not
            ' nullable. Example: assigning SqlInt32.Null throws ArgumentOutOfRangeException naming
            ' iPruefplanNr, and the stored key stays unchanged.
            If Value.IsNull Then Throw New ArgumentOutOfRangeException("iPruefplanNr", "iPruefplanNr can't be NULL")
            m_iPruefplanNr = Value
        End Set
    End Property
    'Bezeichnung
    Public Property sBezeichnung() As SqlTypes.SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            ' No length check here. The 255 limit is only applied by the parameter Size when the
            ' value is sent.
            m_sBezeichnung = Value
        End Set
    End Property
    'PrioritaetNr
    Public Property iPrioritaetNr() As SqlTypes.SqlInt32
        Get
            Return m_iPrioritaetNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Accepts Null, which Insert and Update send as NULL. SelectOne sets it to Null when
            ' the column holds DBNull.
            m_iPrioritaetNr = Value
        End Set
    End Property
    'PeriodizitaetNr
    Public Property iPeriodizitaetNr() As SqlTypes.SqlInt32
        Get
            Return m_iPeriodizitaetNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iPeriodizitaetNr = Value
        End Set
    End Property
    'ZeitpunktNr
    Public Property iZeitpunktNr() As SqlTypes.SqlInt32
        Get
            Return m_iZeitpunktNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iZeitpunktNr = Value
        End Set
    End Property
    'Erstmals_am
    Public Property daErstmals_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstmals_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            ' Any SqlDateTime is stored. Null here reaches the procedures as NULL.
            m_daErstmals_am = Value
        End Set
    End Property
    'Beschreibung
    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            ' Same rule as the other varchar fields: no length check here, and the 2048 limit lies
            ' in the parameter Size.
            m_sBeschreibung = Value
        End Set
    End Property
    'Pruefgegenstand
    Public Property sPruefgegenstand() As SqlTypes.SqlString
        Get
            Return m_sPruefgegenstand
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sPruefgegenstand = Value
        End Set
    End Property
    'Hilfsmittel
    Public Property sHilfsmittel() As SqlTypes.SqlString
        Get
            Return m_sHilfsmittel
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sHilfsmittel = Value
        End Set
    End Property
    'Massnahmen
    Public Property sMassnahmen() As SqlTypes.SqlString
        Get
            Return m_sMassnahmen
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sMassnahmen = Value
        End Set
    End Property
    'Ergebnisse
    Public Property sErgebnisse() As SqlTypes.SqlString
        Get
            Return m_sErgebnisse
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sErgebnisse = Value
        End Set
    End Property
    'VerantwortlichNr
    Public Property iVerantwortlichNr() As SqlTypes.SqlInt32
        Get
            Return m_iVerantwortlichNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Stored as given. Whether the number refers to an existing record is left to the
            ' database.
            m_iVerantwortlichNr = Value
        End Set
    End Property
    'VerantwortungISINr
    Public Property iVerantwortungISINr() As SqlTypes.SqlInt32
        Get
            Return m_iVerantwortungISINr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iVerantwortungISINr = Value
        End Set
    End Property
    'Aktiv
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            ' SqlBoolean has three states, so callers must test IsNull before reading Value,
            ' because a row with NULL in Aktiv leaves this Null after SelectOne.
            m_bAktiv = Value
        End Set
    End Property
    'Erstellt_am
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            ' Nothing in this class fills Erstellt_am on Insert. Whatever is assigned here, or
            ' Null, is what the procedure receives.
            m_daErstellt_am = Value
        End Set
    End Property
    'Mutiert_am
    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            ' Set by the caller before Update if the modification time should change; SelectOne
            ' overwrites it with the stored value.
            m_daMutiert_am = Value
        End Set
    End Property
    'Mutierer
    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Paired with daMutiert_am; neither is filled automatically by this class.
            m_iMutierer = Value
        End Set
    End Property
    'Gueltig_Bis
    Public Property daGueltig_Bis() As SqlTypes.SqlDateTime
        Get
            Return m_daGueltig_Bis
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
            ' A plain field. The class does not compare it with any other date.
            m_daGueltig_Bis = Value
        End Set
    End Property
    'TerminierungID
    Public Property iTerminierungID() As SqlTypes.SqlInt32
        Get
            Return m_iTerminierungID
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Sent as @iTerminierungID by Insert and Update, and reloaded by SelectOne.
            m_iTerminierungID = Value
        End Set
    End Property
    'VerantwortungPlanNr
    Public Property iVerantwortungPlanNr() As SqlTypes.SqlInt32
        Get
            Return m_iVerantwortungPlanNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iVerantwortungPlanNr = Value
        End Set
    End Property
    'Kein_Mailversand
    Public Property bKein_Mailversand() As SqlTypes.SqlBoolean
        Get
            Return m_bKein_Mailversand
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            ' Null, False and True are three distinct values here, and each is passed through to
            ' the procedures unchanged.
            m_bKein_Mailversand = Value
        End Set
    End Property
    'Selbstkontrolle
    Public Property bSelbstkontrolle() As SqlTypes.SqlBoolean
        Get
            Return m_bSelbstkontrolle
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            m_bSelbstkontrolle = Value
        End Set
    End Property
    'AssessmentType
    Public Property iAssessmentType() As SqlTypes.SqlInt32
        Get
            Return m_iAssessmentType
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Any integer or Null is accepted. The range of valid values is not checked anywhere
            ' in this class.
            m_iAssessmentType = Value
        End Set
    End Property
    'Durchfuehrung_ISI
    Public Property bDurchfuehrung_ISI() As SqlTypes.SqlBoolean
        Get
            Return m_bDurchfuehrung_ISI
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            ' Last property. Like every setter except iPruefplanNr, it stores the value without
            ' validation.
            m_bDurchfuehrung_ISI = Value
        End Set
    End Property

#End Region ' Properties

#Region "Class Variables"
    ' Variables to hold property values

    'Column "PruefplanNr" int(4)
    Private m_iPruefplanNr As SqlTypes.SqlInt32
    'Column "Bezeichnung" varchar(255)
    Private m_sBezeichnung As SqlTypes.SqlString
    'Column "PrioritaetNr" int(4)
    Private m_iPrioritaetNr As SqlTypes.SqlInt32
    'Column "PeriodizitaetNr" int(4)
    Private m_iPeriodizitaetNr As SqlTypes.SqlInt32
    'Column "ZeitpunktNr" int(4)
    Private m_iZeitpunktNr As SqlTypes.SqlInt32
    'Column "Erstmals_am" datetime(8)
    Private m_daErstmals_am As SqlTypes.SqlDateTime
    'Column "Beschreibung" varchar(2048)
    Private m_sBeschreibung As SqlTypes.SqlString
    'Column "Pruefgegenstand" varchar(2048)
    Private m_sPruefgegenstand As SqlTypes.SqlString
    'Column "Hilfsmittel" varchar(2048)
    Private m_sHilfsmittel As SqlTypes.SqlString
    'Column "Massnahmen" varchar(2048)
    Private m_sMassnahmen As SqlTypes.SqlString
    'Column "Ergebnisse" varchar(2048)
    Private m_sErgebnisse As SqlTypes.SqlString
    'Column "VerantwortlichNr" int(4)
    Private m_iVerantwortlichNr As SqlTypes.SqlInt32
    'Column "VerantwortungISINr" int(4)
    Private m_iVerantwortungISINr As SqlTypes.SqlInt32
    'Column "Aktiv" bit(1)
    Private m_bAktiv As SqlTypes.SqlBoolean
    'Column "Erstellt_am" datetime(8)
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    'Column "Mutiert_am" datetime(8)
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    'Column "Mutierer" int(4)
    Private m_iMutierer As SqlTypes.SqlInt32
    'Column "Gueltig_Bis" datetime(8)
    Private m_daGueltig_Bis As SqlTypes.SqlDateTime
    'Column "TerminierungID" int(4)
    Private m_iTerminierungID As SqlTypes.SqlInt32
    'Column "VerantwortungPlanNr" int(4)
    Private m_iVerantwortungPlanNr As SqlTypes.SqlInt32
    'Column "Kein_Mailversand" bit(1)
    Private m_bKein_Mailversand As SqlTypes.SqlBoolean
    'Column "Selbstkontrolle" bit(1)
    Private m_bSelbstkontrolle As SqlTypes.SqlBoolean
    'Column "AssessmentType" int(4)
    Private m_iAssessmentType As SqlTypes.SqlInt32
    'Column "Durchfuehrung_ISI" bit(1)
    Private m_bDurchfuehrung_ISI As SqlTypes.SqlBoolean

#End Region ' Class Variables

End Class
End Namespace
