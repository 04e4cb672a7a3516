' Maps one row of the ToolTip table onto typed Sql fields and moves it to and from the database
' through one stored procedure per operation. Callers set the properties and then call Insert,
' Update or Delete, or they set iToolTipNr and call SelectOne to load the other fields from the
' first returned row; SelectAll returns every row without touching the fields. Each method builds
' its own command on the inherited connection. It opens and closes that connection only when the
' inherited local flag is set, and otherwise attaches the provider's pending transaction. After
' each call the procedure's @iErrorCode output is checked, and any nonzero value or other failure
' comes back as an exception naming the method.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
  ''' <summary>
  ''' The fields hold the last values set through the properties or loaded by SelectOne, and every
  ''' database method reads or writes them, so one instance describes one tooltip row at a time.
  ''' </summary>
  Public Class clsToolTip
    Inherits clsDBInteractionBase

#Region "Table Properties"
    '------------------------------------------------------------------ 
    'Attributes section
    '------------------------------------------------------------------ 
    Private m_bAktiv As SqlBoolean
    ''' <summary>
    ''' These are the backing fields for the properties below; SelectOne writes them directly, so
    ''' the Null check in the iToolTipNr setter does not apply to loaded values.
    ''' </summary>
    Private m_daMutiert_am As SqlDateTime
    Private m_daErstellt_am As SqlDateTime
    Private m_iMutierer As SqlInt32
    Private m_iToolTipNr As SqlInt32
    Private m_sToolTip As SqlString
    Private m_sControlName As SqlString
    Private m_sFormularName As SqlString
#End Region

#Region "Constructor"
    '------------------------------------------------------------------ 
    'Instance constructor 
    '------------------------------------------------------------------ 
    Public Sub New()
    End Sub
#End Region

#Region "Insert"
    '------------------------------------------------------------------ 
    ' Que : generating Insert Method 
    '------------------------------------------------------------------ 
    Public Overrides Function Insert() As Boolean
      ' Every field is sent as an input parameter, including the key iToolTipNr, so the caller
      ' chooses the number; apart from the error code and row count, nothing is read back into the
      ' instance.
      Dim cmd As SqlCommand = New SqlCommand

      cmd.CommandText = "dbo.[pr_ToolTip_Insert]"
      cmd.CommandType = CommandType.StoredProcedure
      cmd.Connection = m_scoMainConnection

      Try
        'in parameters

        cmd.Parameters.Add(New SqlParameter("@iToolTipNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, Me.iToolTipNr))
        ' The VarChar parameters have fixed sizes (50, 50, 1024), and SqlClient cuts longer input
        ' strings to that size, so a 60-character form name reaches the procedure as its first 50
        ' characters.
        cmd.Parameters.Add(New SqlParameter("@sFormularName", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.sFormularName))
        cmd.Parameters.Add(New SqlParameter("@sControlName", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.sControlName))
        cmd.Parameters.Add(New SqlParameter("@sToolTip", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.sToolTip))
        cmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.bAktiv))
        cmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.daErstellt_am))
        cmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.daMutiert_am))
        cmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, Me.iMutierer))

        'out parameters

        cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

        ' With a local connection the method opens it here and closes it in Finally; otherwise it
        ' does not open it, and when the provider reports a pending transaction it enlists the
        ' command so the insert commits or rolls back with that transaction.
        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Open()
        Else
          If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
            cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
          End If
        End If

        ' Rows affected is stored before the error check, so it keeps this call's count even when
        ' the next lines throw.
        m_iRowsAffected = cmd.ExecuteNonQuery()
        ' The output parameter is filled only by execution, so it can be read only after
        ' ExecuteNonQuery.
        m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

        'evaluate ErrorCode
        If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
          ' This throw is caught by the Catch below and wrapped; with an error code of 5 the
          ' caller gets "clsToolTip::Insert::Error occured." whose InnerException message ends in
          ' "ErrorCode: 5".
          Throw New Exception("Stored Procedure 'pr_ToolTip_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
        End If

        Return True
      Catch ex As Exception
        ' Every failure, whether from building parameters, opening, executing or the error code,
        ' leaves as this wrapper, so callers must read InnerException for the cause.
        Throw New Exception("clsToolTip::Insert::Error occured.", ex)
      Finally
        ' This runs on success and on failure; a connection that is not local is never closed
        ' here.
        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Close()
        End If
        cmd.Dispose()
      End Try
    End Function
#End Region

#Region "Update"
    '------------------------------------------------------------------ 
    ' Que : generating Update Method 
    '------------------------------------------------------------------ 
    Public Overrides Function Update() As Boolean
      ' Update follows the same flow as Insert against pr_ToolTip_Update. Every column is sent, so
      ' fields the caller has not set or loaded go out as they stand; loading with SelectOne first
      ' sends the loaded values back for the columns the caller did not change.
      Dim cmd As SqlCommand = New SqlCommand

      cmd.CommandText = "dbo.[pr_ToolTip_Update]"
      cmd.CommandType = CommandType.StoredProcedure
      cmd.Connection = m_scoMainConnection

      Try
        'in parameters

        cmd.Parameters.Add(New SqlParameter("@iToolTipNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, Me.iToolTipNr))
        cmd.Parameters.Add(New SqlParameter("@sFormularName", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.sFormularName))
        cmd.Parameters.Add(New SqlParameter("@sControlName", SqlDbType.VarChar, 50, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.sControlName))
        cmd.Parameters.Add(New SqlParameter("@sToolTip", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.sToolTip))
        cmd.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.bAktiv))
        cmd.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.daErstellt_am))
        cmd.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, String.Empty, DataRowVersion.Proposed, Me.daMutiert_am))
        cmd.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, String.Empty, DataRowVersion.Proposed, Me.iMutierer))

        'out parameters

        cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Open()
        Else
          If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
            cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
          End If
        End If

        m_iRowsAffected = cmd.ExecuteNonQuery()
        m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

        'evaluate ErrorCode
        If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
          Throw New Exception("Stored Procedure 'pr_ToolTip_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
        End If

        Return True
      Catch ex As Exception
        Throw New Exception("clsToolTip::Update::Error occured.", ex)
      Finally
        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Close()
        End If
        cmd.Dispose()
      End Try
    End Function
#End Region

#Region "Delete"
    '------------------------------------------------------------------ 
    ' Que : generating Delete Method 
    '------------------------------------------------------------------ 
    Public Overrides Function Delete() As Boolean
      ' Only the key is sent, and the other fields stay as they are on the instance after the
      ' delete.
      Dim cmd As SqlCommand = New SqlCommand

      cmd.CommandText = "dbo.[pr_ToolTip_Delete]"
      cmd.CommandType = CommandType.StoredProcedure
      cmd.Connection = m_scoMainConnection

      Try
        'in parameters

        cmd.Parameters.Add(New SqlParameter("@iToolTipNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, Me.iToolTipNr))

        'out parameters

        cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Open()
        Else
          If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
            cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
          End If
        End If

        m_iRowsAffected = cmd.ExecuteNonQuery()
        m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

        'evaluate ErrorCode
        If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
          Throw New Exception("Stored Procedure 'pr_ToolTip_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
        End If

        Return True
      Catch ex As Exception
        Throw New Exception("clsToolTip::Delete::Error occured.", ex)
      Finally
        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Close()
        End If
        cmd.Dispose()
      End Try
    End Function
#End Region

#Region "SelectOne"
    '------------------------------------------------------------------ 
    ' Que : generating SelectOne Method 
    '------------------------------------------------------------------ 
    Public Overrides Function SelectOne() As DataTable
      ' SelectOne reads by the key iToolTipNr and returns the table while also copying its first
      ' row into the fields. The adapter wraps this same command, so the parameters and
      ' transaction set on cmd later still apply to Fill.
      Dim cmd As SqlCommand = New SqlCommand

      cmd.CommandText = "dbo.[pr_ToolTip_SelectOne]"
      cmd.CommandType = CommandType.StoredProcedure
      Dim dt As DataTable = New DataTable("ToolTip")
      Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
      cmd.Connection = m_scoMainConnection

      Try
        'in parameters

        cmd.Parameters.Add(New SqlParameter("@iToolTipNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, String.Empty, DataRowVersion.Proposed, Me.iToolTipNr))

        'out parameters

        cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Open()
        Else
          If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
            cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
          End If
        End If

        ' Fill consumes the whole result set before the next line reads the output parameter, and
        ' the error code is available only after that.
        da.Fill(dt)
        m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

        'evaluate ErrorCode
        If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
          Throw New Exception("Stored Procedure 'pr_ToolTip_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
        End If

        ' With no rows, the fields keep their previous values and an empty table is returned, so
        ' the row count is the way to tell a missing key from a found one; loading key 7 and then
        ' a missing key 99 leaves the fields showing row 7.
        If (dt.Rows.Count > 0) Then
          ' ToolTipNr is converted without a DBNull test, unlike the columns below, and it goes
          ' straight into the field, bypassing the setter.
          m_iToolTipNr = CType(dt.Rows(0)("ToolTipNr"), Integer)
          ' Each nullable column maps DBNull to the matching Sql Null; other values are converted
          ' to the CLR type and widen implicitly into the Sql field type.
          If (dt.Rows(0)("FormularName") Is DBNull.Value) Then
            m_sFormularName = SqlString.Null
          Else
            m_sFormularName = CType(dt.Rows(0)("FormularName"), String)
          End If

          If (dt.Rows(0)("ControlName") Is DBNull.Value) Then
            m_sControlName = SqlString.Null
          Else
            m_sControlName = CType(dt.Rows(0)("ControlName"), String)
          End If

          If (dt.Rows(0)("ToolTip") Is DBNull.Value) Then
            m_sToolTip = SqlString.Null
          Else
            m_sToolTip = CType(dt.Rows(0)("ToolTip"), String)
          End If

          If (dt.Rows(0)("Aktiv") Is DBNull.Value) Then
            m_bAktiv = SqlBoolean.Null
          Else
            m_bAktiv = CType(dt.Rows(0)("Aktiv"), Boolean)
          End If

          If (dt.Rows(0)("Erstellt_am") Is DBNull.Value) Then
            m_daErstellt_am = SqlDateTime.Null
          Else
            m_daErstellt_am = CType(dt.Rows(0)("Erstellt_am"), Date)
          End If

          If (dt.Rows(0)("Mutiert_am") Is DBNull.Value) Then
            m_daMutiert_am = SqlDateTime.Null
          Else
            m_daMutiert_am = CType(dt.Rows(0)("Mutiert_am"), Date)
          End If

          If (dt.Rows(0)("Mutierer") Is DBNull.Value) Then
            m_iMutierer = SqlInt32.Null
          Else
            m_iMutierer = CType(dt.Rows(0)("Mutierer"), Integer)
          End If

        End If

        Return dt
      Catch ex As Exception
        Throw New Exception("clsToolTip::SelectOne::Error occured.", ex)
      Finally
        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Close()
        End If
        cmd.Dispose()
        da.Dispose()
      End Try
    End Function
#End Region

#Region "SelectAll"
    '------------------------------------------------------------------ 
    ' Que : generating SelectAll Method 
    '------------------------------------------------------------------ 
    Public Overrides Function SelectAll() As DataTable
      ' SelectAll needs no key. It returns every row the procedure yields in a new table named
      ' ToolTip and leaves the instance's fields unchanged.
      Dim cmd As SqlCommand = New SqlCommand

      cmd.CommandText = "dbo.[pr_ToolTip_SelectAll]"
      cmd.CommandType = CommandType.StoredProcedure
      Dim dt As DataTable = New DataTable("ToolTip")
      Dim da As SqlDataAdapter = New SqlDataAdapter(cmd)
      cmd.Connection = m_scoMainConnection

      Try
        'out parameters

        cmd.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, String.Empty, DataRowVersion.Proposed, m_iErrorCode))

        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Open()
        Else
          If (m_cpMainConnectionProvider.bIsTransactionPending = True) Then
            cmd.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
          End If
        End If

        ' As in SelectOne, the error code is read only after Fill has consumed the results.
        da.Fill(dt)
        m_iErrorCode = New SqlInt32(CInt(CType(cmd.Parameters("@iErrorCode").Value, SqlInt32)))

        'evaluate ErrorCode
        If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
          Throw New Exception("Stored Procedure 'pr_ToolTip_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
        End If

        Return dt
      Catch ex As Exception
        Throw New Exception("clsToolTip::SelectAll::Error occured.", ex)
      Finally
        If (m_bMainConnectionIsCreatedLocal = True) Then
          m_scoMainConnection.Close()
        End If
        ' Disposing the command and adapter does not affect the returned table, which holds its
        ' own copied rows.
        cmd.Dispose()
        da.Dispose()
      End Try
    End Function
#End Region

#Region "Properties"
    Public Property iToolTipNr() As SqlInt32
      Get
        Return m_iToolTipNr
      End Get
      Set(ByVal Value As SqlInt32)
        If (Value.IsNull) Then
          Throw New System.ArgumentOutOfRangeException("iToolTipNr", "iToolTipNr can't be NULL")
        End If
        m_iToolTipNr = Value
      End Set
    End Property

    ''' <summary>
    ''' The remaining setters accept Null without checks, and a Null value reaches the procedure
    ''' parameters as a database NULL.
    ''' </summary>
    Public Property sFormularName() As SqlString
      Get
        Return m_sFormularName
      End Get
      Set(ByVal Value As SqlString)
        m_sFormularName = Value
      End Set
    End Property

    Public Property sControlName() As SqlString
      Get
        Return m_sControlName
      End Get
      Set(ByVal Value As SqlString)
        m_sControlName = Value
      End Set
    End Property

    Public Property sToolTip() As SqlString
      Get
        Return m_sToolTip
      End Get
      Set(ByVal Value As SqlString)
        m_sToolTip = Value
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

    ''' <summary>
    ''' The creation and change dates are stored exactly as given; no method here sets them, so the
    ''' caller supplies both before Insert or Update.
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

  End Class
End Namespace
