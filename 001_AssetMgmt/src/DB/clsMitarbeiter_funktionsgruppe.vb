' Maps one row of the mitarbeiter_funktionsgruppe table onto typed fields and moves it to and from
' SQL Server through stored procedures, one for each of insert, update, delete, single-row read
' and full listing. Callers set the properties and then call Insert, Update or Delete, or set only
' the key and call SelectOne to load the other fields from the returned row. Every method follows
' the same sequence: build a stored-procedure command on the inherited connection, add the field
' values plus an @iErrorCode output parameter, open the connection or join the provider's pending
' transaction, execute, and turn a nonzero error code into an exception. Connection state, the
' error code and the affected row count are kept in base-class fields that all these calls share.
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
''' <summary>
''' Connection handling and the m_iErrorCode and m_iRowsAffected fields come from
''' clsDBInteractionBase, whose five CRUD functions are overridden here.
''' </summary>
Public Class clsMitarbeiter_funktionsgruppe
    Inherits clsDBInteractionBase

    'db-Params
    Private m_bAktiv As SqlBoolean
    ''' <summary>
    ''' Each field mirrors one column and one procedure parameter; SqlTypes let a database NULL
    ''' round-trip, and a field never assigned keeps the SqlTypes default, which is Null, so Insert
    ''' or Update sends NULL for it.
    ''' </summary>
    Private m_daMutiert_am As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iMandantnr As SqlInt32
    Private m_iMitarbeiternr As SqlInt32
    Private m_iFunktionsgruppenr As SqlInt32
    ''' <summary>
    ''' Primary key, and the only field that Delete and SelectOne send; it is also the only
    ''' parameter declared non-nullable.
    ''' </summary>
    Private m_iMitarbeiter_funktionsgruppenr As SqlInt32

#Region "Constructors"
    ''' <summary>
    ''' Assigns no field, so every column value starts as Null until a property is set or SelectOne
    ''' loads the row.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "CRUD-Methods"
    ''' <summary>
    ''' Sends every field as input, the key included, and reads back only the error code, so the
    ''' caller must set the key beforehand and the object's fields are not refreshed from the
    ''' database; success returns True and every failure arrives as an exception, never as False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim oCmd As SqlCommand = New SqlCommand

        oCmd.CommandText = "dbo.[pr_mitarbeiter_funktionsgruppe_Insert]"
        oCmd.CommandType = CommandType.StoredProcedure
        oCmd.Connection = m_scoMainConnection

        Try
            ' Parameter names must match the procedure's own names, since SqlClient binds
            ' stored-procedure parameters by name; size 4 with precision 10 describes a SQL int.
            oCmd.Parameters.Add(New SqlParameter("@imitarbeiter_funktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_funktionsgruppenr))
            oCmd.Parameters.Add(New SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
            oCmd.Parameters.Add(New SqlParameter("@ifunktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionsgruppenr))
            oCmd.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            oCmd.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            oCmd.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            oCmd.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            oCmd.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Output slot the procedure fills with its status, where 0 means success.
            oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            ' A locally created connection is opened here and closed in Finally; a shared one is
            ' expected to be open already, and the command joins the provider's pending
            ' transaction because SqlClient refuses to run a command without it on a connection
            ' that has one.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' The row count goes into the base field for callers; zero affected rows raises no
            ' error here.
            m_iRowsAffected = oCmd.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(oCmd.Parameters.Item("@iErrorCode").Value, SqlInt32))
            ' A nonzero code, say 5, throws here, and the Catch below wraps that exception as
            ' well, so callers see the generic Insert message with the error-code message as
            ' InnerException.
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_funktionsgruppe_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If
            Return True
        Catch ex As Exception
            ' Every exception from the Try is rethrown with the class and method name, keeping the
            ' original as InnerException.
            Throw New Exception("clsMitarbeiter_funktionsgruppe::Insert::Error occured.", ex)
        Finally
            ' Only a connection this object opened is closed, so a provider-owned connection and
            ' its transaction stay open for further calls.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            oCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the row identified by the key with each field's current value, Null fields
    ''' included, so load the row with SelectOne or set every property first, or unset columns are
    ''' written as NULL.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim oCmd As SqlCommand = New SqlCommand

        oCmd.CommandText = "dbo.[pr_mitarbeiter_funktionsgruppe_Update]"
        oCmd.CommandType = CommandType.StoredProcedure
        oCmd.Connection = m_scoMainConnection

        Try
            oCmd.Parameters.Add(New SqlParameter("@imitarbeiter_funktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_funktionsgruppenr))
            oCmd.Parameters.Add(New SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
            oCmd.Parameters.Add(New SqlParameter("@ifunktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iFunktionsgruppenr))
            oCmd.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            oCmd.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            oCmd.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            oCmd.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            oCmd.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            m_iRowsAffected = oCmd.ExecuteNonQuery()
            ' The output value is read after execution, when SqlClient has filled it in.
            m_iErrorCode = New SqlInt32(CType(oCmd.Parameters.Item("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_funktionsgruppe_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("clsMitarbeiter_funktionsgruppe::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            oCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Needs only the key; the other fields are not sent and stay unchanged on the object after the
    ''' call.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim oCmd As SqlCommand = New SqlCommand

        oCmd.CommandText = "dbo.[pr_mitarbeiter_funktionsgruppe_Delete]"
        oCmd.CommandType = CommandType.StoredProcedure
        oCmd.Connection = m_scoMainConnection

        Try
            oCmd.Parameters.Add(New SqlParameter("@imitarbeiter_funktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_funktionsgruppenr))
            oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Success depends only on the error code the procedure reports, not on whether any row
            ' matched the key.
            m_iRowsAffected = oCmd.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(oCmd.Parameters.Item("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_funktionsgruppe_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("clsMitarbeiter_funktionsgruppe::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            oCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the procedure's rows as a DataTable and also copies the first row's columns into the
    ''' fields, so a following Update can send the loaded values back unchanged.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim oCmd As SqlCommand = New SqlCommand
        Dim tblData As DataTable = New DataTable("mitarbeiter_funktionsgruppe")
        ' The adapter wraps this same command object, so the parameters and connection set below
        ' are what Fill uses.
        Dim oSqlAdapter As SqlDataAdapter = New SqlDataAdapter(oCmd)

        oCmd.CommandText = "dbo.[pr_mitarbeiter_funktionsgruppe_SelectOne]"
        oCmd.CommandType = CommandType.StoredProcedure
        oCmd.Connection = m_scoMainConnection

        Try
            oCmd.Parameters.Add(New SqlParameter("@imitarbeiter_funktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_funktionsgruppenr))
            oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' Fill runs the procedure and reads its result set to the end; the error code is read
            ' afterwards because SqlClient sets output parameters only once the reader is closed.
            oSqlAdapter.Fill(tblData)
            m_iErrorCode = New SqlInt32(CType(oCmd.Parameters.Item("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_funktionsgruppe_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If
            'DataRow to members
            If tblData.Rows.Count > 0 Then

                ' With zero rows the fields keep their previous values and an empty table is
                ' returned; only row 0 is copied even if more rows come back.
                m_iMitarbeiter_funktionsgruppenr = New SqlInt32(CType(tblData.Rows(0).Item("mitarbeiter_funktionsgruppenr"), Integer))

                ' Each nullable column maps DBNull to the matching SqlTypes Null; for example, a
                ' row whose mitarbeiternr is DBNull leaves iMitarbeiternr.IsNull True, and a later
                ' Update then sends NULL for it.
                If tblData.Rows(0).Item("mitarbeiternr") Is DBNull.Value Then
                    m_iMitarbeiternr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iMitarbeiternr = New SqlInt32(CType(tblData.Rows(0).Item("mitarbeiternr"), Integer))
                End If

                If tblData.Rows(0).Item("funktionsgruppenr") Is DBNull.Value Then
                    m_iFunktionsgruppenr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iFunktionsgruppenr = New SqlInt32(CType(tblData.Rows(0).Item("funktionsgruppenr"), Integer))
                End If

                If tblData.Rows(0).Item("aktiv") Is DBNull.Value Then
                    m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
                Else
                    m_bAktiv = New SqlBoolean(CType(tblData.Rows(0).Item("aktiv"), Boolean))
                End If

                If tblData.Rows(0).Item("mandantnr") Is DBNull.Value Then
                    m_iMandantnr = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iMandantnr = New SqlInt32(CType(tblData.Rows(0).Item("mandantnr"), Integer))
                End If

                If tblData.Rows(0).Item("erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    ' Values are converted with CType to Integer, Boolean or Date before wrapping,
                    ' so a column that cannot convert raises an InvalidCastException, which the
                    ' Catch wraps like any other failure.
                    m_daErstellt_am = New SqlDateTime(CType(tblData.Rows(0).Item("erstellt_am"), Date))
                End If

                If tblData.Rows(0).Item("mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CType(tblData.Rows(0).Item("mutiert_am"), Date))
                End If

                If tblData.Rows(0).Item("mutierer") Is DBNull.Value Then
                    m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CType(tblData.Rows(0).Item("mutierer"), Integer))
                End If

            End If
            Return tblData
        Catch ex As Exception
            Throw New Exception("clsMitarbeiter_funktionsgruppe::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            oCmd.Dispose()
            ' Command and adapter are disposed on every path; the returned DataTable is not
            ' disposed and belongs to the caller.
            oSqlAdapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Lists all rows through its own procedure, takes no input and leaves every field untouched,
    ''' unlike SelectOne.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim oCmd As SqlCommand = New SqlCommand
        Dim tblData As DataTable = New DataTable("mitarbeiter_funktionsgruppe")
        Dim oSqlAdapter As SqlDataAdapter = New SqlDataAdapter(oCmd)

        oCmd.CommandText = "dbo.[pr_mitarbeiter_funktionsgruppe_SelectAll]"
        oCmd.CommandType = CommandType.StoredProcedure
        oCmd.Connection = m_scoMainConnection

        Try
            ' Only the error code is bound, since this procedure takes no input parameters.
            oCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    oCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            oSqlAdapter.Fill(tblData)
            m_iErrorCode = New SqlInt32(CType(oCmd.Parameters.Item("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_funktionsgruppe_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If
            Return tblData
        Catch ex As Exception
            Throw New Exception("clsMitarbeiter_funktionsgruppe::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            oCmd.Dispose()
            oSqlAdapter.Dispose()
        End Try
    End Function

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The key setter rejects Null with ArgumentOutOfRangeException, so the key cannot be cleared
    ''' through this property; SelectOne assigns the field directly and bypasses the check.
    ''' </summary>
    Public Property iMitarbeiter_funktionsgruppenr() As SqlInt32
        Get
            Return m_iMitarbeiter_funktionsgruppenr
        End Get
        Set(ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iMitarbeiter_funktionsgruppenr", "iMitarbeiter_funktionsgruppenr can't be NULL")
            Else
                m_iMitarbeiter_funktionsgruppenr = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the remaining setters store any value, Null included, without validation.
    ''' </summary>
    Public Property iMitarbeiternr() As SqlInt32
        Get
            Return m_iMitarbeiternr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iMitarbeiternr = Value
        End Set
    End Property

    Public Property iFunktionsgruppenr() As SqlInt32
        Get
            Return m_iFunktionsgruppenr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iFunktionsgruppenr = Value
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

    Public Property iMandantnr() As SqlInt32
        Get
            Return m_iMandantnr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iMandantnr = Value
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
