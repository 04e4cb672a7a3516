' Maps one SecurityObject row onto an object and moves it to and from the database through the
' pr_SecurityObject_Insert, Update, Delete, SelectOne and SelectAll stored procedures. The columns
' live in SqlTypes fields behind properties, so NULL can be held and sent. Insert and Update send
' every field, Delete and SelectOne send only iSecurityObjectNr, and SelectOne writes the first
' returned row back into the fields. Each method follows one sequence: build parameters, open a
' locally created connection or join a pending external transaction, execute, read @iErrorCode,
' and throw when it is not 0.
Imports System
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
    Public Class clsSecurityObject
        Inherits clsDBInteractionBase

#Region "Member Constructor(s)"


#End Region

#Region "Member Variable(s)"


#End Region

#Region "Member Function(s)"

        ''' <summary>
        ''' Sends all twelve fields to pr_SecurityObject_Insert. The key goes in as an input, so the
        ''' caller must set iSecurityObjectNr first; a key never assigned is still Null and is sent
        ''' as NULL. Returns True on error code 0 and throws otherwise, so it never returns False.
        ''' </summary>
        Public Overrides Function Insert() As Boolean

            Dim cmd As New SqlCommand()
            cmd.CommandText = "dbo.[pr_SecurityObject_Insert]"
            cmd.CommandType = CommandType.StoredProcedure

            cmd.Connection = m_scoMainConnection

            Try
                cmd.Parameters.Add(New SqlParameter("@iSecurityObjectNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSecurityObjectNr))
                ' The VarChar parameters are declared with size 50; SqlClient cuts a longer input
                ' value to the declared size instead of rejecting it.
                cmd.Parameters.Add(New SqlParameter("@sSecurityForm", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityForm))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObjectType", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObjectType))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObject", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObject))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObjectItem", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObjectItem))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObjectDescriotion", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObjectDescriotion))
                cmd.Parameters.Add(New SqlParameter("@iLevel", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iLevel))
                cmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                cmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                cmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                cmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                cmd.Parameters.Add(New SqlParameter("@iMandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
                ' m_iErrorCode only seeds this output parameter; the value that counts is read
                ' back after execution.
                cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If (m_bMainConnectionIsCreatedLocal = True) Then  '*** Connection is not external
                    m_scoMainConnection.Open()
                Else  '*** External connection
                    ' A command on a connection with an open transaction must carry that
                    ' transaction, or SqlClient refuses to execute it.
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then '*** Do we have a transaction pending? Yes, than set the trans object accordindly
                        cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If 'Leave nothing to do, all setting are done in via the clsCPConnectionProvider attached to the SqlCommand
                End If

                ' The row count is kept in m_iRowsAffected but does not decide success; only the
                ' error code does.
                m_iRowsAffected = cmd.ExecuteNonQuery()
                m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

                If (m_iErrorCode.Equals(New SqlInt32(0)) <> True) Then
                    Throw New Exception("Stored Procedure 'pr_SecurityObject_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
                Else
                    Return True
                End If

            Catch ex As Exception
                ' Every failure, including the error-code exception above, is rethrown as a new
                ' Exception with the original as InnerException, so the procedure's message is
                ' found there.
                Throw New Exception("clsSecurityObject::Insert::Error occured.", ex)
            Finally
                ' Only a locally created connection is closed; an external one stays open for its
                ' provider and any pending transaction.
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                cmd.Dispose()
            End Try

        End Function


        ''' <summary>
        ''' Sends the same twelve fields as Insert to pr_SecurityObject_Update, with
        ''' iSecurityObjectNr picking the row. Error code 0 yields True whatever m_iRowsAffected
        ''' holds, so a zero count has to be checked by the caller.
        ''' </summary>
        Public Overrides Function Update() As Boolean

            Dim cmd As New SqlCommand()
            cmd.CommandText = "dbo.[pr_SecurityObject_Update]"
            cmd.CommandType = CommandType.StoredProcedure

            cmd.Connection = m_scoMainConnection

            Try
                cmd.Parameters.Add(New SqlParameter("@iSecurityObjectNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSecurityObjectNr))
                cmd.Parameters.Add(New SqlParameter("@sSecurityForm", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityForm))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObjectType", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObjectType))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObject", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObject))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObjectItem", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObjectItem))
                cmd.Parameters.Add(New SqlParameter("@sSecurityObjectDescriotion", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSecurityObjectDescriotion))
                cmd.Parameters.Add(New SqlParameter("@iLevel", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iLevel))
                cmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
                cmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
                cmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
                cmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
                cmd.Parameters.Add(New SqlParameter("@iMandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
                cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If (m_bMainConnectionIsCreatedLocal = True) Then  '*** Connection is not external
                    m_scoMainConnection.Open()
                Else  '*** External connection
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then '*** Do we have a transaction pending? Yes, than set the trans object accordindly
                        cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If 'Leave nothing to do, all setting are done in via the clsCPConnectionProvider attached to the SqlCommand
                End If

                m_iRowsAffected = cmd.ExecuteNonQuery()
                m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

                If (m_iErrorCode.Equals(New SqlInt32(0)) <> True) Then
                    Throw New Exception("Stored Procedure 'pr_SecurityObject_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
                Else
                    Return True
                End If

            Catch ex As Exception
                ' Wrapped the same way as in Insert; the original exception stays available as
                ' InnerException.
                Throw New Exception("clsSecurityObject::Update::Error occured.", ex)
            Finally
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                cmd.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Sends only iSecurityObjectNr to pr_SecurityObject_Delete; the object's other fields keep
        ''' their values after the call.
        ''' </summary>
        Public Overrides Function Delete() As Boolean

            Dim cmd As New SqlCommand()
            cmd.CommandText = "dbo.[pr_SecurityObject_Delete]"
            cmd.CommandType = CommandType.StoredProcedure

            cmd.Connection = m_scoMainConnection

            Try
                cmd.Parameters.Add(New SqlParameter("@iSecurityObjectNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSecurityObjectNr))
                cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If (m_bMainConnectionIsCreatedLocal = True) Then  '*** Connection is not external
                    m_scoMainConnection.Open()
                Else  '*** External connection
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then '*** Do we have a transaction pending? Yes, than set the trans object accordindly
                        cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If 'Leave nothing to do, all setting are done in via the clsCPConnectionProvider attached to the SqlCommand
                End If

                ' With error code 0 the call returns True even when m_iRowsAffected is 0.
                m_iRowsAffected = cmd.ExecuteNonQuery()
                m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

                If (m_iErrorCode.Equals(New SqlInt32(0)) <> True) Then
                    Throw New Exception("Stored Procedure 'pr_SecurityObject_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
                Else
                    Return True
                End If

            Catch ex As Exception
                Throw New Exception("clsSecurityObject::Delete::Error occured.", ex)
            Finally
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                cmd.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Loads the row for iSecurityObjectNr through pr_SecurityObject_SelectOne into a DataTable
        ''' named SecurityObject, copies its first row into the fields and returns the table. With
        ''' no rows the fields are left untouched and an empty table comes back, so callers should
        ''' check Rows.Count.
        ''' </summary>
        Public Overrides Function SelectOne() As DataTable

            Dim cmd As New SqlCommand()
            cmd.CommandText = "dbo.[pr_SecurityObject_SelectOne]"
            cmd.CommandType = CommandType.StoredProcedure
            Dim dt As New DataTable("SecurityObject")

            ' The adapter keeps a reference to cmd, so the connection, parameters and transaction
            ' set below still apply when Fill runs.
            Dim da As New SqlDataAdapter(cmd)

            cmd.Connection = m_scoMainConnection

            Try
                cmd.Parameters.Add(New SqlParameter("@iSecurityObjectNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSecurityObjectNr))
                cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If (m_bMainConnectionIsCreatedLocal = True) Then  '*** Connection is not external
                    m_scoMainConnection.Open()
                Else  '*** External connection
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then '*** Do we have a transaction pending? Yes, than set the trans object accordindly
                        cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If 'Leave nothing to do, all setting are done in via the clsCPConnectionProvider attached to the SqlCommand
                End If

                ' Fill reads the whole result set and closes the reader, which is what makes the
                ' @iErrorCode output value readable on the next line; a connection that is not
                ' open is opened and closed by Fill itself.
                da.Fill(dt)
                m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

                If (m_iErrorCode.Equals(New SqlInt32(0)) <> True) Then
                    Throw New Exception("Stored Procedure 'pr_SecurityObject_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
                End If

                ' Only the first row is copied; any further rows remain in the returned table
                ' only.
                If (dt.Rows.Count > 0) Then

                    ' The key column is converted without a DBNull test, unlike the columns below;
                    ' each of those maps DBNull to the matching SqlTypes Null, so NULL stays
                    ' distinct from 0, False or an empty string.
                    m_iSecurityObjectNr = New SqlInt32(CInt(dt.Rows(0)("SecurityObjectNr")))

                    If (dt.Rows(0)("SecurityForm") Is DBNull.Value) Then
                        m_sSecurityForm = SqlString.Null
                    Else
                        m_sSecurityForm = New SqlString(CStr(dt.Rows(0)("SecurityForm")))
                    End If

                    If (dt.Rows(0)("SecurityObjectType") Is DBNull.Value) Then
                        m_sSecurityObjectType = SqlString.Null
                    Else
                        m_sSecurityObjectType = New SqlString(CStr(dt.Rows(0)("SecurityObjectType")))
                    End If

                    If (dt.Rows(0)("SecurityObject") Is DBNull.Value) Then
                        m_sSecurityObject = SqlString.Null
                    Else
                        m_sSecurityObject = New SqlString(CStr(dt.Rows(0)("SecurityObject")))
                    End If

                    If (dt.Rows(0)("SecurityObjectItem") Is DBNull.Value) Then
                        m_sSecurityObjectItem = SqlString.Null
                    Else
                        m_sSecurityObjectItem = New SqlString(CStr(dt.Rows(0)("SecurityObjectItem")))
                    End If

                    If (dt.Rows(0)("SecurityObjectDescriotion") Is DBNull.Value) Then
                        m_sSecurityObjectDescriotion = SqlString.Null
                    Else
                        m_sSecurityObjectDescriotion = New SqlString(CStr(dt.Rows(0)("SecurityObjectDescriotion")))
                    End If

                    If (dt.Rows(0)("Level") Is DBNull.Value) Then
                        m_iLevel = SqlInt32.Null
                    Else
                        m_iLevel = New SqlInt32(CInt(dt.Rows(0)("Level")))
                    End If

                    If (dt.Rows(0)("Aktiv") Is DBNull.Value) Then
                        m_bAktiv = SqlBoolean.Null
                    Else
                        m_bAktiv = New SqlBoolean(CBool(dt.Rows(0)("Aktiv")))
                    End If

                    If (dt.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                        m_daErstellt_am = SqlDateTime.Null
                    Else
                        m_daErstellt_am = New SqlDateTime(CDate(dt.Rows(0)("Erstellt_am")))
                    End If

                    If (dt.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                        m_daMutiert_am = SqlDateTime.Null
                    Else
                        m_daMutiert_am = New SqlDateTime(CDate(dt.Rows(0)("Mutiert_am")))
                    End If

                    If (dt.Rows(0)("Mutierer") Is DBNull.Value) Then
                        m_iMutierer = SqlInt32.Null
                    Else
                        m_iMutierer = New SqlInt32(CInt(dt.Rows(0)("Mutierer")))
                    End If

                    ' The column names carry no type prefix; if the procedure returns a column
                    ' under another name, the DataRow indexer throws ArgumentException, which is
                    ' wrapped at the Catch.
                    If (dt.Rows(0)("Mandantnr") Is DBNull.Value) Then
                        m_iMandantnr = SqlInt32.Null
                    Else
                        m_iMandantnr = New SqlInt32(CInt(dt.Rows(0)("Mandantnr")))
                    End If

                End If

                ' The table is returned in addition to being copied into the fields.
                Return dt

            Catch ex As Exception
                Throw New Exception("clsSecurityObject::SelectOne::Error occured.", ex)
            Finally
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                cmd.Dispose()
                ' The returned DataTable does not depend on the disposed adapter or command.
                da.Dispose()
            End Try

        End Function

        ''' <summary>
        ''' Returns every row that pr_SecurityObject_SelectAll yields as a DataTable named
        ''' SecurityObject; unlike SelectOne it leaves the fields unchanged, and its only parameter
        ''' is the error-code output.
        ''' </summary>
        Public Overrides Function SelectAll() As DataTable

            Dim cmd As New SqlCommand()
            cmd.CommandText = "dbo.[pr_SecurityObject_SelectAll]"
            cmd.CommandType = CommandType.StoredProcedure
            Dim dt As New DataTable("SecurityObject")

            Dim da As New SqlDataAdapter(cmd)

            cmd.Connection = m_scoMainConnection

            Try
                cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

                If (m_bMainConnectionIsCreatedLocal = True) Then  '*** Connection is not external
                    m_scoMainConnection.Open()
                Else  '*** External connection
                    If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then '*** Do we have a transaction pending? Yes, than set the trans object accordindly
                        cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                    End If 'Leave nothing to do, all setting are done in via the clsCPConnectionProvider attached to the SqlCommand
                End If

                ' The output error code can only be read after Fill has consumed the result set.
                da.Fill(dt)
                m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

                If (m_iErrorCode.Equals(New SqlInt32(0)) <> True) Then
                    Throw New Exception("Stored Procedure 'pr_SecurityObject_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
                Else
                    Return dt
                End If

            Catch ex As Exception
                Throw New Exception("clsSecurityObject::SelectAll::Error occured.", ex)
            Finally
                If (m_bMainConnectionIsCreatedLocal = True) Then
                    m_scoMainConnection.Close()
                End If
                cmd.Dispose()
                da.Dispose()
            End Try

        End Function

#End Region

#Region "Properties"

        ''' <summary>
        ''' The only property that rejects Null: assigning a Null key throws
        ''' ArgumentOutOfRangeException, although a key that was never assigned stays Null.
        ''' </summary>
        Public Property iSecurityObjectNr() As SqlInt32
            Get
                Return m_iSecurityObjectNr
            End Get
            Set(ByVal Value As SqlInt32)
                If (Value.IsNull = True) Then
                    Throw New ArgumentOutOfRangeException("iSecurityObjectNr", "iSecurityObjectNr can't be NULL")
                Else
                    m_iSecurityObjectNr = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' This and the following properties store any value, Null included; a Null is sent as a
        ''' database NULL by Insert and Update and is also what SelectOne sets for NULL columns.
        ''' </summary>
        Public Property sSecurityForm() As SqlString
            Get
                Return m_sSecurityForm
            End Get
            Set(ByVal Value As SqlString)
                m_sSecurityForm = Value
            End Set
        End Property

        Public Property sSecurityObjectType() As SqlString
            Get
                Return m_sSecurityObjectType
            End Get
            Set(ByVal Value As SqlString)
                m_sSecurityObjectType = Value
            End Set
        End Property

        Public Property sSecurityObject() As SqlString
            Get
                Return m_sSecurityObject
            End Get
            Set(ByVal Value As SqlString)
                m_sSecurityObject = Value
            End Set
        End Property

        Public Property sSecurityObjectItem() As SqlString
            Get
                Return m_sSecurityObjectItem
            End Get
            Set(ByVal Value As SqlString)
                m_sSecurityObjectItem = Value
            End Set
        End Property

        Public Property sSecurityObjectDescriotion() As SqlString
            Get
                Return m_sSecurityObjectDescriotion
            End Get
            Set(ByVal Value As SqlString)
                m_sSecurityObjectDescriotion = Value
            End Set
        End Property

        Public Property iLevel() As SqlInt32
            Get
                Return m_iLevel
            End Get
            Set(ByVal Value As SqlInt32)
                m_iLevel = Value
            End Set
        End Property

        ''' <summary>
        ''' bAktiv can be True, False or Null; SelectOne converts the column with CBool before
        ''' wrapping it.
        ''' </summary>
        Public Property bAktiv() As SqlBoolean
            Get
                Return m_bAktiv
            End Get
            Set(ByVal Value As SqlBoolean)
                m_bAktiv = Value
            End Set
        End Property

        ''' <summary>
        ''' Both date properties use SqlDateTime, whose range is narrower than that of DateTime, so
        ''' building one from an earlier date, for example in SelectOne, throws.
        ''' </summary>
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

        ''' <summary>
        ''' iMandantnr is sent by Insert and Update like any other field; nothing in this class
        ''' filters SelectAll by it.
        ''' </summary>
        Public Property iMandantnr() As SqlInt32
            Get
                Return m_iMandantnr
            End Get
            Set(ByVal Value As SqlInt32)
                m_iMandantnr = Value
            End Set
        End Property


#End Region

#Region "Member Variables"

        ''' <summary>
        ''' Backing fields for the properties; all are SqlTypes, and each starts as Null because a
        ''' default SqlTypes structure is Null until assigned.
        ''' </summary>
        Private m_bAktiv As SqlTypes.SqlBoolean
        Private m_daErstellt_am As SqlTypes.SqlDateTime
        Private m_daMutiert_am As SqlTypes.SqlDateTime
        Private m_iLevel As SqlTypes.SqlInt32
        Private m_iMutierer As SqlTypes.SqlInt32
        Private m_iMandantnr As SqlTypes.SqlInt32
        ''' <summary>
        ''' Key field: Delete and SelectOne send only this value, and its property is the only one
        ''' that refuses Null.
        ''' </summary>
        Private m_iSecurityObjectNr As SqlTypes.SqlInt32
        Private m_sSecurityForm As SqlTypes.SqlString
        Private m_sSecurityObjectDescriotion As SqlTypes.SqlString
        Private m_sSecurityObjectItem As SqlTypes.SqlString
        Private m_sSecurityObject As SqlTypes.SqlString
        Private m_sSecurityObjectType As SqlTypes.SqlString

#End Region

    End Class
End Namespace
