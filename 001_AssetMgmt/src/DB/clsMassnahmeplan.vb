' Keeps one Massnahmeplan row in nullable SqlTypes fields and moves it to and from SQL Server
' through five stored procedures, one per operation. Insert and Update send every field, Delete
' and SelectOne send only the key iMassnahmeplanNr, and SelectAll sends only the error-code slot.
' Each method runs the same sequence: build the command, bind fields, open the connection only
' when this object owns it (otherwise join the provider's pending transaction), execute, read
' @iErrorCode back, and throw unless it is 0. SelectOne is the only method that writes database
' values into the fields, so the key must be set before SelectOne, Update or Delete can target a
' row.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Windows.Forms

Namespace DB

    ''' <summary>
    ''' Data access for one table through stored procedures, using connection, transaction,
    ''' error-code and row-count state that this class reads but does not declare. Every failure
    ''' surfaces as an Exception whose message names the class and method and whose InnerException
    ''' carries the cause; no method here returns False.
    ''' </summary>
    Public Class clsMassnahmeplan
        Inherits clsDBInteractionBase


#Region "Constructors"
        ''' <summary>
        ''' Only runs the base constructor; every data field starts as its SqlTypes default, which
        ''' SqlTypes report as Null, so a fresh object sends NULL for every column until properties
        ''' are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region


#Region "Overridden Methods"

        ''' <summary>
        ''' Sends all 19 data fields to pr_Massnahmeplan_Insert. The key is passed as an input and
        ''' nothing but the error code is read back, so whatever key value the caller set is the one
        ''' the procedure receives.
        ''' </summary>
        Public Overrides Function Insert() As Boolean
            ' Created outside the Try so the Finally block can always dispose it, whether
            ' execution succeeds or throws.
            Dim scmCommand As New SqlCommand

            'set up command object
            scmCommand.CommandText = "dbo.[pr_Massnahmeplan_Insert]"
            ' With StoredProcedure the CommandText is taken as a procedure name, and the
            ' parameters below are matched to it by name.
            scmCommand.CommandType = CommandType.StoredProcedure
            ' The connection is only attached here; whether it is opened by this method depends on
            ' who created it, decided just before execution.
            scmCommand.Connection = m_scoMainConnection

            ' The key is bound first with isNullable False; that flag is only parameter metadata,
            ' and the actual Null guard for the key lives in the iMassnahmeplanNr property setter.
            Try
                'set up parameters


                scmCommand.Parameters.Add( _
                    New SqlParameter("@iMassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                        10, 0, "", DataRowVersion.Proposed, m_iMassnahmeplanNr))
                ' After the direction come isNullable, precision, scale, source column, source row
                ' version and value; source column and row version only matter when a DataAdapter
                ' maps DataRow columns, so here only the value carries data.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
                ' A field holding SqlInt32.Null is sent as a database NULL, so an optional number
                ' that was never set reaches the procedure as NULL, not as 0.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iPrioritaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iPrioritaetNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iZeitpunktNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iZeitpunktNr))
                ' SqlDateTime values are already limited to the SQL Server datetime range, so
                ' binding a date field cannot fail on range here.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daErstmals_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daErstmals_am))
                ' The size caps how many characters of the text parameter are sent; a longer input
                ' string is cut to 2048 characters rather than rejected.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sPruefgegenstand", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sPruefgegenstand))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sHilfsmittel", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sHilfsmittel))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sMassnahmen", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sMassnahmen))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sErgebnisse", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sErgebnisse))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iVerantwortlichNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iVerantwortungISINr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iVerantwortungISINr))
                ' A SqlBoolean maps directly to the bit parameter; SqlBoolean.Null is sent as
                ' NULL, distinct from False.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iTerminierungID", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iTerminierungID))
                ' Output direction means the current m_iErrorCode is not what the procedure sees;
                ' the procedure sets the value, and it is read back after execution.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' When this object created the connection it opens and later closes it itself; an
                ' externally supplied connection is left in whatever state the caller put it.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    'The Connection was created external, but to guarantee that a commands are all executed
                    'in Transaction, we'll check if they are and if a Transaction is pending...
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        ' ADO.NET rejects a command on a connection with an active transaction
                        ' unless the command is enlisted in it, so the provider's pending
                        ' transaction is attached before executing.
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' ExecuteNonQuery needs an open connection, so an external connection must already
                ' be open. The row count is stored for callers; a count of 0 is not treated as
                ' failure here.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                'get values of output parameters
                m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                ' SqlInt32.Equals is true only for two equal non-null values or two Nulls, so a
                ' code of 0 passes, a code of 3 throws with "reported the ErrorCode: 3", and a
                ' Null code (procedure never set it) also counts as failure.
                If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                    Throw New Exception("Stored Procedure 'pr_Massnahmeplan_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                ' Reached only when the procedure reported 0; every failure path leaves through
                ' the Catch instead.
                Return True
            Catch ex As Exception
                ' Every exception, including the error-code exception thrown just above, is
                ' wrapped again, so callers see this generic message and must inspect
                ' InnerException for the procedure's error code or the SQL error.
                Throw New Exception("clsMassnahmeplan::Insert::Error occured.", ex)
            Finally
                ' Closing only a locally created connection keeps an external connection and its
                ' pending transaction usable for further commands.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If

                ' Disposed in Finally so the command is released on both the success and the
                ' exception path.
                scmCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Binds exactly the same 19 parameters as Insert, in the same order and with the same
        ''' types and sizes; only the procedure name differs, so a column change must be made in
        ''' both methods.
        ''' </summary>
        Public Overrides Function Update() As Boolean
            Dim scmCommand As New SqlCommand

            'set up command object
            scmCommand.CommandText = "dbo.[pr_Massnahmeplan_Update]"
            scmCommand.CommandType = CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                'set up parameters

                scmCommand.Parameters.Add( _
                    New SqlParameter("@iMassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                    10, 0, "", DataRowVersion.Proposed, m_iMassnahmeplanNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iPrioritaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iPrioritaetNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iZeitpunktNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iZeitpunktNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daErstmals_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daErstmals_am))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sPruefgegenstand", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sPruefgegenstand))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sHilfsmittel", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sHilfsmittel))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sMassnahmen", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sMassnahmen))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@sErgebnisse", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_sErgebnisse))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iVerantwortlichNr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iVerantwortlichNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iVerantwortungISINr", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iVerantwortungISINr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@daGueltig_Bis", SqlDbType.DateTime, 8, ParameterDirection.Input, True, _
                        0, 0, "", DataRowVersion.Proposed, m_daGueltig_Bis))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iTerminierungID", SqlDbType.Int, 4, ParameterDirection.Input, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iTerminierungID))
                ' Same output error-code slot as Insert, read back after execution.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Same ownership rule as Insert: open only what this object created.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    'The Connection was created external, but to guarantee that a commands are all executed
                    'in Transaction, we'll check if they are and if a Transaction is pending...
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The key parameter selects the row to change; the row count is stored but a value
                ' of 0 (no matching row) does not raise an error in this method.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                'get values of output parameters
                m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                ' A non-zero or Null code throws, and the Catch below wraps it.
                If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                    Throw New Exception("Stored Procedure 'pr_Massnahmeplan_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                Return True
            Catch ex As Exception
                ' Wrapping hides the procedure's code one level down, in InnerException.
                Throw New Exception("clsMassnahmeplan::Update::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If

                scmCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Sends only the key and the error-code slot; the in-memory fields are not cleared after a
        ''' successful delete, so the object still holds the old values.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            Dim scmCommand As New SqlCommand

            'set up command object
            scmCommand.CommandText = "dbo.[pr_Massnahmeplan_Delete]"
            scmCommand.CommandType = CommandType.StoredProcedure
            scmCommand.Connection = m_scoMainConnection

            Try
                'set up parameters

                scmCommand.Parameters.Add( _
                    New SqlParameter("@iMassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                    10, 0, "", DataRowVersion.Proposed, m_iMassnahmeplanNr))
                ' The error code is the only value the procedure returns to this method.
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    'The Connection was created external, but to guarantee that a commands are all executed
                    'in Transaction, we'll check if they are and if a Transaction is pending...
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' The enlisted transaction (when one is pending) covers the delete, so a caller's
                ' rollback can undo it.
                m_iRowsAffected = scmCommand.ExecuteNonQuery()
                'get values of output parameters
                m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                ' Same success rule as the other methods: only a non-null 0 passes.
                If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                    Throw New Exception("Stored Procedure 'pr_Massnahmeplan_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                Return True
            Catch ex As Exception
                ' Any failure, whether reported by code or raised by SQL, ends here as a wrapped
                ' exception.
                Throw New Exception("clsMassnahmeplan::Delete::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If

                scmCommand.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Runs pr_Massnahmeplan_SelectOne for the current key, returns the result table and, when
        ''' it has rows, overwrites every data field with the first row's values.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim scmCommand As New SqlCommand

            'set up command object
            scmCommand.CommandText = "dbo.[pr_Massnahmeplan_SelectOne]"
            scmCommand.CommandType = CommandType.StoredProcedure
            ' The table is named for the entity and starts empty; Fill adds columns and rows from
            ' the procedure's result set.
            Dim tblOutputTable As New DataTable("Massnahmeplan")
            ' The adapter wraps the command as its select command; it is created before the Try so
            ' Finally can dispose it.
            Dim sdaAdapter As New SqlDataAdapter(scmCommand)

            ' Attached after the adapter is built; the adapter uses the same command object, so
            ' the connection set here is the one Fill uses.
            scmCommand.Connection = m_scoMainConnection

            Try
                'set up parameters
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iMassnahmeplanNr", SqlDbType.Int, 4, ParameterDirection.Input, False, _
                        10, 0, "", DataRowVersion.Proposed, m_iMassnahmeplanNr))
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                ' Fill opens a closed connection itself and closes it again afterwards, so an
                ' external connection does not have to be open here, unlike for ExecuteNonQuery.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    'The Connection was created external, but to guarantee that a commands are all executed
                    'in Transaction, we'll check if they are and if a Transaction is pending...
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill reads the whole result set and closes its reader, which is what makes the
                ' output parameter value available on the next line.
                sdaAdapter.Fill(tblOutputTable)
                'get values of output parameters
                m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                ' Checked after Fill, so a failing procedure still leaves whatever rows it
                ' returned in the table, but the method throws instead of returning them.
                If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                    Throw New Exception("Stored Procedure 'pr_Massnahmeplan_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                ' With no rows the fields keep their previous values and the empty table is
                ' returned; with several rows only the first is copied.
                If tblOutputTable.Rows.Count > 0 Then

                    ' The key column is read without a DBNull check, so a NULL key in the result
                    ' makes the conversion throw, and the Catch wraps it.
                    m_iMassnahmeplanNr = New SqlInt32(CType(tblOutputTable.Rows(0)("MassnahmeplanNr"), Integer))

                    ' Each nullable column follows one pattern: DBNull becomes the matching
                    ' SqlTypes Null, anything else is converted and wrapped in a new SqlTypes
                    ' value.
                    If (tblOutputTable.Rows(0)("Bezeichnung") Is System.DBNull.Value) Then
                        m_sBezeichnung = SqlString.Null
                    Else
                        m_sBezeichnung = New SqlString(CType(tblOutputTable.Rows(0)("Bezeichnung"), String))
                    End If
                    If (tblOutputTable.Rows(0)("PrioritaetNr") Is System.DBNull.Value) Then
                        m_iPrioritaetNr = SqlInt32.Null
                    Else
                        m_iPrioritaetNr = New SqlInt32(CType(tblOutputTable.Rows(0)("PrioritaetNr"), Integer))
                    End If
                    If (tblOutputTable.Rows(0)("PeriodizitaetNr") Is System.DBNull.Value) Then
                        m_iPeriodizitaetNr = SqlInt32.Null
                    Else
                        m_iPeriodizitaetNr = New SqlInt32(CType(tblOutputTable.Rows(0)("PeriodizitaetNr"), Integer))
                    End If
                    If (tblOutputTable.Rows(0)("ZeitpunktNr") Is System.DBNull.Value) Then
                        m_iZeitpunktNr = SqlInt32.Null
                    Else
                        m_iZeitpunktNr = New SqlInt32(CType(tblOutputTable.Rows(0)("ZeitpunktNr"), Integer))
                    End If
                    If (tblOutputTable.Rows(0)("Erstmals_am") Is System.DBNull.Value) Then
                        m_daErstmals_am = SqlDateTime.Null
                    Else
                        ' A datetime column value converts to Date and then to SqlDateTime; values
                        ' read from a SQL datetime column always fit the SqlDateTime range.
                        m_daErstmals_am = New SqlDateTime(CType(tblOutputTable.Rows(0)("Erstmals_am"), Date))
                    End If
                    If (tblOutputTable.Rows(0)("Beschreibung") Is System.DBNull.Value) Then
                        m_sBeschreibung = SqlString.Null
                    Else
                        m_sBeschreibung = New SqlString(CType(tblOutputTable.Rows(0)("Beschreibung"), String))
                    End If
                    If (tblOutputTable.Rows(0)("Pruefgegenstand") Is System.DBNull.Value) Then
                        m_sPruefgegenstand = SqlString.Null
                    Else
                        m_sPruefgegenstand = New SqlString(CType(tblOutputTable.Rows(0)("Pruefgegenstand"), String))
                    End If
                    If (tblOutputTable.Rows(0)("Hilfsmittel") Is System.DBNull.Value) Then
                        m_sHilfsmittel = SqlString.Null
                    Else
                        m_sHilfsmittel = New SqlString(CType(tblOutputTable.Rows(0)("Hilfsmittel"), String))
                    End If
                    If (tblOutputTable.Rows(0)("Massnahmen") Is System.DBNull.Value) Then
                        m_sMassnahmen = SqlString.Null
                    Else
                        m_sMassnahmen = New SqlString(CType(tblOutputTable.Rows(0)("Massnahmen"), String))
                    End If
                    If (tblOutputTable.Rows(0)("Ergebnisse") Is System.DBNull.Value) Then
                        m_sErgebnisse = SqlString.Null
                    Else
                        m_sErgebnisse = New SqlString(CType(tblOutputTable.Rows(0)("Ergebnisse"), String))
                    End If
                    If (tblOutputTable.Rows(0)("VerantwortlichNr") Is System.DBNull.Value) Then
                        m_iVerantwortlichNr = SqlInt32.Null
                    Else
                        m_iVerantwortlichNr = New SqlInt32(CType(tblOutputTable.Rows(0)("VerantwortlichNr"), Integer))
                    End If
                    If (tblOutputTable.Rows(0)("VerantwortungISINr") Is System.DBNull.Value) Then
                        m_iVerantwortungISINr = SqlInt32.Null
                    Else
                        m_iVerantwortungISINr = New SqlInt32(CType(tblOutputTable.Rows(0)("VerantwortungISINr"), Integer))
                    End If
                    If (tblOutputTable.Rows(0)("Aktiv") Is System.DBNull.Value) Then
                        m_bAktiv = SqlBoolean.Null
                    Else
                        ' The bit column is read as Boolean, so a stored NULL stays
                        ' SqlBoolean.Null rather than False.
                        m_bAktiv = New SqlBoolean(CType(tblOutputTable.Rows(0)("Aktiv"), Boolean))
                    End If
                    If (tblOutputTable.Rows(0)("Erstellt_am") Is System.DBNull.Value) Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        m_daErstellt_am = New SqlDateTime(CType(tblOutputTable.Rows(0)("Erstellt_am"), Date))
                    End If
                    If (tblOutputTable.Rows(0)("Mutiert_am") Is System.DBNull.Value) Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = New SqlDateTime(CType(tblOutputTable.Rows(0)("Mutiert_am"), Date))
                    End If
                    If (tblOutputTable.Rows(0)("Mutierer") Is System.DBNull.Value) Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        m_iMutierer = New SqlInt32(CType(tblOutputTable.Rows(0)("Mutierer"), Integer))
                    End If
                    If (tblOutputTable.Rows(0)("Gueltig_Bis") Is System.DBNull.Value) Then
                        m_daGueltig_Bis = SqlDateTime.Null
                    Else
                        m_daGueltig_Bis = New SqlDateTime(CType(tblOutputTable.Rows(0)("Gueltig_Bis"), Date))
                    End If
                    If (tblOutputTable.Rows(0)("TerminierungID") Is System.DBNull.Value) Then
                        m_iTerminierungID = SqlInt32.Null
                    Else
                        ' Last field copied; after this every data field reflects the first
                        ' returned row.
                        m_iTerminierungID = New SqlInt32(CType(tblOutputTable.Rows(0)("TerminierungID"), Integer))
                    End If

                End If
                ' The same table whose first row was copied is returned, so callers can read
                ' columns the fields don't cover.
                Return tblOutputTable
            Catch ex As Exception
                Throw New Exception("clsMassnahmeplan::SelectOne::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
                ' The adapter is disposed along with the command, on success and on failure.
                sdaAdapter.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Returns every row the procedure yields in a new table; unlike SelectOne it leaves all
        ''' data fields untouched and only updates m_iErrorCode.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable
            Dim scmCommand As New SqlCommand

            'set up command object
            scmCommand.CommandText = "dbo.[pr_Massnahmeplan_SelectAll]"
            scmCommand.CommandType = CommandType.StoredProcedure
            Dim tblOutputTable As New DataTable("Massnahmeplan")
            Dim sdaAdapter As New SqlDataAdapter(scmCommand)

            scmCommand.Connection = m_scoMainConnection

            Try
                'set up parameters
                scmCommand.Parameters.Add( _
                    New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, _
                        10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    'The Connection was created external, but to guarantee that a commands are all executed
                    'in Transaction, we'll check if they are and if a Transaction is pending...
                    If m_cpMainConnectionProvider.bIsTransactionPending Then
                        scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill adds all returned rows; an empty result gives a table with no rows, not an
                ' error.
                sdaAdapter.Fill(tblOutputTable)
                'get values of output parameters
                m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters.Item("@iErrorCode").Value, SqlInt32))

                ' Error code is checked after the rows are read, so a non-zero code discards the
                ' filled table by throwing.
                If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                    Throw New Exception("Stored Procedure 'pr_Massnahmeplan_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
                End If

                ' Returned only when the procedure reported 0.
                Return tblOutputTable
            Catch ex As Exception
                Throw New Exception("clsMassnahmeplan::SelectAll::Error occured.", ex)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                scmCommand.Dispose()
                sdaAdapter.Dispose()
            End Try
        End Function

#End Region

#Region "Class Property Declarations"
        ''' <summary>
        ''' Backing fields for the table columns; as SqlTypes structures they default to Null, which
        ''' Insert and Update send as database NULL.
        ''' </summary>
        Dim m_bAktiv As SqlBoolean
        Dim m_daGueltig_Bis As SqlDateTime
        Dim m_daErstmals_am As SqlDateTime
        Dim m_daErstellt_am As SqlDateTime
        Dim m_daMutiert_am As SqlDateTime
        Dim m_iVerantwortlichNr As SqlInt32
        Dim m_iTerminierungID As SqlInt32
        Dim m_iMutierer As SqlInt32
        Dim m_iVerantwortungISINr As SqlInt32
        Dim m_iPrioritaetNr As SqlInt32
        Dim m_iPeriodizitaetNr As SqlInt32
        ''' <summary>
        ''' The key that Delete, SelectOne and Update send to select a row; it holds Null until set.
        ''' </summary>
        Dim m_iMassnahmeplanNr As SqlInt32
        Dim m_iZeitpunktNr As SqlInt32
        Dim m_sBezeichnung As SqlString
        Dim m_sMassnahmen As SqlString
        Dim m_sPruefgegenstand As SqlString
        Dim m_sErgebnisse As SqlString
        Dim m_sHilfsmittel As SqlString
        Dim m_sBeschreibung As SqlString

        ''' <summary>
        ''' The only property whose setter validates its value.
        ''' </summary>
        Public Property iMassnahmeplanNr() As SqlInt32
            Get
                Return m_iMassnahmeplanNr
            End Get
            Set(ByVal Value As SqlInt32)
                ' Null is rejected here so a key set through the property is never Null, though
                ' SelectOne and an unset object can still leave other states as described above.
                If (Value.IsNull) Then
                    Throw New ArgumentOutOfRangeException("iMassnahmeplanNr", "iMassnahmeplanNr can't be NULL")
                Else
                    m_iMassnahmeplanNr = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Like every property below, a plain pass-through that accepts Null, which is then sent as
        ''' NULL by Insert and Update.
        ''' </summary>
        Public Property sBezeichnung() As SqlString
            Get
                Return m_sBezeichnung
            End Get
            Set(ByVal Value As SqlString)
                m_sBezeichnung = Value
            End Set
        End Property

        Public Property iPrioritaetNr() As SqlInt32
            Get
                Return m_iPrioritaetNr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iPrioritaetNr = Value
            End Set
        End Property

        Public Property iPeriodizitaetNr() As SqlInt32
            Get
                Return m_iPeriodizitaetNr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iPeriodizitaetNr = Value
            End Set
        End Property

        Public Property iZeitpunktNr() As SqlInt32
            Get
                Return m_iZeitpunktNr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iZeitpunktNr = Value
            End Set
        End Property

        ''' <summary>
        ''' Any SqlDateTime, including Null, is stored as given; SelectOne may overwrite it.
        ''' </summary>
        Public Property daErstmals_am() As SqlDateTime
            Get
                Return m_daErstmals_am
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daErstmals_am = Value
            End Set
        End Property

        Public Property sBeschreibung() As SqlString
            Get
                Return m_sBeschreibung
            End Get
            Set(ByVal Value As SqlString)
                m_sBeschreibung = Value
            End Set
        End Property

        Public Property sPruefgegenstand() As SqlString
            Get
                Return m_sPruefgegenstand
            End Get
            Set(ByVal Value As SqlString)
                m_sPruefgegenstand = Value
            End Set
        End Property

        Public Property sHilfsmittel() As SqlString
            Get
                Return m_sHilfsmittel
            End Get
            Set(ByVal Value As SqlString)
                m_sHilfsmittel = Value
            End Set
        End Property

        Public Property sMassnahmen() As SqlString
            Get
                Return m_sMassnahmen
            End Get
            Set(ByVal Value As SqlString)
                m_sMassnahmen = Value
            End Set
        End Property

        Public Property sErgebnisse() As SqlString
            Get
                Return m_sErgebnisse
            End Get
            Set(ByVal Value As SqlString)
                m_sErgebnisse = Value
            End Set
        End Property

        Public Property iVerantwortlichNr() As SqlInt32
            Get
                Return m_iVerantwortlichNr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iVerantwortlichNr = Value
            End Set
        End Property

        Public Property iVerantwortungISINr() As SqlInt32
            Get
                Return m_iVerantwortungISINr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iVerantwortungISINr = Value
            End Set
        End Property

        ''' <summary>
        ''' Three states are kept: True, False and Null; Null is sent as NULL, not False.
        ''' </summary>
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

        Public Property iMutierer() As SqlInt32
            Get
                Return m_iMutierer
            End Get
            Set(ByVal Value As SqlInt32)
                m_iMutierer = Value
            End Set
        End Property

        Public Property daGueltig_Bis() As SqlDateTime
            Get
                Return m_daGueltig_Bis
            End Get
            Set(ByVal Value As SqlDateTime)
                m_daGueltig_Bis = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given and sent by Insert and Update; SelectOne overwrites it from the
        ''' TerminierungID column.
        ''' </summary>
        Public Property iTerminierungID() As SqlInt32
            Get
                Return m_iTerminierungID
            End Get
            Set(ByVal Value As SqlInt32)
                m_iTerminierungID = Value
            End Set
        End Property

#End Region

    End Class

End Namespace
