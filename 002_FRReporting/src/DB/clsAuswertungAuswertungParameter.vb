' Maps one row of the AuswertungAuswertungParameter data onto typed SqlTypes fields and moves it
' to and from SQL Server through five stored procedures, one per operation. Callers set or read
' the properties, which wrap the private fields; Insert, Update and Delete send those fields as
' procedure parameters, SelectOne loads the first returned row back into them, and SelectAll
' returns rows without touching them. Every operation shares the inherited connection state: it
' opens and closes the connection itself when the base marks it as locally created, otherwise it
' joins any pending transaction of the connection provider. Each command reads an @iErrorCode
' output, and any nonzero value ends in an exception.
Option Strict Off

Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Namespace DB
''' <summary>
''' Holds one row's values as SqlTypes so that database NULL survives the round trip in both
''' directions; the key is the only field whose property refuses Null.
''' </summary>
Public Class clsAuswertungAuswertungParameter
    Inherits clsDBInteractionBase

    Public Sub New()
        MyBase.New()
    End Sub

#Region " Insert Method "
    ''' <summary>
    ''' Sends the key and all eight other fields as inputs and reads back only the status code, so
    ''' the key must already be set by the caller; nothing the procedure produces is copied into the
    ''' fields. Returns True on success, and every failure leaves by an exception instead of False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean

        Dim cmdInsert As New SqlCommand()
        cmdInsert.CommandText = "dbo.[pr_AuswertungAuswertungParameter_Insert]"
        cmdInsert.CommandType = CommandType.StoredProcedure
        cmdInsert.Connection = m_scoMainConnection

        Try
            ' The key parameter alone is declared non-nullable; the rest are nullable, and a field
            ' holding a Null Sql value goes to the procedure as database NULL.
            cmdInsert.Parameters.Add(New SqlParameter("@iAuswertungAuswertungparameternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungAuswertungparameternr))
            cmdInsert.Parameters.Add(New SqlParameter("@iAuswertungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungnr))
            cmdInsert.Parameters.Add(New SqlParameter("@iAuswertungparameternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungparameternr))
            cmdInsert.Parameters.Add(New SqlParameter("@sDBfeldname", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sDBfeldname))
            cmdInsert.Parameters.Add(New SqlParameter("@iReihenfolge", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iReihenfolge))
            cmdInsert.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdInsert.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdInsert.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdInsert.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Output only: the value handed in is not sent, and the procedure's status is read
            ' back after execution.
            cmdInsert.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Local connection: opened here and closed in Finally, so each call is its own round
            ' trip. Shared connection: not opened or closed here, and the command enlists in the
            ' pending transaction so its work commits or rolls back together with the provider's
            ' other commands.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdInsert.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' m_iRowsAffected keeps the count from ExecuteNonQuery for the caller to inspect; it
            ' plays no part in the result.
            m_iRowsAffected = cmdInsert.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(cmdInsert.Parameters("@iErrorCode").Value, SqlInt32))
            ' Any status other than 0 counts as failure. The exception raised here is caught just
            ' below, so a caller receives the wrapper
            ' 'clsAuswertungAuswertungParameter::Insert::Error occured.' whose inner exception
            ' reads '...reported the ErrorCode: 5' when the procedure returns 5.
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungAuswertungParameter_Insert' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If
            Return True
        Catch cExcept As System.Exception
            ' Wraps every failure, whether from the server, the connection or the status check,
            ' keeping the original as InnerException.
            Throw New Exception("clsAuswertungAuswertungParameter::Insert::Error occured.", cExcept)
        Finally
            ' Runs on success and failure alike, so a locally created connection is not left open
            ' by this method, while a shared one stays as the provider has it.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdInsert.Dispose()
        End Try
    End Function
#End Region

#Region " Update Method "
    ''' <summary>
    ''' Same steps as Insert against the Update procedure, sending all nine fields, so a field the
    ''' caller never loaded or set goes out as NULL; loading the row with SelectOne before changing
    ''' one property keeps the other parameters at their stored values.
    ''' </summary>
    Public Overrides Function Update() As Boolean

        Dim cmdUpdate As New SqlCommand()
        cmdUpdate.CommandText = "dbo.[pr_AuswertungAuswertungParameter_Update]"
        cmdUpdate.CommandType = CommandType.StoredProcedure
        cmdUpdate.Connection = m_scoMainConnection

        Try
            cmdUpdate.Parameters.Add(New SqlParameter("@iAuswertungAuswertungparameternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungAuswertungparameternr))
            cmdUpdate.Parameters.Add(New SqlParameter("@iAuswertungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungnr))
            cmdUpdate.Parameters.Add(New SqlParameter("@iAuswertungparameternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungparameternr))
            cmdUpdate.Parameters.Add(New SqlParameter("@sDBfeldname", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sDBfeldname))
            cmdUpdate.Parameters.Add(New SqlParameter("@iReihenfolge", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iReihenfolge))
            cmdUpdate.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdUpdate.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdUpdate.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdUpdate.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdUpdate.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdUpdate.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            m_iRowsAffected = cmdUpdate.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(cmdUpdate.Parameters("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungAuswertungParameter_Update' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If
            Return True
        Catch cExcept As System.Exception
            Throw New Exception("clsAuswertungAuswertungParameter::Update::Error occured.", cExcept)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdUpdate.Dispose()
        End Try
    End Function
#End Region

#Region " Delete Method "
    ''' <summary>
    ''' Sends only the key, so only m_iAuswertungAuswertungparameternr needs to be set; the other
    ''' fields keep their values after the call.
    ''' </summary>
    Public Overrides Function Delete() As Boolean

        Dim cmdDelete As New SqlCommand()
        cmdDelete.CommandText = "dbo.[pr_AuswertungAuswertungParameter_Delete]"
        cmdDelete.CommandType = CommandType.StoredProcedure
        cmdDelete.Connection = m_scoMainConnection

        Try
            cmdDelete.Parameters.Add(New SqlParameter("@iAuswertungAuswertungparameternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungAuswertungparameternr))
            cmdDelete.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdDelete.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Success is judged by the status code alone; a delete that matches no row still
            ' returns True if the procedure reports 0.
            m_iRowsAffected = cmdDelete.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(cmdDelete.Parameters("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungAuswertungParameter_Delete' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If
            Return True
        Catch cExcept As System.Exception
            Throw New Exception("clsAuswertungAuswertungParameter::Delete::Error occured.", cExcept)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdDelete.Dispose()
        End Try
    End Function
#End Region

#Region " SelectOne Method "
    ''' <summary>
    ''' Looks up by the key and returns the filled table; when at least one row comes back, the
    ''' first row's columns are also copied into the fields, so the object then mirrors that row.
    ''' With no row, the fields keep their previous values and an empty table is returned.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable

        Dim cmdSelectOne As New SqlCommand()
        cmdSelectOne.CommandText = "dbo.[pr_AuswertungAuswertungParameter_SelectOne]"
        cmdSelectOne.CommandType = CommandType.StoredProcedure

        Dim myDataTable As DataTable = New DataTable("AuswertungAuswertungParameter")
        ' The adapter wraps the command, so Fill runs the procedure and builds the table's columns
        ' from its result set.
        Dim parAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelectOne)
        cmdSelectOne.Connection = m_scoMainConnection
        Try
            cmdSelectOne.Parameters.Add(New SqlParameter("@iAuswertungAuswertungparameternr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungAuswertungparameternr))
            cmdSelectOne.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdSelectOne.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' For a shared connection that is closed, Fill opens and closes it on its own, unlike
            ' ExecuteNonQuery in the methods above.
            parAdapter.Fill(myDataTable)
            ' The output parameter is read only after Fill, which has finished and closed its
            ' reader; output values are not available before that point.
            m_iErrorCode = New SqlInt32(CType(cmdSelectOne.Parameters("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungAuswertungParameter_SelectOne' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If
            If myDataTable.Rows.Count > 0 Then

                ' The key column is cast without a DBNull check; every other column maps DBNull to
                ' the matching Sql Null. For a row with Auswertungnr 7 and Reihenfolge NULL,
                ' m_iAuswertungnr becomes 7 and m_iReihenfolge becomes SqlInt32.Null.
                m_iAuswertungAuswertungparameternr = CType(myDataTable.Rows(0)("AuswertungAuswertungparameternr"), Integer)
                If (myDataTable.Rows(0)("Auswertungnr") Is DBNull.Value) Then
                    m_iAuswertungnr = SqlInt32.Null
                Else
                    m_iAuswertungnr = CType(myDataTable.Rows(0)("Auswertungnr"), Integer)
                End If
                If (myDataTable.Rows(0)("Auswertungparameternr") Is DBNull.Value) Then
                    m_iAuswertungparameternr = SqlInt32.Null
                Else
                    m_iAuswertungparameternr = CType(myDataTable.Rows(0)("Auswertungparameternr"), Integer)
                End If
                If (myDataTable.Rows(0)("DBfeldname") Is DBNull.Value) Then
                    m_sDBfeldname = SqlString.Null
                Else
                    m_sDBfeldname = CType(myDataTable.Rows(0)("DBfeldname"), String)
                End If
                If (myDataTable.Rows(0)("Reihenfolge") Is DBNull.Value) Then
                    m_iReihenfolge = SqlInt32.Null
                Else
                    m_iReihenfolge = CType(myDataTable.Rows(0)("Reihenfolge"), Integer)
                End If
                If (myDataTable.Rows(0)("Aktiv") Is DBNull.Value) Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = CType(myDataTable.Rows(0)("Aktiv"), Boolean)
                End If
                If (myDataTable.Rows(0)("Erstellt_am") Is DBNull.Value) Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = CType(myDataTable.Rows(0)("Erstellt_am"), Date)
                End If
                If (myDataTable.Rows(0)("Mutiert_am") Is DBNull.Value) Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = CType(myDataTable.Rows(0)("Mutiert_am"), Date)
                End If
                If (myDataTable.Rows(0)("Mutierer") Is DBNull.Value) Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = CType(myDataTable.Rows(0)("Mutierer"), Integer)
                End If
            End If

            Return myDataTable
        Catch cExcept As System.Exception
            Throw New Exception("clsAuswertungAuswertungParameter::SelectOne::Error occured.", cExcept)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdSelectOne.Dispose()
            ' The returned DataTable stays usable after the adapter and command are disposed,
            ' because it holds its own copy of the rows.
            parAdapter.Dispose()
        End Try
    End Function
#End Region

#Region " SelectAll Method "
    ''' <summary>
    ''' Runs the procedure with no inputs besides the status output and returns whatever rows it
    ''' yields in a table named AuswertungAuswertungParameter; unlike SelectOne it leaves every
    ''' field untouched.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable

        Dim cmdSelectAll As New SqlCommand()
        cmdSelectAll.CommandText = "dbo.[pr_AuswertungAuswertungParameter_SelectAll]"
        cmdSelectAll.CommandType = CommandType.StoredProcedure

        Dim myDataTable As DataTable = New DataTable("AuswertungAuswertungParameter")
        Dim parAdapter As SqlDataAdapter = New SqlDataAdapter(cmdSelectAll)
        cmdSelectAll.Connection = m_scoMainConnection
        Try
            cmdSelectAll.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then
                    cmdSelectAll.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' As in SelectOne, the status is read after Fill has consumed the result set.
            parAdapter.Fill(myDataTable)
            m_iErrorCode = New SqlInt32(CType(cmdSelectAll.Parameters("@iErrorCode").Value, SqlInt32))
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New Exception("Stored Procedure 'pr_AuswertungAuswertungParameter_SelectAll' reported the ErrorCode: " + m_iErrorCode.ToString())
            End If
            Return myDataTable
        Catch cExcept As System.Exception
            Throw New Exception("clsAuswertungAuswertungParameter::SelectAll::Error occured.", cExcept)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdSelectAll.Dispose()
            parAdapter.Dispose()
        End Try
    End Function
#End Region

#Region " Properties Declarations "
    ''' <summary>
    ''' The setter rejects Null with ArgumentOutOfRangeException, matching the key being the one
    ''' non-nullable parameter; the field can still be Null before it is first set.
    ''' </summary>
    Public Property iAuswertungAuswertungparameternr() As SqlInt32
        Get
            Return m_iAuswertungAuswertungparameternr
        End Get
        Set(ByVal Value As SqlInt32)
            If Value.IsNull Then
                Throw New System.ArgumentOutOfRangeException("iAuswertungAuswertungparameternr", "iAuswertungAuswertungparameternr can't be NULL")
            End If
            m_iAuswertungAuswertungparameternr = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the other non-key properties, stores any value including Null without checks; Null is
    ''' sent as database NULL on Insert and Update.
    ''' </summary>
    Public Property iAuswertungnr() As SqlInt32
        Get
            Return m_iAuswertungnr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iAuswertungnr = Value
        End Set
    End Property

    Public Property iAuswertungparameternr() As SqlInt32
        Get
            Return m_iAuswertungparameternr
        End Get
        Set(ByVal Value As SqlInt32)
            m_iAuswertungparameternr = Value
        End Set
    End Property

    Public Property sDBfeldname() As SqlString
        Get
            Return m_sDBfeldname
        End Get
        Set(ByVal Value As SqlString)
            m_sDBfeldname = Value
        End Set
    End Property

    Public Property iReihenfolge() As SqlInt32
        Get
            Return m_iReihenfolge
        End Get
        Set(ByVal Value As SqlInt32)
            m_iReihenfolge = Value
        End Set
    End Property

    ''' <summary>
    ''' SqlBoolean keeps a third Null state besides True and False, which SelectOne produces for a
    ''' NULL Aktiv column.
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
    ''' SelectOne fills this from the Erstellt_am column; Insert and Update send whatever it holds,
    ''' so the class itself never stamps a date.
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

#End Region

    ''' <summary>
    ''' Fields start as Null, because the default value of each SqlTypes structure is its Null
    ''' state; in this class only SelectOne and the property setters change them.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daErstellt_am As SqlDateTime
    Private m_daMutiert_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iReihenfolge As SqlInt32
    Private m_iAuswertungnr As SqlInt32
    Private m_iAuswertungAuswertungparameternr As SqlInt32
    Private m_iAuswertungparameternr As SqlInt32
    Private m_sDBfeldname As SqlString
End Class
End Namespace
