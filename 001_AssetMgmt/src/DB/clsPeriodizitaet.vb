' Wraps one record type with its number, designation, description, active flag, creation and
' change timestamps and changer id, and reads and writes it through five stored procedures. Each
' of Insert, Update, Delete, SelectOne and SelectAll builds a command from the current field
' values and runs it on the main connection inherited from the base class. Each one then reads
' back an @iErrorCode output value and throws when it is not 0. SelectOne is the only call that
' copies database values back into the fields, so callers usually set the key, call SelectOne,
' change properties and then call Update.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
Public Class clsPeriodizitaet
  Inherits clsDBInteractionBase


  ''' <summary>
  ''' The fields use SqlTypes so a missing value can be held as Null and passed straight into the
  ''' parameters. They are both the input of every command and the target of SelectOne.
  ''' </summary>
  Private m_bAktiv As SqlBoolean
  Private m_daMutiert_am As SqlDateTime
  Private m_daErstellt_am As SqlDateTime
  Private m_iMutierer As SqlInt32
  Private m_iPeriodizitaetNr As SqlInt32
  Private m_sBezeichnung As SqlString
  Private m_sBeschreibung As SqlString

#Region "Constructor and Destructor"

  ''' <summary>
  ''' All connection and transaction state used below comes from the base class; nothing is prepared
  ''' here.
  ''' </summary>
  Public Sub New()
    MyBase.new()

    ' nop
  End Sub

#End Region

#Region "Insert, delete, update, selectone, selectall"

  Public Overrides Function Insert() As Boolean
    Dim scmCommand As New SqlCommand
    scmCommand.CommandText = "dbo.[pr_Periodizitaet_Insert]"
    scmCommand.CommandType = CommandType.StoredProcedure
    scmCommand.Connection = m_scoMainConnection
    Try
      ' The SqlParameter copies the field value when it is added, so property changes made after
      ' this call have no effect on the command. The key is the only parameter marked
      ' non-nullable, which matches the setter that rejects Null.
      scmCommand.Parameters.Add(New SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
      scmCommand.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
      scmCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
      scmCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
      scmCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
      scmCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
      scmCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
      ' The current error code is only the initial value of an output parameter; the procedure's
      ' result replaces it after execution.
      scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

      ' A connection created by this object is opened and closed per call. A shared connection is
      ' used as it stands and is expected to be open already, and the command joins the provider's
      ' pending transaction so the write commits or rolls back with the others.
      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending Then
          scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If

      ' The affected row count is kept for callers but not checked, so success is judged by the
      ' error code alone and zero affected rows still returns True.
      m_iRowsAffected = scmCommand.ExecuteNonQuery()
      m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))
      ' For example, a returned code of 5 raises "Stored Procedure 'pr_Periodizitaet_Insert'
      ' reported the ErrorCode: 5", which the Catch below then wraps.
      If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
        Throw New Exception("Stored Procedure 'pr_Periodizitaet_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
      End If

      Return True

    Catch Exp As Exception
      ' Every failure, including the error code exception above, is rethrown with the method name,
      ' so the real cause is found in InnerException.
      Throw New Exception("clsPeriodizitaet::Insert::Error occured.", Exp)

    Finally
      ' Only a locally created connection is closed, so a shared connection stays open for later
      ' calls in the same transaction.
      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Close()
      End If
      scmCommand.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Sends every field, Null ones included, keyed by iPeriodizitaetNr, so load the record with
  ''' SelectOne first if only some properties should change. Connection handling and error checking
  ''' match Insert.
  ''' </summary>
  Public Overrides Function Update() As Boolean
    Dim scmCommand As New SqlCommand
    scmCommand.CommandText = "dbo.[pr_Periodizitaet_Update]"
    scmCommand.CommandType = CommandType.StoredProcedure
    scmCommand.Connection = m_scoMainConnection
    Try
      scmCommand.Parameters.Add(New SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
      scmCommand.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 50, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
      scmCommand.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
      scmCommand.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
      scmCommand.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
      scmCommand.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
      scmCommand.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
      scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending Then
          scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If

      m_iRowsAffected = scmCommand.ExecuteNonQuery()
      m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))
      If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
        Throw New Exception("Stored Procedure 'pr_Periodizitaet_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
      End If

      Return True

    Catch Exp As Exception
      Throw New Exception("clsPeriodizitaet::Update::Error occured.", Exp)

    Finally
      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Close()
      End If
      scmCommand.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Needs only the key and ignores the other fields; connection and error handling match Insert.
  ''' </summary>
  Public Overrides Function Delete() As Boolean
    Dim scmCommand As New SqlCommand
    scmCommand.CommandText = "dbo.[pr_Periodizitaet_Delete]"
    scmCommand.CommandType = CommandType.StoredProcedure
    scmCommand.Connection = m_scoMainConnection
    Try
      scmCommand.Parameters.Add(New SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
      scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending Then
          scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If

      m_iRowsAffected = scmCommand.ExecuteNonQuery()
      m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))
      If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
        Throw New Exception("Stored Procedure 'pr_Periodizitaet_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
      End If

      Return True

    Catch Exp As Exception
      Throw New Exception("clsPeriodizitaet::Delete::Error occured.", Exp)

    Finally
      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Close()
      End If
      scmCommand.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Returns the result table and also copies its first row into the fields, so the properties
  ''' reflect the stored record afterwards.
  ''' </summary>
  Public Overrides Function SelectOne() As DataTable
    Dim scmCommand As New SqlCommand
    scmCommand.CommandText = "dbo.[pr_Periodizitaet_SelectOne]"
    scmCommand.CommandType = CommandType.StoredProcedure
    Dim dt As New DataTable("Periodizitaet")
    ' The adapter keeps a reference to the command object, so assigning the connection on the next
    ' line still applies to the Fill.
    Dim da As New SqlDataAdapter(scmCommand)
    scmCommand.Connection = m_scoMainConnection
    Try
      scmCommand.Parameters.Add(New SqlParameter("@iPeriodizitaetNr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPeriodizitaetNr))
      scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending Then
          scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If

      ' The output error code is read after Fill because an output parameter's value is only
      ' available once the result set has been consumed.
      da.Fill(dt)
      m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))
      If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
        Throw New Exception("Stored Procedure 'pr_Periodizitaet_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
      End If
      ' When no row matches, the table comes back empty and every field keeps its previous value,
      ' so a failed lookup does not clear the object.
      If dt.Rows.Count > 0 Then
        ' The key column is cast without a DBNull test, unlike the other columns below.
        m_iPeriodizitaetNr = New SqlInt32(CType(dt.Rows(0)("PeriodizitaetNr"), Integer))
        ' Each nullable column maps DBNull to the matching SqlTypes Null; for example, a row whose
        ' Beschreibung is DBNull leaves sBeschreibung.IsNull True instead of holding an empty
        ' string.
        If dt.Rows(0)("Bezeichnung") Is System.DBNull.Value Then
          m_sBezeichnung = SqlString.Null
        Else
          m_sBezeichnung = New SqlString(CType(dt.Rows(0)("Bezeichnung"), String))
        End If
        If dt.Rows(0)("Beschreibung") Is System.DBNull.Value Then
          m_sBeschreibung = SqlString.Null
        Else
          m_sBeschreibung = New SqlString(CType(dt.Rows(0)("Beschreibung"), String))
        End If
        If dt.Rows(0)("Aktiv") Is System.DBNull.Value Then
          m_bAktiv = SqlBoolean.Null
        Else
          m_bAktiv = New SqlBoolean(CType(dt.Rows(0)("Aktiv"), Boolean))
        End If
        If dt.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
          m_daErstellt_am = SqlDateTime.Null
        Else
          m_daErstellt_am = New SqlDateTime(CType(dt.Rows(0)("Erstellt_am"), Date))
        End If
        If dt.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
          m_daMutiert_am = SqlDateTime.Null
        Else
          m_daMutiert_am = New SqlDateTime(CType(dt.Rows(0)("Mutiert_am"), Date))
        End If
        If dt.Rows(0)("Mutierer") Is System.DBNull.Value Then
          m_iMutierer = SqlInt32.Null
        Else
          m_iMutierer = New SqlInt32(CType(dt.Rows(0)("Mutierer"), Integer))
        End If
      End If
      Return dt

    Catch Exp As Exception
      Throw New Exception("clsPeriodizitaet::SelectOne::Error occured.", Exp)

    Finally
      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Close()
      End If
      scmCommand.Dispose()
      ' The adapter is disposed along with the command because both are created per call.
      da.Dispose()
    End Try
  End Function


  ''' <summary>
  ''' Returns every row the procedure yields without changing any field, so the object's state is
  ''' the same before and after.
  ''' </summary>
  Public Overrides Function SelectAll() As DataTable
    Dim scmCommand As New SqlCommand
    scmCommand.CommandText = "dbo.[pr_Periodizitaet_SelectAll]"
    scmCommand.CommandType = CommandType.StoredProcedure
    Dim dt As New DataTable("Periodizitaet")
    Dim da As New SqlDataAdapter(scmCommand)
    scmCommand.Connection = m_scoMainConnection
    Try
      scmCommand.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Open()
      Else
        If m_cpMainConnectionProvider.bIsTransactionPending Then
          scmCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
        End If
      End If

      da.Fill(dt)
      m_iErrorCode = New SqlInt32(CType(scmCommand.Parameters("@iErrorCode").Value, SqlInt32))
      If (Not m_iErrorCode.Equals(New SqlInt32(0))) Then
        Throw New Exception("Stored Procedure 'pr_Periodizitaet_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
      End If

      Return dt

    Catch Exp As Exception
      Throw New Exception("clsPeriodizitaet::SelectAll::Error occured.", Exp)

    Finally
      If m_bMainConnectionIsCreatedLocal Then
        m_scoMainConnection.Close()
      End If
      scmCommand.Dispose()
      da.Dispose()
    End Try
  End Function

#End Region

#Region "Properties"

  ''' <summary>
  ''' The key is the only property that rejects Null, because every procedure here sends it as a
  ''' non-nullable parameter. For example, setting SqlInt32.Null throws ArgumentOutOfRangeException
  ''' and keeps the old value.
  ''' </summary>
  Public Property iPeriodizitaetNr() As SqlInt32
    Get
      Return m_iPeriodizitaetNr
    End Get
    Set(ByVal Value As SqlInt32)
      If Value.IsNull Then
        Throw New ArgumentOutOfRangeException("iPeriodizitaetNr", "iPeriodizitaetNr can't be NULL")
      Else
        m_iPeriodizitaetNr = Value
      End If
    End Set
  End Property


  ''' <summary>
  ''' This property and the ones below accept Null, which is sent to the database as NULL on Insert
  ''' and Update.
  ''' </summary>
  Public Property sBezeichnung() As SqlString
    Get
      Return m_sBezeichnung
    End Get
    Set(ByVal Value As SqlString)
      m_sBezeichnung = Value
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
