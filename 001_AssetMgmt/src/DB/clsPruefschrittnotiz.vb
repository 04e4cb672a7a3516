' Maps one note record onto SQL-typed fields and moves it to and from the database through five
' stored procedures: insert, update, delete, fetch by key and fetch all. Each operation builds its
' own SqlCommand, binds fields as parameters plus an output error code, and picks up the
' connection, provider, rows-affected and error-code members from the base class. A locally
' created connection is opened and closed around the call; otherwise the command joins the
' provider's pending transaction. A nonzero error code becomes an exception. SelectOne also copies
' the first returned row back into the fields, so callers set the key, call SelectOne, then read
' the properties.
Option Strict On
Option Explicit On

Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    ''' <summary>
    ''' Overrides the five operations of the base class; all of them share the same connection,
    ''' transaction and error-handling pattern, so a change to that pattern has to be repeated in
    ''' each.
    ''' </summary>
    Public Class clsPruefschrittnotiz
        Inherits clsDBInteractionBase

#Region "Private Member variables..."
        ''' <summary>
        ''' The fields use System.Data.SqlTypes structures so each one can hold SQL NULL; a fresh
        ''' instance starts with every field Null until it is set or loaded.
        ''' </summary>
        Private m_bAktiv As SqlBoolean
        Private m_daMutiert_am As SqlDateTime
        Private m_daErstellt_am As SqlDateTime
        Private m_iMutierer As SqlInt32
        Private m_iPruefschrittnr As SqlInt32
        ''' <summary>
        ''' Key of the record and the only input to Delete and SelectOne; its property setter is the
        ''' only one that refuses Null.
        ''' </summary>
        Private m_iPruefschrittnotizNr As SqlInt32
        Private m_sNotiz As SqlString
#End Region

        ''' <summary>
        ''' Nothing is initialised here beyond the base class, so all fields remain Null after
        ''' construction.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Sends all seven fields, key included, as inputs; apart from the error code and rows
        ''' affected nothing is read back. Returns True on success and never returns False, because
        ''' every failure leaves as an exception.
        ''' </summary>
        Public Overrides Function Insert() As Boolean
            Dim _sqlCmd As New SqlCommand
            _sqlCmd.CommandText = "dbo.[pr_Pruefschrittnotiz_Insert]"
            _sqlCmd.CommandType = CommandType.StoredProcedure
            _sqlCmd.Connection = m_scoMainConnection

            Try
                ' Constructor arguments in order: name, type, size, direction, isNullable,
                ' precision 10, scale 0, empty source column, DataRowVersion.Proposed, value.
                ' Source column and row version only matter to a DataAdapter update, not to
                ' ExecuteNonQuery.
                _sqlCmd.Parameters.Add(New SqlParameter("@iPruefschrittnotizNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittnotizNr))
                _sqlCmd.Parameters.Add(New SqlParameter("@iPruefschrittnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittnr))
                ' The note text is sent with a declared VarChar size of 4098.
                _sqlCmd.Parameters.Add(New SqlParameter("@sNotiz", SqlDbType.VarChar, 4098, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sNotiz))
                _sqlCmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
                _sqlCmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                _sqlCmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                _sqlCmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
                ' Passing m_iErrorCode as the initial value makes the parameter SqlInt32-typed, so
                ' after execution its Value comes back as SqlInt32, which the double CType below
                ' relies on.
                _sqlCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                ' Only a connection this object created is opened here. A provider's connection is
                ' expected open already, and if it has a pending transaction the command must be
                ' enlisted, because SqlClient refuses to run a command on a connection with a
                ' pending local transaction unless Transaction is set.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                        _sqlCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Rows affected is kept on the inherited member for callers; its value depends on
                ' what the procedure reports.
                m_iRowsAffected = _sqlCmd.ExecuteNonQuery

                ' Converting SqlInt32 to Integer throws SqlNullValueException if the procedure
                ' left the error code NULL, so that case also ends up as an exception.
                m_iErrorCode = New SqlInt32(CType(CType(_sqlCmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))
                If Not m_iErrorCode.Equals(CType(0, SqlInt32)) Then
                    ' Example: a code of 5 yields "...reported the ErrorCode: 5"; the Catch below
                    ' wraps it again, so callers find this message in InnerException.
                    Throw New Exception("Stored Procedure 'pr_Pruefschrittnotiz_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch _err As Exception
                ' Every exception, including the error-code one and the SqlNullValueException
                ' case, is rethrown wrapped with the method name, with the original kept as
                ' InnerException.
                Throw New Exception("clsPruefschrittnotiz::Insert::Error occured.", _err)
            Finally
                ' Only a locally created connection is closed; a provider's connection stays open
                ' so later commands in the same transaction can use it.
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _sqlCmd.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Same parameter list and flow as Insert with only the procedure name and messages
        ''' differing, so a field added to the record must be added in both places.
        ''' </summary>
        Public Overrides Function Update() As Boolean
            Dim _sqlCmd As New SqlCommand
            _sqlCmd.CommandText = "dbo.[pr_Pruefschrittnotiz_Update]"
            _sqlCmd.CommandType = CommandType.StoredProcedure
            _sqlCmd.Connection = m_scoMainConnection

            Try
                _sqlCmd.Parameters.Add(New SqlParameter("@iPruefschrittnotizNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittnotizNr))
                _sqlCmd.Parameters.Add(New SqlParameter("@iPruefschrittnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittnr))
                _sqlCmd.Parameters.Add(New SqlParameter("@sNotiz", SqlDbType.VarChar, 4098, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sNotiz))
                _sqlCmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
                _sqlCmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
                _sqlCmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
                _sqlCmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
                _sqlCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                        _sqlCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                m_iRowsAffected = _sqlCmd.ExecuteNonQuery

                m_iErrorCode = New SqlInt32(CType(CType(_sqlCmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))
                If Not m_iErrorCode.Equals(CType(0, SqlInt32)) Then
                    Throw New Exception("Stored Procedure 'pr_Pruefschrittnotiz_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch _err As Exception
                Throw New Exception("clsPruefschrittnotiz::Update::Error occured.", _err)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _sqlCmd.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Only the key and the output error code are bound; the other fields are neither sent nor
        ''' changed.
        ''' </summary>
        Public Overrides Function Delete() As Boolean
            Dim _sqlCmd As New SqlCommand
            _sqlCmd.CommandText = "dbo.[pr_Pruefschrittnotiz_Delete]"
            _sqlCmd.CommandType = CommandType.StoredProcedure
            _sqlCmd.Connection = m_scoMainConnection

            Try
                _sqlCmd.Parameters.Add(New SqlParameter("@iPruefschrittnotizNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittnotizNr))
                _sqlCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                        _sqlCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                m_iRowsAffected = _sqlCmd.ExecuteNonQuery
                m_iErrorCode = New SqlInt32(CType(CType(_sqlCmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))

                If Not m_iErrorCode.Equals(CType(0, SqlInt32)) Then
                    Throw New Exception("Stored Procedure 'pr_Pruefschrittnotiz_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return True
            Catch _err As Exception
                Throw New Exception("clsPruefschrittnotiz::Delete::Error occured.", _err)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _sqlCmd.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Runs the fetch-by-key procedure for m_iPruefschrittnotizNr and returns the result table,
        ''' loading the first row into the fields as a side effect.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable
            Dim _sqlCmd As New SqlCommand
            _sqlCmd.CommandText = "dbo.[pr_Pruefschrittnotiz_SelectOne]"
            _sqlCmd.CommandType = CommandType.StoredProcedure

            Dim _dt As New DataTable("Pruefschrittnotiz")
            ' The adapter holds a reference to the command, so assigning Connection after the
            ' adapter is built still takes effect for Fill.
            Dim _sqlDa As New SqlDataAdapter(_sqlCmd)
            _sqlCmd.Connection = m_scoMainConnection

            Try
                Dim _dr As DataRow

                _sqlCmd.Parameters.Add(New SqlParameter("@iPruefschrittnotizNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittnotizNr))
                _sqlCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                        _sqlCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Output parameter values are only available once the data reader is closed, which
                ' Fill does before returning; that is why the error code is read after it.
                _sqlDa.Fill(_dt)

                m_iErrorCode = New SqlInt32(CType(CType(_sqlCmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))
                If Not m_iErrorCode.Equals(CType(0, SqlInt32)) Then
                    Throw New Exception("Stored Procedure 'pr_Pruefschrittnotiz_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                ' An empty result is not an error: the fields keep their previous values and an
                ' empty table is returned. Only the first row is loaded when several come back.
                If _dt.Rows.Count > 0 Then
                    _dr = _dt.Rows(0)

                    ' The key column is converted without a DBNull check, so a NULL key in the
                    ' result would make the conversion throw and be wrapped by the Catch.
                    m_iPruefschrittnotizNr = New SqlInt32(CType(_dr.Item("PruefschrittnotizNr"), Integer))

                    ' Each remaining column maps DBNull to the matching Null value, e.g. a row
                    ' with Notiz NULL leaves sNotiz.IsNull True rather than holding an empty
                    ' string.
                    If _dr.Item("Pruefschrittnr") Is System.DBNull.Value Then
                        m_iPruefschrittnr = SqlInt32.Null
                    Else
                        m_iPruefschrittnr = New SqlInt32(CType(_dr.Item("Pruefschrittnr"), Integer))
                    End If

                    If _dr.Item("Notiz") Is System.DBNull.Value Then
                        m_sNotiz = SqlString.Null
                    Else
                        m_sNotiz = New SqlString(CType(_dr.Item("Notiz"), String))
                    End If

                    If _dr.Item("Aktiv") Is System.DBNull.Value Then
                        m_bAktiv = SqlBoolean.Null
                    Else
                        m_bAktiv = New SqlBoolean(CType(_dr.Item("Aktiv"), Boolean))
                    End If

                    ' The returned Date is wrapped in SqlDateTime, whose range starts in 1753;
                    ' values from a SQL datetime column always fit.
                    If _dr.Item("Erstellt_am") Is System.DBNull.Value Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        m_daErstellt_am = New SqlDateTime(CType(_dr.Item("Erstellt_am"), Date))
                    End If

                    If _dr.Item("Mutiert_am") Is System.DBNull.Value Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = New SqlDateTime(CType(_dr.Item("Mutiert_am"), Date))
                    End If

                    If _dr.Item("Mutierer") Is System.DBNull.Value Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        m_iMutierer = New SqlInt32(CType(_dr.Item("Mutierer"), Integer))
                    End If

                End If
                ' The table is returned as well, so callers may read either the DataTable or the
                ' properties.
                Return _dt
            Catch _err As Exception
                Throw New Exception("clsPruefschrittnotiz::SelectOne::Error occured.", _err)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _sqlCmd.Dispose()
                ' The adapter is disposed together with the command because it was created for
                ' this call only.
                _sqlDa.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Returns every row the procedure yields; no record fields are touched, only m_iErrorCode.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable
            Dim _sqlCmd As New SqlCommand
            _sqlCmd.CommandText = "dbo.[pr_Pruefschrittnotiz_SelectAll]"
            _sqlCmd.CommandType = CommandType.StoredProcedure

            Dim _dt As New DataTable("Pruefschrittnotiz")
            Dim _sqlDa As New SqlDataAdapter(_sqlCmd)
            _sqlCmd.Connection = m_scoMainConnection

            Try
                ' Only the output error code is bound, since the procedure takes no inputs here.
                _sqlCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Open()
                Else
                    If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                        _sqlCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If
                End If

                ' Fill runs inside the same open/enlist logic as the other operations, so with a
                ' pending provider transaction it reads within that transaction.
                _sqlDa.Fill(_dt)
                m_iErrorCode = New SqlInt32(CType(CType(_sqlCmd.Parameters("@iErrorCode").Value, SqlInt32), Integer))
                If Not m_iErrorCode.Equals(CType(0, SqlInt32)) Then
                    Throw New Exception("Stored Procedure 'pr_Pruefschrittnotiz_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                Return _dt
            Catch _err As Exception
                Throw New Exception("clsPruefschrittnotiz::SelectAll::Error occured.", _err)
            Finally
                If m_bMainConnectionIsCreatedLocal Then
                    m_scoMainConnection.Close()
                End If
                _sqlCmd.Dispose()
                _sqlDa.Dispose()
            End Try
        End Function

#Region "Public Properties..."
        ''' <summary>
        ''' The key property is what callers set before SelectOne or Delete.
        ''' </summary>
        Public Property iPruefschrittnotizNr() As SqlInt32
            Get
                Return m_iPruefschrittnotizNr
            End Get

            Set(ByVal Value As SqlInt32)
                ' A Null key is rejected with ArgumentOutOfRangeException; SelectOne writes the
                ' field directly and so does not pass through this check.
                If Value.IsNull Then
                    Throw New ArgumentOutOfRangeException("iPruefschrittnotizNr", "iPruefschrittnotizNr can't be NULL")
                Else
                    m_iPruefschrittnotizNr = Value
                End If
            End Set
        End Property

        Public Property iPruefschrittnr() As SqlInt32
            Get
                Return m_iPruefschrittnr
            End Get

            Set(ByVal Value As SqlInt32)
                ' Null is accepted here and by the remaining setters, and reaches the procedures
                ' as a SQL NULL parameter.
                m_iPruefschrittnr = Value
            End Set
        End Property

        Public Property sNotiz() As SqlString
            Get
                Return m_sNotiz
            End Get

            Set(ByVal Value As SqlString)
                m_sNotiz = Value
            End Set
        End Property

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
#End Region

    End Class

End Namespace
