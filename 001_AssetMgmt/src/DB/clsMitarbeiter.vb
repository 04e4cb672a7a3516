' Maps one employee row onto typed fields and moves it to and from SQL Server through five stored
' procedures, one per operation. Callers set the properties and then call Insert, Update or
' Delete, which send the fields as parameters. SelectOne takes the key from iMitarbeiternr,
' returns the result table and copies its first row back into the fields; SelectAll only returns a
' table. Every method uses the inherited connection, provider, error-code and row-count members in
' the same way. It opens the connection only when it was created locally, otherwise joins the
' provider's pending transaction, then runs the procedure, reads its @iErrorCode output and throws
' when that code is not 0.
Option Strict Off
Option Explicit On

Namespace DB
''' <summary>
''' Each instance holds the values of one row at a time, and all five database methods share these
''' fields, so a SelectOne followed by Update sends back what was read plus any property changes
''' made in between.
''' </summary>
Public Class clsMitarbeiter
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' The fields are SqlTypes structures so each can carry SQL NULL; an unassigned field keeps the
    ''' structure's default, which is Null, and goes to the procedures as a database NULL.
    ''' </summary>
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_iMandantnr As SqlTypes.SqlInt32
    Private m_iMutierer As SqlTypes.SqlInt32

    ''' <summary>
    ''' Key of the row; Delete and SelectOne send only this value and Insert passes it in as well,
    ''' so it must be set before any of these calls.
    ''' </summary>
    Private m_iMitarbeiternr As SqlTypes.SqlInt32
    Private m_sEmail As SqlTypes.SqlString
    Private m_sVorname As SqlTypes.SqlString
    Private m_sTgnummer As SqlTypes.SqlString
    Private m_sName As SqlTypes.SqlString

    ''' <summary>
    ''' Only the base constructor runs, so every field starts as Null until it is set through the
    ''' properties or by SelectOne.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns True only when the procedure reports error code 0; any failure surfaces as an
    ''' exception, never as False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim cmdInsert As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdInsert.CommandText = "dbo.[pr_mitarbeiter_Insert]"
        cmdInsert.CommandType = CommandType.StoredProcedure
        cmdInsert.Connection = m_scoMainConnection

        Try

            ' The key is sent as an input value, so the new row gets whatever number the caller
            ' set; it is the only parameter created as not nullable.
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@svorname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVorname))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@sname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sName))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@stgnummer", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTgnummer))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@semail", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sEmail))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))



            ' Output parameter through which the procedure reports its status; the current
            ' m_iErrorCode is only its starting value and is replaced after execution.
            cmdInsert.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection is opened just for this call and closed in Finally; a
            ' provider's connection is used as it is, and the command joins the provider's
            ' transaction only while one is pending.
            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                ' SqlClient refuses to run a command on a connection with a pending local
                ' transaction unless the command's Transaction is set, so this assignment is
                ' required, and it also makes the insert commit or roll back together with the
                ' caller's other work.
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdInsert.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The affected-row count is kept in the inherited m_iRowsAffected for callers to read
            ' afterwards; it is not checked here.
            m_iRowsAffected = cmdInsert.ExecuteNonQuery

            ' The output value is read only after execution has finished, and m_iErrorCode is
            ' updated before the check below, so a caller can still read the code after that
            ' exception.
            m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdInsert.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            ' Any code other than 0 is a failure; for example, a returned 3 raises "Stored
            ' Procedure 'pr_mitarbeiter_Insert' reported the ErrorCode: 3", which the Catch then
            ' wraps.
            If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True
        Catch excError As Exception
            ' Every exception, whether the error-code one above or a connection or SQL error, is
            ' rethrown as a general Exception naming the class and method, with the original kept
            ' as InnerException for the detail.
            Throw New Exception("clsMitarbeiter::Insert::Error occured.", excError)
        Finally
            ' Runs on success and failure alike, so a locally created connection never stays open
            ' after the call; a provider's connection is not closed here.
            If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
            cmdInsert.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Same flow as Insert against pr_mitarbeiter_Update, sending all ten fields, so fields left
    ''' Null reach the procedure as NULL rather than being omitted.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        Dim cmdUpdate As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdUpdate.CommandText = "dbo.[pr_mitarbeiter_Update]"
        cmdUpdate.CommandType = CommandType.StoredProcedure
        cmdUpdate.Connection = m_scoMainConnection

        Try

            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@svorname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sVorname))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@sname", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sName))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@stgnummer", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTgnummer))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@semail", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sEmail))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))


            cmdUpdate.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdUpdate.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Zero affected rows do not count as a failure here; only a nonzero @iErrorCode does,
            ' so callers must check m_iRowsAffected to learn whether any row changed.
            m_iRowsAffected = cmdUpdate.ExecuteNonQuery

            m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdUpdate.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
            If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                Throw New System.Exception("Stored Procedure 'pr_mitarbeiter_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True

        Catch excError As System.Exception
            Throw New System.Exception("clsMitarbeiter::Update::Error occured.", excError)
        Finally
            If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
            cmdUpdate.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Only the key and the error-code output are bound, so the other fields play no part and stay
    ''' unchanged on the instance after the call.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdDelete As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdDelete.CommandText = "dbo.[pr_mitarbeiter_Delete]"
        cmdDelete.CommandType = CommandType.StoredProcedure
        cmdDelete.Connection = m_scoMainConnection

        Try

            cmdDelete.Parameters.Add(New SqlClient.SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
            cmdDelete.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdDelete.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in Update, a call that affects no rows still returns True when the error code is
            ' 0.
            m_iRowsAffected = cmdDelete.ExecuteNonQuery

            m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdDelete.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            Return True

        Catch excError As Exception
            Throw New Exception("clsMitarbeiter::Delete::Error occured.", excError)
        Finally
            If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
            cmdDelete.Dispose()
        End Try

    End Function

    '''<summary>Get mitarbeiter data for one specific Record</summary>
    Public Overrides Function SelectOne() As DataTable
        ' Reads the row for the key in iMitarbeiternr and both returns it and loads it into the
        ' fields; with no matching row the table is empty and every field keeps its previous
        ' value.
        Dim cmdSelectOne As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdSelectOne.CommandText = "dbo.[pr_mitarbeiter_SelectOne]"
        cmdSelectOne.CommandType = CommandType.StoredProcedure

        ' The adapter wraps this same command object, so the parameters and transaction set below
        ' also apply to the fill.
        Dim dt As DataTable = New DataTable("mitarbeiter")
        Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelectOne)
        cmdSelectOne.Connection = m_scoMainConnection

        Try

            ' Only the key is sent; it must be set first, otherwise its initial Null is passed.
            cmdSelectOne.Parameters.Add(New SqlClient.SqlParameter("@imitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
            cmdSelectOne.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdSelectOne.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill runs the procedure and reads the whole result set before returning; SqlClient
            ' fills output parameters only once the result reader is closed, which is why the
            ' error code is read after this line.
            da.Fill(dt)

            m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdSelectOne.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            'Take over the values of the first row
            If (dt.Rows.Count > 0) Then
                ' Unlike the columns below, the key is converted with no DBNull test; a NULL there
                ' makes the cast throw, and the Catch wraps it.
                m_iMitarbeiternr = New SqlTypes.SqlInt32(CType(dt.Rows(0)("mitarbeiternr"), Integer))

                ' Each nullable column maps DBNull to the matching SqlTypes Null and any other
                ' value to a new typed value, e.g. a row with mandantnr 4 and email NULL gives
                ' m_iMandantnr = 4 and m_sEmail = SqlString.Null.
                If (dt.Rows(0)("vorname") Is System.DBNull.Value) Then
                    m_sVorname = SqlTypes.SqlString.Null
                Else
                    m_sVorname = New SqlTypes.SqlString(CType(dt.Rows(0)("vorname"), String))
                End If
                If (dt.Rows(0)("name") Is System.DBNull.Value) Then
                    m_sName = SqlTypes.SqlString.Null
                Else
                    m_sName = New SqlTypes.SqlString(CType(dt.Rows(0)("name"), String))
                End If
                If (dt.Rows(0)("tgnummer") Is System.DBNull.Value) Then
                    m_sTgnummer = SqlTypes.SqlString.Null
                Else
                    m_sTgnummer = New SqlTypes.SqlString(CType(dt.Rows(0)("tgnummer"), String))
                End If

                If (dt.Rows(0)("email") Is System.DBNull.Value) Then
                    m_sEmail = SqlTypes.SqlString.Null
                Else
                    m_sEmail = New SqlTypes.SqlString(CType(dt.Rows(0)("email"), String))
                End If
                If (dt.Rows(0)("mandantnr") Is System.DBNull.Value) Then
                    m_iMandantnr = SqlTypes.SqlInt32.Null
                Else
                    m_iMandantnr = New SqlTypes.SqlInt32(CType(dt.Rows(0)("mandantnr"), Integer))
                End If
                If (dt.Rows(0)("aktiv") Is System.DBNull.Value) Then
                    m_bAktiv = SqlTypes.SqlBoolean.Null
                Else
                    ' The bit column arrives as a Boolean, so 1 becomes SqlBoolean True and 0
                    ' becomes False.
                    m_bAktiv = New SqlTypes.SqlBoolean(CType(dt.Rows(0)("aktiv"), Boolean))
                End If
                If (dt.Rows(0)("erstellt_am") Is System.DBNull.Value) Then
                    m_daErstellt_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlTypes.SqlDateTime(CType(dt.Rows(0)("erstellt_am"), Date))
                End If
                If (dt.Rows(0)("mutiert_am") Is System.DBNull.Value) Then
                    m_daMutiert_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlTypes.SqlDateTime(CType(dt.Rows(0)("mutiert_am"), Date))
                End If
                If (dt.Rows(0)("mutierer") Is System.DBNull.Value) Then
                    m_iMutierer = SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = New SqlTypes.SqlInt32(CType(dt.Rows(0)("mutierer"), Integer))
                End If
            End If

            ' The table is returned with every row the procedure produced, while only row 0 was
            ' copied into the fields.
            Return dt

        Catch excError As Exception
            Throw New Exception("clsMitarbeiter::SelectOne::Error occured.", excError)
        Finally
            If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
            cmdSelectOne.Dispose()
            ' The adapter is disposed along with the command; the returned DataTable does not
            ' depend on either and stays usable.
            da.Dispose()
        End Try
    End Function

    'Hinweis: Get mitarbeiter data for all Records
    Public Overrides Function SelectAll() As DataTable
        ' Returns all rows from pr_mitarbeiter_SelectAll without changing any field of this
        ' instance; no input is sent, only the error-code output.
        Dim cmdSelectAll As SqlClient.SqlCommand = New SqlClient.SqlCommand
        cmdSelectAll.CommandText = "dbo.[pr_mitarbeiter_SelectAll]"
        cmdSelectAll.CommandType = CommandType.StoredProcedure

        Dim dt As DataTable = New DataTable("mitarbeiter")
        Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdSelectAll)
        cmdSelectAll.Connection = m_scoMainConnection

        Try

            cmdSelectAll.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If (m_bMainConnectionIsCreatedLocal = True) Then
                m_scoMainConnection.Open()
            Else
                If (m_cpMainConnectionProvider.bIsTransactionPending) Then
                    cmdSelectAll.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            da.Fill(dt)

            m_iErrorCode = New SqlTypes.SqlInt32(CType(cmdSelectAll.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))

            If (Not m_iErrorCode.Equals(New SqlTypes.SqlInt32(0))) Then
                Throw New Exception("Stored Procedure 'pr_mitarbeiter_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
            End If

            ' An empty table is a valid result when the procedure returns code 0 but no rows.
            Return dt

        Catch excError As Exception
            Throw New Exception("clsMitarbeiter::SelectAll::Error occured.", excError)

        Finally
            If (m_bMainConnectionIsCreatedLocal = True) Then m_scoMainConnection.Close()
            cmdSelectAll.Dispose()
            da.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Its setter is the only property setter that checks its value.
    ''' </summary>
    Public Property iMitarbeiternr() As SqlTypes.SqlInt32
        Get
            Return m_iMitarbeiternr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' Null is rejected with ArgumentOutOfRangeException, so a key set through this
            ' property cannot return to Null; SelectOne can still overwrite it with the key read
            ' from the database.
            If (Value.IsNull) Then
                Throw New ArgumentOutOfRangeException("iMitarbeiternr", "iMitarbeiternr can't be NULL")
            End If

            m_iMitarbeiternr = Value
        End Set
    End Property
    ''' <summary>
    ''' Like the properties below, this one stores any value including Null with no length or format
    ''' check, and Null is later sent to the procedures as NULL.
    ''' </summary>
    Public Property sVorname() As SqlTypes.SqlString
        Get
            Return m_sVorname
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sVorname = Value
        End Set
    End Property
    Public Property sName() As SqlTypes.SqlString
        Get
            Return m_sName
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sName = Value
        End Set
    End Property
    Public Property sTgnummer() As SqlTypes.SqlString
        Get
            Return m_sTgnummer
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sTgnummer = Value
        End Set
    End Property
    Public Property sEmail() As SqlTypes.SqlString
        Get
            Return m_sEmail
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sEmail = Value
        End Set
    End Property
    Public Property iMandantnr() As SqlTypes.SqlInt32
        Get
            Return m_iMandantnr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iMandantnr = Value
        End Set
    End Property
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property
    ''' <summary>
    ''' The two dates are not filled in automatically: they hold whatever the caller or the last
    ''' SelectOne put there, and Insert and Update send them unchanged.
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

End Class
End Namespace
