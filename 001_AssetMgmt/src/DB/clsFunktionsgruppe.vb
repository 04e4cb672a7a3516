' Maps one function-group row to typed fields and moves it to and from SQL Server through five
' stored procedures, using connection and transaction state inherited from the base class. Callers
' set the properties and then call Insert or Update, set the key and call Delete, or set the key
' and call SelectOne, which loads the fields from the first returned row and also returns the
' table. SelectAll returns every row and leaves the fields alone. Each method builds a new
' SqlCommand, adds parameters from the fields plus an output error code, runs it on the shared
' main connection and turns a non-zero code into an exception. A locally created connection is
' opened and closed around each call; an externally provided one must already be open, and its
' pending transaction is attached to the command.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB

Public Class clsFunktionsgruppe
    Inherits clsDBInteractionBase

#Region " Member variables "
    ''' <summary>
    ''' The fields use System.Data.SqlTypes structures so each column can hold a database NULL. The
    ''' parameters pass their Null state on as NULL, and SelectOne sets them back to Null for DBNull
    ''' cells.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iMandantnr As SqlInt32
    ''' <summary>
    ''' Key of the row. It is the only value Delete and SelectOne send, and the only input parameter
    ''' declared not nullable. Its property setter rejects Null.
    ''' </summary>
    Private m_iFunktionsgruppenr As SqlInt32
    ''' <summary>
    ''' Sent as VarChar with size 255. An explicit parameter Size limits how much of a longer string
    ''' is sent to the server.
    ''' </summary>
    Private m_sZugehoerigkeit As SqlString
    Private m_sBezeichnung As SqlString
    Private m_sBeschreibung As SqlString
#End Region

#Region " Constructor and Destructor "
    ''' <summary>
    ''' Only chains to the base constructor. Connection setup is whatever the base class does, so
    ''' the main connection and its related flags must be ready before any CRUD method is called.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " CRUD methods "
    ''' <summary>
    ''' Writes the current field values through pr_funktionsgruppe_Insert. It returns True only when
    ''' the procedure reports error code 0; every other outcome ends in an exception. The caller
    ''' supplies the key, because it is passed as an input parameter and is never read back.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        ' A new command is built on every call and disposed in Finally, so no parameters carry
        ' over between calls.
        Dim cmd As New SqlCommand
        cmd.CommandText = "dbo.[pr_funktionsgruppe_Insert]"
        cmd.CommandType = CommandType.StoredProcedure
        ' Uses the inherited main connection, which may be this object's own or one shared through
        ' a connection provider, as the branch below shows.
        cmd.Connection = m_scoMainConnection

        Try

            ' Constructor arguments in order: name, type, size, direction, nullable, precision,
            ' scale, source column, row version, value. Precision 10 matches a 32-bit int. The
            ' source column and row version only matter for DataAdapter use and play no part here.
            cmd.Parameters.Add(New SqlParameter("@ifunktionsgruppenr", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                False, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iFunktionsgruppenr))
            ' Bezeichnung and Beschreibung are both sent as VarChar of size 50. For example, a
            ' 60-character text reaches the procedure cut to its first 50 characters.
            cmd.Parameters.Add(New SqlParameter("@sbezeichnung", _
                                                SqlDbType.VarChar, _
                                                50, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_sBezeichnung))
            cmd.Parameters.Add(New SqlParameter("@sbeschreibung", _
                                                SqlDbType.VarChar, _
                                                50, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_sBeschreibung))
            cmd.Parameters.Add(New SqlParameter("@szugehoerigkeit", _
                                                SqlDbType.VarChar, _
                                                255, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_sZugehoerigkeit))
            ' Mandantnr, Mutierer, Aktiv and the two date fields are declared nullable, so leaving
            ' them Null makes the procedure receive NULL.
            cmd.Parameters.Add(New SqlParameter("@imandantnr", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iMandantnr))
            cmd.Parameters.Add(New SqlParameter("@baktiv", _
                                                SqlDbType.Bit, _
                                                1, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_bAktiv))
            cmd.Parameters.Add(New SqlParameter("@daerstellt_am", _
                                                SqlDbType.DateTime, _
                                                8, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_daErstellt_am))
            cmd.Parameters.Add(New SqlParameter("@damutiert_am", _
                                                SqlDbType.DateTime, _
                                                8, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_daMutiert_am))
            cmd.Parameters.Add(New SqlParameter("@imutierer", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iMutierer))
            ' The output error code is declared last. Its initial value is not sent to the server
            ' for an output parameter and is replaced by what the procedure returns.
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Output, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iErrorCode))

            ' Ownership decides the branch. A connection this object created is opened here and
            ' closed in Finally. A provider's connection is neither opened nor closed here, so it
            ' must already be open.
            If (Me.m_bMainConnectionIsCreatedLocal) Then
                Me.m_scoMainConnection.Open()
            Else
                ' SqlClient rejects a command on a connection with an open local transaction
                ' unless the command carries that transaction, so the provider's pending
                ' transaction is attached before running.
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' The affected row count is kept in the inherited field for callers. The result of
            ' this method does not depend on it.
            m_iRowsAffected = cmd.ExecuteNonQuery
            ' The output value is read only after execution, when SqlClient has filled it. If the
            ' value cannot be converted, the Catch below wraps that failure too.
            Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))

            ' This exception is thrown inside the Try, so the Catch below wraps it. Callers see
            ' the generic Insert message, and the procedure's code appears in the inner
            ' exception's message.
            If (Not Me.m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_funktionsgruppe_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            Else
                Return True
            End If

        Catch ex As Exception
            ' Every failure, whether from the connection, from execution or from a non-zero code,
            ' ends up here as one outer exception with the original kept as InnerException.
            Throw New Exception("clsFunktionsgruppe::Insert::Error occured.", ex)

        Finally
            ' Runs on success and on failure, so a local connection is never left open. A
            ' provider's connection stays open for the rest of its transaction or batch.
            If Me.m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Same flow and parameter set as Insert, but calls pr_funktionsgruppe_Update. The row it
    ''' targets depends on how that procedure uses the key, and all other fields are sent as they
    ''' stand, so fields left Null are passed as NULL.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim cmd As New SqlCommand
        cmd.CommandText = "dbo.[pr_funktionsgruppe_Update]"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = m_scoMainConnection

        Try

            ' The key is the first parameter and must not be Null. The remaining parameters match
            ' the Insert ones in name, type and size.
            cmd.Parameters.Add(New SqlParameter("@ifunktionsgruppenr", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                False, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iFunktionsgruppenr))
            cmd.Parameters.Add(New SqlParameter("@sbezeichnung", _
                                                SqlDbType.VarChar, _
                                                50, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_sBezeichnung))
            cmd.Parameters.Add(New SqlParameter("@sbeschreibung", _
                                                SqlDbType.VarChar, _
                                                50, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_sBeschreibung))
            cmd.Parameters.Add(New SqlParameter("@szugehoerigkeit", _
                                                SqlDbType.VarChar, _
                                                255, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_sZugehoerigkeit))
            cmd.Parameters.Add(New SqlParameter("@imandantnr", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iMandantnr))
            cmd.Parameters.Add(New SqlParameter("@baktiv", _
                                                SqlDbType.Bit, _
                                                1, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_bAktiv))
            cmd.Parameters.Add(New SqlParameter("@daerstellt_am", _
                                                SqlDbType.DateTime, _
                                                8, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_daErstellt_am))
            cmd.Parameters.Add(New SqlParameter("@damutiert_am", _
                                                SqlDbType.DateTime, _
                                                8, _
                                                ParameterDirection.Input, _
                                                True, _
                                                0, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_daMutiert_am))
            cmd.Parameters.Add(New SqlParameter("@imutierer", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iMutierer))
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Output, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iErrorCode))

            ' Same ownership rule as in Insert: open only a connection this object created,
            ' otherwise join the provider's pending transaction.
            If (Me.m_bMainConnectionIsCreatedLocal) Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' m_iRowsAffected may be 0 when no row matched. The method still returns True if the
            ' error code is 0.
            m_iRowsAffected = cmd.ExecuteNonQuery
            Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not Me.m_iErrorCode.Equals(New SqlInt32(0))) Then
                ' Wrapped by the Catch below, as in Insert.
                Throw New Exception("Stored Procedure 'pr_funktionsgruppe_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            Else
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("clsFunktionsgruppe::Update::Error occured.", ex)

        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Sends only the key and the output error code to pr_funktionsgruppe_Delete. The other fields
    ''' are ignored and are not cleared afterwards.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmd As New SqlCommand
        cmd.CommandText = "dbo.[pr_funktionsgruppe_Delete]"
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Connection = m_scoMainConnection

        Try

            ' The key must be set through iFunktionsgruppenr first, because no other value
            ' identifies the row for this call.
            cmd.Parameters.Add(New SqlParameter("@ifunktionsgruppenr", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                False, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iFunktionsgruppenr))
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Output, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iErrorCode))

            If (Me.m_bMainConnectionIsCreatedLocal) Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' For example, a key with no matching row where the procedure reports 0 leaves
            ' m_iRowsAffected at 0 and still returns True.
            m_iRowsAffected = cmd.ExecuteNonQuery
            Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))

            ' The same non-zero check as the other methods, so a procedure-side refusal surfaces
            ' as a wrapped exception.
            If (Not Me.m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_funktionsgruppe_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            Else
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("clsFunktionsgruppe::Delete::Error occured.", ex)

        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Fetches the row for the current key into a DataTable, copies its first row into the fields
    ''' and returns the table. With no rows, the fields keep their previous values and an empty
    ''' table is returned.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim cmd As New SqlCommand
        cmd.CommandText = "dbo.[pr_funktionsgruppe_SelectOne]"
        cmd.CommandType = CommandType.StoredProcedure
        ' The table is named after the entity. It is created before the Try so it can be returned
        ' after Fill.
        Dim dt As New DataTable("funktionsgruppe")
        ' The adapter wraps the same command object, so the parameters added below are the ones
        ' Fill sends.
        Dim adp As New SqlDataAdapter(cmd)
        cmd.Connection = m_scoMainConnection

        Try

            cmd.Parameters.Add(New SqlParameter("@ifunktionsgruppenr", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Input, _
                                                False, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iFunktionsgruppenr))
            cmd.Parameters.Add(New SqlParameter("@iErrorCode", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Output, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iErrorCode))

            ' The connection is opened here for a local connection even though Fill could open it
            ' itself. Either way Finally closes the local connection.
            If (Me.m_bMainConnectionIsCreatedLocal) Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Fill runs the procedure and closes its reader before returning, which is when the
            ' output error code becomes available on the parameter.
            adp.Fill(dt)
            ' The code is checked before any field is touched, so a non-zero code leaves the
            ' fields as they were.
            Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not Me.m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_funktionsgruppe_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' Only the first row is used, even if the procedure returns more than one.
            If dt.Rows.Count > 0 Then
                ' The key is converted without a DBNull test, unlike every column below. The
                ' Integer converts implicitly to SqlInt32.
                Me.m_iFunktionsgruppenr = CType(dt.Rows(0)("funktionsgruppenr"), Integer)
                ' Each nullable column is tested against DBNull.Value. For example, a row whose
                ' bezeichnung cell is DBNull sets m_sBezeichnung to SqlString.Null, while the text
                ' "Werkstatt" becomes a non-null SqlString holding that text.
                If dt.Rows(0)("bezeichnung") Is DBNull.Value Then
                    m_sBezeichnung = SqlString.Null
                Else
                    Me.m_sBezeichnung = CType(dt.Rows(0)("bezeichnung"), String)
                End If
                If dt.Rows(0)("beschreibung") Is DBNull.Value Then
                    m_sBeschreibung = SqlString.Null
                Else
                    Me.m_sBeschreibung = CType(dt.Rows(0)("beschreibung"), String)
                End If
                If dt.Rows(0)("zugehoerigkeit") Is DBNull.Value Then
                    m_sZugehoerigkeit = SqlString.Null
                Else
                    Me.m_sZugehoerigkeit = CType(dt.Rows(0)("zugehoerigkeit"), String)
                End If
                ' The Integer converts implicitly to SqlInt32, so a stored 3 gives a non-null
                ' SqlInt32 with value 3.
                If dt.Rows(0)("mandantnr") Is DBNull.Value Then
                    m_iMandantnr = SqlInt32.Null
                Else
                    Me.m_iMandantnr = CType(dt.Rows(0)("mandantnr"), Integer)
                End If
                ' The bit column arrives as Boolean and converts implicitly to SqlBoolean, so a
                ' NULL bit is told apart from False.
                If dt.Rows(0)("aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    Me.m_bAktiv = CType(dt.Rows(0)("aktiv"), Boolean)
                End If
                ' Both timestamps go through Date into SqlDateTime, and a DBNull cell maps to
                ' SqlDateTime.Null. Values of the SQL datetime type fit the SqlDateTime range.
                If dt.Rows(0)("erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    Me.m_daErstellt_am = CType(dt.Rows(0)("erstellt_am"), Date)
                End If
                If dt.Rows(0)("mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    Me.m_daMutiert_am = CType(dt.Rows(0)("mutiert_am"), Date)
                End If
                If dt.Rows(0)("mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    Me.m_iMutierer = CType(dt.Rows(0)("mutierer"), Integer)
                End If
            End If

            ' The table is returned even though its values have been copied into the fields, so
            ' callers can use either.
            Return dt

        Catch ex As Exception
            ' Also wraps the non-zero error code exception thrown above.
            Throw New Exception("clsFunktionsgruppe::SelectOne::Error occured.", ex)

        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
            ' Only the adapter and command are disposed. The filled DataTable stays usable by the
            ' caller.
            adp.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Returns every row the procedure yields as a new DataTable and does not change any field. Its
    ''' only parameter is the output error code.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim cmd As New SqlCommand
        cmd.CommandText = "dbo.[pr_funktionsgruppe_SelectAll]"
        cmd.CommandType = CommandType.StoredProcedure
        Dim dt As New DataTable("funktionsgruppe")
        Dim adp As New SqlDataAdapter(cmd)
        cmd.Connection = m_scoMainConnection

        Try

            cmd.Parameters.Add(New SqlParameter("@iErrorCode", _
                                                SqlDbType.Int, _
                                                4, _
                                                ParameterDirection.Output, _
                                                True, _
                                                10, _
                                                0, _
                                                "", _
                                                DataRowVersion.Proposed, _
                                                Me.m_iErrorCode))

            If (Me.m_bMainConnectionIsCreatedLocal) Then
                Me.m_scoMainConnection.Open()
            Else
                If Me.m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmd.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' With no rows, Fill leaves an empty table with the result's columns, and that table
            ' is returned if the code is 0.
            adp.Fill(dt)
            Me.m_iErrorCode = New SqlInt32(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32))

            If (Not Me.m_iErrorCode.Equals(New SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_funktionsgruppe_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            Else
                ' This return is reached only with error code 0. Every other outcome leaves
                ' through the wrapped exception.
                Return dt
            End If

        Catch ex As Exception
            Throw New Exception("clsFunktionsgruppe::SelectAll::Error occured.", ex)

        Finally
            If Me.m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmd.Dispose()
            adp.Dispose()
        End Try
    End Function
#End Region

#Region " Public Properties "
    ''' <summary>
    ''' Key used by every CRUD method. It must be set before Delete or SelectOne, and SelectOne
    ''' overwrites it from the returned row.
    ''' </summary>
    Public Property iFunktionsgruppenr() As SqlInt32
        Get
            Return Me.m_iFunktionsgruppenr
        End Get
        Set(ByVal Value As SqlInt32)
            ' Null is rejected with ArgumentOutOfRangeException, which keeps the key non-null
            ' whenever it is set through this property.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iFunktionsgruppenr", "iFunktionsgruppenr can't be NULL")
            Else
                Me.m_iFunktionsgruppenr = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This and the other setters below store any value, including Null. Insert and Update then
    ''' pass the value to the procedure as it stands.
    ''' </summary>
    Public Property sBezeichnung() As SqlString
        Get
            Return Me.m_sBezeichnung
        End Get
        Set(ByVal Value As SqlString)
            Me.m_sBezeichnung = Value
        End Set
    End Property
    Public Property sBeschreibung() As SqlString
        Get
            Return Me.m_sBeschreibung
        End Get
        Set(ByVal Value As SqlString)
            Me.m_sBeschreibung = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored unchecked. Only the parameter size of 255 limits what reaches the database.
    ''' </summary>
    Public Property sZugehoerigkeit() As SqlString
        Get
            Return Me.m_sZugehoerigkeit
        End Get
        Set(ByVal Value As SqlString)
            Me.m_sZugehoerigkeit = Value
        End Set
    End Property
    ''' <summary>
    ''' Mandantnr is stored without validation, and Null is sent as NULL.
    ''' </summary>
    Public Property iMandantnr() As SqlInt32
        Get
            Return Me.m_iMandantnr
        End Get
        Set(ByVal Value As SqlInt32)
            Me.m_iMandantnr = Value
        End Set
    End Property
    ''' <summary>
    ''' Null here means neither true nor false and is sent as NULL.
    ''' </summary>
    Public Property bAktiv() As SqlBoolean
        Get
            Return Me.m_bAktiv
        End Get
        Set(ByVal Value As SqlBoolean)
            Me.m_bAktiv = Value
        End Set
    End Property
    ''' <summary>
    ''' Both date properties are passed through by Insert and Update as given. None of the methods
    ''' sets them.
    ''' </summary>
    Public Property daErstellt_am() As SqlDateTime
        Get
            Return Me.m_daErstellt_am
        End Get
        Set(ByVal Value As SqlDateTime)
            Me.m_daErstellt_am = Value
        End Set
    End Property
    Public Property daMutiert_am() As SqlDateTime
        Get
            Return Me.m_daMutiert_am
        End Get
        Set(ByVal Value As SqlDateTime)
            Me.m_daMutiert_am = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the dates, Mutierer is only written by the caller or by SelectOne.
    ''' </summary>
    Public Property iMutierer() As SqlInt32
        Get
            Return Me.m_iMutierer
        End Get
        Set(ByVal Value As SqlInt32)
            Me.m_iMutierer = Value
        End Set
    End Property
#End Region

End Class
End Namespace
