' Wraps one row of the Terminierung data in typed fields and moves it to and from SQL Server
' through one stored procedure per operation: insert, update, delete, load one, load all. Every
' method follows the same sequence: build a command, bind the fields as parameters, open the
' connection or join the provider's pending transaction, execute, then read the @iErrorCode output
' and throw if it is not 0. Connection, transaction provider, error code and row count come from
' clsDBInteractionBase and are shared by all five methods. Set iID before calling Update, Delete
' or SelectOne, because those procedures are keyed by it.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
Public Class clsTerminierung
    Inherits clsDBInteractionBase

#Region " private member variables  "

    ''' <summary>
    ''' Column values are kept as Sql* structures so that Null can stand for a database NULL; a new,
    ''' unassigned Sql* structure is Null, so on a fresh object every field, iID included, is sent
    ''' as NULL until it is set or loaded.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daMutiert_am As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iID As SqlInt32
    Private m_sBezeichnung As SqlString
    Private m_sBeschreibung As SqlString
#End Region

#Region " construction / destruction "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " public methods "

    ''' <summary>
    ''' Failure is reported only by exception; once the error-code check passes the result is always
    ''' True, even if the procedure affected zero rows.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim scmCmd As New SqlCommand
        scmCmd.CommandText = "dbo.[pr_Terminierung_Insert]"
        scmCmd.CommandType = CommandType.StoredProcedure
        scmCmd.Connection = MyBase.m_scoMainConnection
        Try
            ' The ID is an input here, so the caller supplies the key and nothing is read back
            ' into m_iID after the insert.
            scmCmd.Parameters.Add(New SqlParameter("@iID", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iID))
            ' Strings longer than the declared size of 255 are cut to 255 characters by
            ' SqlParameter when sent.
            scmCmd.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            scmCmd.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            scmCmd.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            scmCmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            scmCmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            scmCmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' Output only: whatever m_iErrorCode held beforehand is not used; the procedure's
            ' value is read back after execution.
            scmCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A locally created connection is opened and closed around each call; a shared one is
            ' not opened here, so the provider must already have opened it.
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' On a shared connection with a pending local transaction, SqlClient refuses to
                ' run a command that is not enlisted, so the provider's current transaction is
                ' attached here.
                If m_cpMainConnectionProvider.bIsTransactionPending Then scmCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The affected-row count is stored for the caller but not checked here.
            m_iRowsAffected = scmCmd.ExecuteNonQuery()
            ' A NULL error code cannot be converted to Integer and therefore also ends in the
            ' wrapped exception below.
            m_iErrorCode = New SqlInt32(CInt(CType(scmCmd.Parameters("@iErrorCode").Value, SqlInt32)))

            ' Example: if the procedure reports 50, the message reads "...reported the ErrorCode:
            ' 50"; the catch block then wraps that exception, so callers find it as the
            ' InnerException.
            If m_iErrorCode.Equals(New SqlInt32(0)) Then
            Else
                Throw New Exception("Stored Procedure 'pr_Terminierung_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            ' Every failure, including the error-code exception just above, is rethrown under this
            ' method-tagged message with the original kept as the inner exception.
            Throw New Exception("clsTerminierung::Insert::Error occured.", ex)
        Finally
            ' Only a locally owned connection is closed; a shared connection stays open so the
            ' provider's transaction can continue.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            scmCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same sequence and parameter set as Insert; the row to change is identified by m_iID, and all
    ''' other columns are overwritten with the current field values, NULLs included.
    ''' </summary>
    Public Overrides Function Update() As Boolean
        Dim scmCmd As New SqlCommand
        scmCmd.CommandText = "dbo.[pr_Terminierung_Update]"
        scmCmd.CommandType = CommandType.StoredProcedure
        scmCmd.Connection = MyBase.m_scoMainConnection
        Try
            scmCmd.Parameters.Add(New SqlParameter("@iID", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iID))
            scmCmd.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            scmCmd.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            scmCmd.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            scmCmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            scmCmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            scmCmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            scmCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then scmCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' When no row matches the ID, the method still returns True as long as the procedure
            ' reports error code 0.
            m_iRowsAffected = scmCmd.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CInt(CType(scmCmd.Parameters("@iErrorCode").Value, SqlInt32)))

            If m_iErrorCode.Equals(New SqlInt32(0)) Then
            Else
                Throw New Exception("Stored Procedure 'pr_Terminierung_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsTerminierung::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            scmCmd.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Only the key and the error code are bound; the other fields are neither sent nor cleared
    ''' after deletion.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim scmCmd As New SqlCommand
        scmCmd.CommandText = "dbo.[pr_Terminierung_Delete]"
        scmCmd.CommandType = CommandType.StoredProcedure
        scmCmd.Connection = MyBase.m_scoMainConnection
        Try
            scmCmd.Parameters.Add(New SqlParameter("@iID", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iID))
            scmCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then scmCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            m_iRowsAffected = scmCmd.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CInt(CType(scmCmd.Parameters("@iErrorCode").Value, SqlInt32)))

            If m_iErrorCode.Equals(New SqlInt32(0)) Then
            Else
                Throw New Exception("Stored Procedure 'pr_Terminierung_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsTerminierung::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            scmCmd.Dispose()
        End Try
    End Function

    Public Overrides Function SelectOne() As DataTable
        Dim scmCmd As New SqlCommand
        scmCmd.CommandText = "dbo.[pr_Terminierung_SelectOne]"
        scmCmd.CommandType = CommandType.StoredProcedure

        Dim dtbData As New DataTable("Terminierung")
        ' The adapter keeps a reference to the command, so the connection and parameters assigned
        ' after this line still apply when Fill runs.
        Dim sdaTemp As New SqlDataAdapter(scmCmd)

        scmCmd.Connection = MyBase.m_scoMainConnection
        Try
            scmCmd.Parameters.Add(New SqlParameter("@iID", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iID))
            scmCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then scmCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' When the connection is already open, Fill leaves it open; the Finally block below is
            ' what closes a local one.
            sdaTemp.Fill(dtbData)
            ' Output parameters are filled in only after the result set has been fully read, which
            ' Fill has completed at this point.
            m_iErrorCode = New SqlInt32(CInt(CType(scmCmd.Parameters("@iErrorCode").Value, SqlInt32)))

            If m_iErrorCode.Equals(New SqlInt32(0)) Then
            Else
                Throw New Exception("Stored Procedure 'pr_Terminierung_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' Only the first row is copied into the fields; if no row comes back, the fields keep
            ' their earlier values and an empty table is returned.
            If dtbData.Rows.Count > 0 Then
                ' The ID column is cast without a DBNull check, unlike the columns below, so the
                ' key is expected to be present.
                m_iID = CType(dtbData.Rows(0)("ID"), Integer)
                ' Each nullable column maps DBNull to the matching Sql*.Null and otherwise
                ' converts the CLR value, so a NULL read here is written back as NULL by a later
                ' Update.
                If dtbData.Rows(0)("Bezeichnung") Is System.DBNull.Value Then
                    m_sBezeichnung = SqlString.Null
                Else
                    m_sBezeichnung = CType(dtbData.Rows(0)("Bezeichnung"), String)
                End If
                If dtbData.Rows(0)("Beschreibung") Is System.DBNull.Value Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = CType(dtbData.Rows(0)("Beschreibung"), String)
                End If
                If dtbData.Rows(0)("aktiv") Is System.DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = CType(dtbData.Rows(0)("aktiv"), Boolean)
                End If
                If dtbData.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = CType(dtbData.Rows(0)("Erstellt_am"), Date)
                End If
                If dtbData.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = CType(dtbData.Rows(0)("Mutiert_am"), Date)
                End If
                If dtbData.Rows(0)("Mutierer") Is System.DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = CType(dtbData.Rows(0)("Mutierer"), Integer)
                End If
            End If

            ' The caller receives the same table the fields were filled from, so both views of the
            ' row agree right after this call.
            Return dtbData
        Catch ex As Exception
            Throw New Exception("clsTerminierung::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            scmCmd.Dispose()
            sdaTemp.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' No input parameters are bound, and unlike SelectOne no fields are changed; only the returned
    ''' table carries data.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim scmCmd As New SqlCommand
        scmCmd.CommandText = "dbo.[pr_Terminierung_SelectAll]"
        scmCmd.CommandType = CommandType.StoredProcedure

        Dim dtbData As New DataTable("Terminierung")
        Dim sdaTemp As New SqlDataAdapter(scmCmd)

        scmCmd.Connection = MyBase.m_scoMainConnection
        Try
            scmCmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending Then scmCmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The table holds every row the procedure returns, with column names as the procedure
            ' defines them.
            sdaTemp.Fill(dtbData)
            m_iErrorCode = New SqlInt32(CInt(CType(scmCmd.Parameters("@iErrorCode").Value, SqlInt32)))

            If m_iErrorCode.Equals(New SqlInt32(0)) Then
            Else
                Throw New Exception("Stored Procedure 'pr_Terminierung_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' The adapter and command are disposed in Finally, but the returned DataTable is
            ' disconnected and stays usable.
            Return dtbData
        Catch ex As Exception
            Throw New Exception("clsTerminierung::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            scmCmd.Dispose()
            sdaTemp.Dispose()
        End Try
    End Function

#End Region

#Region " public properties "

    Public Property iID() As SqlInt32
        Get
            iID = m_iID
        End Get
        Set(ByVal Value As SqlInt32)
            ' The key is the only field that rejects Null, because Update, Delete and SelectOne
            ' locate the row by it; the other setters accept Null and pass it on as a database
            ' NULL.
            If Value.IsNull Then Throw New ArgumentOutOfRangeException("iID", "iID can't be NULL")
            m_iID = Value
        End Set
    End Property

    Public Property sBezeichnung() As SqlString
        Get
            sBezeichnung = m_sBezeichnung
        End Get
        Set(ByVal Value As SqlString)
            ' No length check is made here; values over 255 characters are shortened only when the
            ' parameter is sent.
            m_sBezeichnung = Value
        End Set
    End Property

    Public Property sBeschreibung() As SqlString
        Get
            sBeschreibung = m_sBeschreibung
        End Get
        Set(ByVal Value As SqlString)
            m_sBeschreibung = Value
        End Set
    End Property

    Public Property bAktiv() As SqlBoolean
        Get
            bAktiv = m_bAktiv
        End Get
        Set(ByVal Value As SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property

    Public Property daErstellt_am() As SqlDateTime
        Get
            daErstellt_am = m_daErstellt_am
        End Get
        Set(ByVal Value As SqlDateTime)
            m_daErstellt_am = Value
        End Set
    End Property

    Public Property daMutiert_am() As SqlDateTime
        Get
            daMutiert_am = m_daMutiert_am
        End Get
        Set(ByVal Value As SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property

    Public Property iMutierer() As SqlInt32
        Get
            iMutierer = m_iMutierer
        End Get
        Set(ByVal Value As SqlInt32)
            m_iMutierer = Value
        End Set
    End Property

#End Region

End Class
End Namespace
