' Reads and writes single rows of the PruefSchrittMassnahme data through stored procedures, with
' the column values held in Sql-typed fields. Callers set the fields through the properties, then
' call Insert, Update or Delete, which send those fields as parameters. SelectOne loads one row by
' key and copies it back into the fields; SelectAll returns every row without touching them. Each
' method gets its connection from the base class and either opens and closes it itself or enlists
' in the provider's pending transaction. Every failure, including a non-zero @iErrorCode from a
' procedure, is rethrown as an exception that names the method.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
''' <summary>
''' Uses the connection, connection-provider, error-code and rows-affected fields of
''' clsDBInteractionBase, so a subclass instance only carries the column values and the procedure
''' names.
''' </summary>
Public Class clsPruefSchrittMassnahme
    Inherits clsDBInteractionBase

#Region "Class Member Declarations"
    ''' <summary>
    ''' Each field is a System.Data.SqlTypes structure so it can hold a database NULL, and that NULL
    ''' is passed straight through as a parameter value.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daTermin, m_daErstellt_am, m_daMutiert_am As SqlDateTime
    ''' <summary>
    ''' m_iPruefschrittmassnahmeNr is the key used by Update, Delete and SelectOne; its property
    ''' setter refuses Null, and the other fields accept Null.
    ''' </summary>
    Private m_iMutierer, m_iVerantwortungNr, m_iPruefschrittmassnahmeNr, m_iPruefschrittfindingnr, m_iMassnahmeStatusNr As SqlInt32
    Private m_sBeschreibung, m_sMassnahmeResultat, m_sKurzbeschreibung As SqlString
#End Region

#Region "Constructor"
    ''' <summary>
    ''' The connection state is set up entirely by the base constructor; this class adds nothing to
    ''' it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "Enums"
#End Region

#Region "Functions"

    ''' <summary>
    ''' Returns True or throws, never False, so callers need no return-value check. Every column
    ''' field is sent, including Null ones, which reach the procedure as NULL.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_PruefSchrittMassnahme_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection ' set Connection

        Try
            ' The key is passed in as input only and never read back, so the field keeps whatever
            ' the caller set. A Null key is sent as NULL.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittmassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittmassnahmeNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittfindingnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittfindingnr))
            ' The sizes 1024, 2048 and 4096 are the parameter lengths given to SqlClient; a longer
            ' input string is cut to that length rather than rejected.
            cmdToExecute.Parameters.Add(New SqlParameter("@sKurzbeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKurzbeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sMassnahmeResultat", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sMassnahmeResultat))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMassnahmeStatusNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMassnahmeStatusNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@daTermin", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daTermin))
            cmdToExecute.Parameters.Add(New SqlParameter("@iVerantwortungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Output direction means the current m_iErrorCode value is not sent; the parameter
            ' only receives the procedure's code.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection is opened here and closed in Finally. A provider's
            ' connection is assumed to be open already and is left open.
            If m_bMainConnectionIsCreatedLocal Then
                ' the sql-command uses the local connection, so open it.
                m_scoMainConnection.Open()
            Else
                ' this command uses the ConnectionProvider
                ' Check wether we are in a transaction or not. If yes, we have to Enlist the command in the transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' SqlClient rejects a command on a connection with an open transaction unless
                    ' the command carries that transaction, so this assignment is required
                    ' whenever the provider has one pending.
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' m_iRowsAffected is kept in the base field for callers but is not checked here.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' Because the parameter was created with a SqlInt32 value, SqlClient returns the
            ' output as SqlInt32. If the procedure leaves it NULL, CInt throws and the Catch wraps
            ' that as a failure.
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            ' For example, a returned code of 5 throws "…reported the ErrorCode: 5", which the
            ' Catch below wraps again. The caller therefore sees the procedure message as
            ' InnerException.
            If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_PruefSchrittMassnahme_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            ' Wraps every failure (open, execute, error code) with the class and method name; the
            ' original exception stays available as InnerException.
            Throw New Exception("clsPruefSchrittMassnahme::Insert::Error occured.", ex)
        Finally
            ' Only a connection this instance created is closed. A provider's connection must stay
            ' open for the other commands in its transaction.
            If m_bMainConnectionIsCreatedLocal Then
                ' the sqlConnection was created in this function, so close it here
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()   ' Clean up command object
        End Try
    End Function

    ''' <summary>
    ''' Sends the same parameters as Insert, and the key selects the row. An update that matches no
    ''' row still returns True unless the procedure sets a non-zero code.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_PruefSchrittMassnahme_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection ' set Connection

        Try
            ' The key must be set before calling, because it is the only value that identifies
            ' which row the procedure changes.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittmassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittmassnahmeNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittfindingnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittfindingnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sKurzbeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sKurzbeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sMassnahmeResultat", SqlDbType.VarChar, 4096, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sMassnahmeResultat))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMassnahmeStatusNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMassnahmeStatusNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@daTermin", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daTermin))
            cmdToExecute.Parameters.Add(New SqlParameter("@iVerantwortungNr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iVerantwortungNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Same output handling as Insert: the procedure's code is read after execution, and
            ' any non-zero value throws.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                ' the sql-command uses the local connection, so open it.
                m_scoMainConnection.Open()
            Else
                ' this command uses the ConnectionProvider
                ' Check wether we are in a transaction or not. If yes, we have to Enlist the command in the transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' Enlisting keeps the update inside the provider's transaction so that a
                    ' rollback there also undoes it.
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The row count is stored but not compared with 1, so zero or several affected rows do
            ' not raise an error here.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_PruefSchrittMassnahme_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsPruefSchrittMassnahme::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                ' the sqlConnection was created in this function, so close it here
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()   ' Clean up command object
        End Try
    End Function

    ''' <summary>
    ''' Only the key and the error-code output are sent; the other fields are neither used nor
    ''' cleared after a delete.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_PruefSchrittMassnahme_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection ' set Connection

        Try
            ' A Null key is sent as NULL, and what that deletes depends on the procedure, not on
            ' this class.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittmassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittmassnahmeNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                ' the sql-command uses the local connection, so open it.
                m_scoMainConnection.Open()
            Else
                ' this command uses the ConnectionProvider
                ' Check wether we are in a transaction or not. If yes, we have to Enlist the command in the transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in Update, m_iRowsAffected is recorded without a check, so deleting a missing key
            ' returns True if the code is 0.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_PruefSchrittMassnahme_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("clsPruefSchrittMassnahme::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                ' the sqlConnection was created in this function, so close it here
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()   ' Clean up command object
        End Try
    End Function

    ''' <summary>
    ''' Fills a table by key, then copies its first row into the fields so the instance reflects the
    ''' stored row. The filled table is also returned.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_PruefSchrittMassnahme_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        ' The table is named "PruefSchrittMassnahme" so callers get a named DataTable; its columns
        ' come from the procedure's result set.
        Dim dtToReturn As DataTable = New DataTable("PruefSchrittMassnahme")
        ' The adapter runs cmdToExecute as its SelectCommand, so the parameters and transaction
        ' set on the command below apply to Fill.
        Dim sdaAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        ' The connection must be assigned before Fill; the adapter uses whatever connection the
        ' command has at that moment.
        cmdToExecute.Connection = MyBase.m_scoMainConnection ' set Connection

        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittmassnahmeNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittmassnahmeNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                ' the sql-command uses the local connection, so open it.
                m_scoMainConnection.Open()
            Else
                ' this command uses the ConnectionProvider
                ' Check wether we are in a transaction or not. If yes, we have to Enlist the command in the transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    ' Without this the Fill would fail on a provider connection that has an open
                    ' transaction.
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The output parameter is only populated once the result set has been fully read,
            ' which Fill does before returning. That is why @iErrorCode is read after it.
            sdaAdapter.Fill(dtToReturn)
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_PruefSchrittMassnahme_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' With zero rows the fields keep their previous values and an empty table is returned.
            ' Callers must check Rows.Count to tell "not found" from a loaded row.
            If dtToReturn.Rows.Count > 0 Then
                ' The key column is converted without a DBNull check, so the result row is
                ' expected to always carry a key.
                m_iPruefschrittmassnahmeNr = New SqlInt32(CInt(dtToReturn.Rows(0)("PruefschrittmassnahmeNr")))
                ' Each nullable column follows the same pattern: DBNull becomes the matching Sql
                ' Null, and any other value is converted and wrapped. An Update after SelectOne
                ' therefore writes NULLs back as NULL.
                If dtToReturn.Rows(0)("Pruefschrittfindingnr") Is DBNull.Value Then
                    m_iPruefschrittfindingnr = SqlInt32.Null
                Else
                    m_iPruefschrittfindingnr = New SqlInt32(CInt(dtToReturn.Rows(0)("Pruefschrittfindingnr")))
                End If
                If dtToReturn.Rows(0)("Kurzbeschreibung") Is DBNull.Value Then
                    m_sKurzbeschreibung = SqlString.Null
                Else
                    m_sKurzbeschreibung = New SqlString(CStr(dtToReturn.Rows(0)("Kurzbeschreibung")))
                End If
                If dtToReturn.Rows(0)("Beschreibung") Is DBNull.Value Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = New SqlString(CStr(dtToReturn.Rows(0)("Beschreibung")))
                End If
                If dtToReturn.Rows(0)("MassnahmeResultat") Is DBNull.Value Then
                    m_sMassnahmeResultat = SqlString.Null
                Else
                    m_sMassnahmeResultat = New SqlString(CStr(dtToReturn.Rows(0)("MassnahmeResultat")))
                End If
                If dtToReturn.Rows(0)("MassnahmeStatusNr") Is DBNull.Value Then
                    m_iMassnahmeStatusNr = SqlInt32.Null
                Else
                    m_iMassnahmeStatusNr = New SqlInt32(CInt(dtToReturn.Rows(0)("MassnahmeStatusNr")))
                End If
                If dtToReturn.Rows(0)("Termin") Is DBNull.Value Then
                    m_daTermin = SqlDateTime.Null
                Else
                    ' SqlDateTime only accepts the SQL datetime range, so a value outside it would
                    ' throw here and be wrapped by the Catch.
                    m_daTermin = New SqlDateTime(CDate(dtToReturn.Rows(0)("Termin")))
                End If
                If dtToReturn.Rows(0)("VerantwortungNr") Is DBNull.Value Then
                    m_iVerantwortungNr = SqlInt32.Null
                Else
                    m_iVerantwortungNr = New SqlInt32(CInt(dtToReturn.Rows(0)("VerantwortungNr")))
                End If
                If dtToReturn.Rows(0)("Aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    ' A bit column arrives as a Boolean, so CBool only unboxes it. For example, a
                    ' stored 1 becomes SqlBoolean.True.
                    m_bAktiv = New SqlBoolean(CBool(dtToReturn.Rows(0)("Aktiv")))
                End If
                If dtToReturn.Rows(0)("Erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlDateTime(CDate(dtToReturn.Rows(0)("Erstellt_am")))
                End If
                If dtToReturn.Rows(0)("Mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CDate(dtToReturn.Rows(0)("Mutiert_am")))
                End If
                If dtToReturn.Rows(0)("Mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    ' Last column copied; the fields are now a full copy of row 0, while the
                    ' returned table keeps all rows the procedure produced.
                    m_iMutierer = New SqlInt32(CInt(dtToReturn.Rows(0)("Mutierer")))
                End If
            End If
            Return dtToReturn
        Catch ex As Exception
            Throw New Exception("clsPruefSchrittMassnahme::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                ' the sqlConnection was created in this function, so close it here
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()   ' Clean up command object
            ' The adapter is disposed along with the command, but the returned DataTable stays
            ' usable because it is detached from both.
            sdaAdapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns every row the procedure yields. Unlike SelectOne it never writes into the fields, so
    ''' the instance state is unchanged.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_PruefSchrittMassnahme_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        Dim dtToReturn As DataTable = New DataTable("PruefSchrittMassnahme")
        Dim sdaAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        cmdToExecute.Connection = MyBase.m_scoMainConnection ' set Connection

        Try
            ' Only the error-code output is sent, because the procedure takes no filter.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                ' the sql-command uses the local connection, so open it.
                m_scoMainConnection.Open()
            Else
                ' this command uses the ConnectionProvider
                ' Check wether we are in a transaction or not. If yes, we have to Enlist the command in the transaction
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' An empty result is returned as an empty table, not as an error, as long as the code
            ' is 0.
            sdaAdapter.Fill(dtToReturn)
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32)))

            If Not (m_iErrorCode.Equals(New SqlInt32(0))) Then
                ' The error code is checked only after the table is filled, so a non-zero code
                ' discards rows already read.
                Throw New Exception("Stored Procedure 'pr_PruefSchrittMassnahme_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return dtToReturn

        Catch ex As Exception
            Throw New Exception("clsPruefSchrittMassnahme::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                ' the sqlConnection was created in this function, so close it here
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()   ' Clean up command object
            sdaAdapter.Dispose()
        End Try
    End Function

#End Region

#Region "Properties"
    ' Primary Key
    Public Property iPruefschrittmassnahmeNr As SqlInt32
        Get
            Return m_iPruefschrittmassnahmeNr
        End Get
        Set(Value As SqlInt32)
            If (Value.IsNull) Then
                ' Rejecting Null here protects the key used by Update, Delete and SelectOne. For
                ' example, setting SqlInt32.Null throws ArgumentOutOfRangeException. SelectOne
                ' writes the field directly and bypasses this check.
                Throw (New ArgumentOutOfRangeException("iPruefschrittmassnahmeNr", "iPruefschrittmassnahmeNr can't be NULL"))
            Else
                m_iPruefschrittmassnahmeNr = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' From here on, setters store the value unchecked, including Null, which Insert and Update
    ''' then send as NULL.
    ''' </summary>
    Public Property iPruefschrittfindingnr As SqlInt32
        Get
            Return m_iPruefschrittfindingnr
        End Get
        Set(Value As SqlInt32)
            m_iPruefschrittfindingnr = Value
        End Set
    End Property
    Public Property sKurzbeschreibung As SqlString
        Get
            Return m_sKurzbeschreibung
        End Get
        Set(Value As SqlString)
            m_sKurzbeschreibung = Value
        End Set
    End Property
    Public Property sBeschreibung As SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(Value As SqlString)
            m_sBeschreibung = Value
        End Set
    End Property
    Public Property sMassnahmeResultat As SqlString
        Get
            Return m_sMassnahmeResultat
        End Get
        Set(Value As SqlString)
            m_sMassnahmeResultat = Value
        End Set
    End Property
    ''' <summary>
    ''' The status number is stored and sent as given; this class does not check it against any list
    ''' of allowed values.
    ''' </summary>
    Public Property iMassnahmeStatusNr As SqlInt32
        Get
            Return m_iMassnahmeStatusNr
        End Get
        Set(Value As SqlInt32)
            m_iMassnahmeStatusNr = Value
        End Set
    End Property
    ''' <summary>
    ''' daTermin is sent as a DateTime parameter, so the value must fit the SQL datetime range when
    ''' Insert or Update runs.
    ''' </summary>
    Public Property daTermin As SqlDateTime
        Get
            Return m_daTermin
        End Get
        Set(Value As SqlDateTime)
            m_daTermin = Value
        End Set
    End Property
    Public Property iVerantwortungNr As SqlInt32
        Get
            Return m_iVerantwortungNr
        End Get
        Set(Value As SqlInt32)
            m_iVerantwortungNr = Value
        End Set
    End Property
    ''' <summary>
    ''' A Null bAktiv is sent as NULL rather than False; only SelectOne turns a stored bit back into
    ''' True or False.
    ''' </summary>
    Public Property bAktiv As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(Value As SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property
    ''' <summary>
    ''' daErstellt_am and daMutiert_am are passed exactly as set by the caller; nothing in this
    ''' class fills or updates them.
    ''' </summary>
    Public Property daErstellt_am As SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(Value As SqlDateTime)
            m_daErstellt_am = Value
        End Set
    End Property
    Public Property daMutiert_am As SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(Value As SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property
    ''' <summary>
    ''' iMutierer, like the other non-key properties, is only read by Insert and Update and
    ''' refreshed by SelectOne.
    ''' </summary>
    Public Property iMutierer As SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(Value As SqlInt32)
            m_iMutierer = Value
        End Set
    End Property

#End Region

End Class
End Namespace
