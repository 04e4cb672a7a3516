' Holds one Mitarbeiter_Auswertungsparameter record in typed SQL fields and moves it to and from
' SQL Server through five stored procedures. A caller sets the properties and then calls Insert,
' Update or Delete, which pass those fields as parameters; SelectOne reads the key field and
' refills every field from the returned row, and SelectAll returns all rows without touching the
' fields. Insert writes the key generated by the database back into the key field, so a later
' Update or Delete on the same object targets the new row. Each method uses the inherited
' connection in one of two ways. If the connection was created locally, it is opened and closed
' around the single call; otherwise the method borrows it from the connection provider and joins
' that provider's pending transaction. After executing, every method reads the @iErrorCode output,
' throws when it is not zero, and wraps any failure in an exception that names the class and
' method.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.SqlDbType
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic


Namespace DB
''' <summary>
''' Data-access class for one record; the connection, error code and row count it uses
''' (m_scoMainConnection, m_iErrorCode, m_iRowsAffected and the provider) are not declared here and
''' come from clsDBInteractionBase.
''' </summary>
Public Class clsMitarbeiter_Auswertungsparameter
   Inherits clsDBInteractionBase


#Region "Variablendefinitionen"

    ''' <summary>
    ''' The fields use System.Data.SqlTypes rather than plain .NET types so that each one can carry
    ''' a database NULL, both when it is sent as a parameter and when SelectOne reads it back.
    ''' </summary>
    Private m_bParamPrint As SqlTypes.SqlBoolean
    Private m_iAuswertungnr As SqlTypes.SqlInt32
    ''' <summary>
    ''' Primary key of the record: Insert fills it from its output parameter, and Update, Delete and
    ''' SelectOne send it as their only identifying input.
    ''' </summary>
    Private m_iMitarbeiter_AuswertungsparameterNr As SqlTypes.SqlInt32
    Private m_iMitarbeiternr As SqlTypes.SqlInt32
    Private m_sTitelzeile2 As SqlTypes.SqlString
    ''' <summary>
    ''' Kept and sent as an ordinary VarChar(1024) value like the other text fields; this class
    ''' never runs or inspects it.
    ''' </summary>
    Private m_sSQLWhere As SqlTypes.SqlString
    Private m_sBeschreibung As SqlTypes.SqlString
    Private m_sParameterdaten As SqlTypes.SqlString
    Private m_sTitelzeile1 As SqlTypes.SqlString
#End Region


#Region "Insert"

   ''' <summary>
   ''' Insert one Mitarbeiter_Auswertungsparameter into the database.
   ''' </summary>
   ''' <returns>
   ''' On success	TRUE
   ''' On failure	Errors throw exceptions.
   ''' </returns>
   ''' <remarks>
   ''' The ErrorCode is returned by the output parameter iErrorCode; a non-zero ErrorCode throws an exception.
   ''' For details look to the stored procedure.
   ''' m_iRowsAffected has the number of rows affected by this function.
   ''' </remarks>
   Public Overrides Function Insert() As Boolean

      ' A new command is built for every call and disposed in Finally, so no command or parameter
      ' state carries over between calls.
      Dim cmdToExecute As SqlCommand = New SqlCommand
      cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Auswertungsparameter_Insert]"
      cmdToExecute.CommandType = CommandType.StoredProcedure
      cmdToExecute.Connection = m_scoMainConnection

      Try
         ' The SqlParameter arguments are, in order: name, type, size, direction, nullable,
         ' precision, scale, source column, row version and value. The value is the current field,
         ' so the properties must be set before Insert is called.
         cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
         cmdToExecute.Parameters.Add(New SqlParameter("@iAuswertungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungnr))
         ' The sizes 255 and 1024 are the maximum lengths declared for these VarChar parameters; a
         ' longer string is sent only up to that length.
         cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
         cmdToExecute.Parameters.Add(New SqlParameter("@sParameterdaten", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sParameterdaten))
         cmdToExecute.Parameters.Add(New SqlParameter("@sTitelzeile1", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTitelzeile1))
         cmdToExecute.Parameters.Add(New SqlParameter("@sTitelzeile2", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTitelzeile2))
         cmdToExecute.Parameters.Add(New SqlParameter("@bParamPrint", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bParamPrint))
         cmdToExecute.Parameters.Add(New SqlParameter("@sSQLWhere", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSQLWhere))
         ' Output only: the stored procedure returns the new key here, and Insert copies it into
         ' the field after execution.
         cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiter_AuswertungsparameterNr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_AuswertungsparameterNr))
         ' Every procedure in this class reports its outcome through this output parameter; the
         ' code treats 0 as success and any other value as failure.
         cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

         ' Execute the command
         If m_bMainConnectionIsCreatedLocal Then
            ' A locally created connection is opened here and closed in Finally, so it is open
            ' only for the duration of this single call.
            m_scoMainConnection.Open()
         Else
            ' A borrowed connection is assumed to be open already; if its provider has a
            ' transaction pending, the command must be enlisted in it, or SqlClient refuses to
            ' execute the command on that connection.
            If m_cpMainConnectionProvider.bIsTransactionPending() Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If

         ' The row count is stored for callers but not checked; a procedure that changes no rows
         ' does not throw on that count alone.
         m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
         ' Output parameter values are only filled after execution, so the new key and error code
         ' have to be read here rather than before ExecuteNonQuery.
         m_iMitarbeiter_AuswertungsparameterNr = New SqlInt32(CType(cmdToExecute.Parameters("@iMitarbeiter_AuswertungsparameterNr").Value, SqlInt32))
         m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

         'If an error occures throw an exception
         If Not m_iErrorCode.Equals(New SqlInt32(0)) Then Throw New System.Exception("Stored Procedure 'pr_Mitarbeiter_Auswertungsparameter_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)

         Return True

      Catch ex As Exception
         ' The Catch also receives the exception thrown for a non-zero error code. Callers
         ' therefore always get a generic Exception that names the class and method, with the
         ' original exception as InnerException.
         Throw New System.Exception("clsMitarbeiter_Auswertungsparameter::Insert::Error occured.", ex)
      Finally
         ' Only a connection opened by this object is closed here; a provider's connection stays
         ' open so that its transaction can continue across several objects.
         If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
      End Try
   End Function

#End Region


#Region "Update"

   ''' <summary>
   ''' Update an Existing Mitarbeiter_Auswertungsparameter in the database.
   ''' </summary>
   ''' <returns>
   ''' On success	True
   ''' On failure	Errors throw exceptions.
   ''' </returns>
   ''' <remarks>
   ''' The ErrorCode is returned by the output parameter iErrorCode; a non-zero ErrorCode throws an exception.
   ''' For details look to the stored procedure.
   ''' m_iRowsAffected has the number of rows affected by this procedure.
   ''' </remarks>
   Public Overrides Function Update() As Boolean

      Dim cmdToExecute As SqlCommand = New SqlCommand
      ' Same flow as Insert, except that the key is sent as an input and no value comes back
      ' besides the error code.
      cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Auswertungsparameter_Update]"
      cmdToExecute.CommandType = CommandType.StoredProcedure
      cmdToExecute.Connection = m_scoMainConnection


      Try
         ' The key is passed as non-nullable input to identify the row. Every other field is sent
         ' as it stands, so a field left Null is written to the row as NULL.
         cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiter_AuswertungsparameterNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_AuswertungsparameterNr))
         cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiternr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiternr))
         cmdToExecute.Parameters.Add(New SqlParameter("@iAuswertungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswertungnr))
         cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
         cmdToExecute.Parameters.Add(New SqlParameter("@sParameterdaten", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sParameterdaten))
         cmdToExecute.Parameters.Add(New SqlParameter("@sTitelzeile1", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTitelzeile1))
         cmdToExecute.Parameters.Add(New SqlParameter("@sTitelzeile2", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sTitelzeile2))
         cmdToExecute.Parameters.Add(New SqlParameter("@bParamPrint", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bParamPrint))
         cmdToExecute.Parameters.Add(New SqlParameter("@sSQLWhere", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sSQLWhere))
         cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

         ' Execute the command
         If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending() Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If

         ' If the key matches no row, the count is 0; that case does not throw here unless the
         ' procedure also returns a non-zero error code.
         m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
         m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

         ' If an error occures throw an exception
         If Not m_iErrorCode.Equals(New SqlInt32(0)) Then Throw New System.Exception("Stored Procedure 'pr_Mitarbeiter_Auswertungsparameter_Update' reported the ErrorCode: " & m_iErrorCode.ToString)

         Return True
      Catch ex As Exception
         Throw New System.Exception("clsMitarbeiter_Auswertungsparameter::Update::Error occured.", ex)
      Finally
         If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
      End Try
   End Function

#End Region


#Region "Delete"

    ''' <summary>
    ''' Delete an existing Mitarbeiter_Auswertungsparameter from the Database.
    ''' </summary>
    ''' <remarks>
    ''' The ErrorCode is returned by the output parameter iErrorCode; a non-zero ErrorCode throws an exception.
    ''' For details look to the stored procedure.
    ''' m_iRowsAffected has the number of rows affected by this procedure.
    ''' </remarks>
    Public Overrides Function Delete() As Boolean

        Dim cmdToExecute As SqlCommand = New SqlCommand
        ' Sends only the key; the other fields keep their values after the delete, and the row
        ' count shows whether a row was removed.
        cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Auswertungsparameter_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' The key field must hold the target row's key, which SelectOne, Insert or the
            ' property setter provide.
            cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiter_AuswertungsparameterNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_AuswertungsparameterNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))
            ' Execute the command
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Same execution and error handling as Insert and Update, but nothing besides the
            ' error code is read back.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' If an error occures throw an exception
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then Throw New System.Exception("Stored Procedure 'pr_Mitarbeiter_Auswertungsparameter_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)

            Return True
        Catch ex As Exception
            Throw New System.Exception("clsMitarbeiter_Auswertungsparameter::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try

    End Function

#End Region


#Region "SelectOne"


   ''' <summary>
   ''' Selects a single record from the database.
   ''' </summary>
   ''' <remarks>
   ''' The ErrorCode is returned by the output parameter iErrorCode; a non-zero ErrorCode throws an exception.
   ''' For details look to the stored procedure.
   ''' </remarks>
   Public Overrides Function SelectOne() As DataTable

      ' Holds the SQL Command to execute
      Dim cmdToExecute As SqlCommand = New SqlCommand
      ' The adapter wraps this command, so the parameters and transaction set on the command apply
      ' to the Fill below.
      cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Auswertungsparameter_SelectOne]"
      cmdToExecute.CommandType = CommandType.StoredProcedure

      ' The resulting table where the result of the query is stored
      Dim tblTableOut As DataTable = New DataTable("Mitarbeiter_Auswertungsparameter")

      'DataAdapter used to access the database
      Dim adpDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
      'Set the Connectionobject to use
      cmdToExecute.Connection = m_scoMainConnection
      ' The key field selects the row; on success the fields are overwritten from the result, and
      ' the same data is also returned as a table.
      Try
         ' Setting the Parameters - values from the class are used
         ' Input parameters
         cmdToExecute.Parameters.Add(New SqlParameter("@iMitarbeiter_AuswertungsparameterNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iMitarbeiter_AuswertungsparameterNr))
         ' Output parameters
         cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

         ' Execute the Select
         If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Open()
         Else
            If m_cpMainConnectionProvider.bIsTransactionPending() Then
               cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
         End If
         ' The connection is already open at this point, so Fill leaves it open and Finally closes
         ' it when it was created locally.
         adpDataAdapter.Fill(tblTableOut)

         ' The error code is read after Fill, because output parameters are only available once
         ' the result set has been fully consumed.
         m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
         ' If an error occures throw an exception
         If Not m_iErrorCode.Equals(New SqlInt32(0)) Then Throw New System.Exception("Stored Procedure 'pr_Mitarbeiter_Auswertungsparameter_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)

         ' With zero rows, no field is changed and an empty table is returned; only the first row
         ' is read if there are more.
         If tblTableOut.Rows.Count > 0 Then
            ' Put data of first (only) row into class variables
            m_iMitarbeiter_AuswertungsparameterNr = New SqlInt32(CType(tblTableOut.Rows(0)("Mitarbeiter_AuswertungsparameterNr"), Integer))
            ' Each nullable column maps DBNull to the Null value of its Sql type and otherwise
            ' converts the value; for example, a ParamPrint bit of 1 becomes SqlBoolean True and
            ' NULL becomes SqlBoolean.Null.
            If tblTableOut.Rows(0)("Mitarbeiternr") Is DBNull.Value Then
               m_iMitarbeiternr = SqlInt32.Null
            Else
               m_iMitarbeiternr = New SqlInt32(CType(tblTableOut.Rows(0)("Mitarbeiternr"), Integer))
            End If
            If tblTableOut.Rows(0)("Auswertungnr") Is DBNull.Value Then
               m_iAuswertungnr = SqlInt32.Null
            Else
               m_iAuswertungnr = New SqlInt32(CType(tblTableOut.Rows(0)("Auswertungnr"), Integer))
            End If
            If tblTableOut.Rows(0)("Beschreibung") Is DBNull.Value Then
               m_sBeschreibung = SqlString.Null
            Else
               m_sBeschreibung = New SqlString(CType(tblTableOut.Rows(0)("Beschreibung"), String))
            End If
            If tblTableOut.Rows(0)("Parameterdaten") Is DBNull.Value Then
               m_sParameterdaten = SqlString.Null
            Else
               m_sParameterdaten = New SqlString(CType(tblTableOut.Rows(0)("Parameterdaten"), String))
            End If
            If tblTableOut.Rows(0)("Titelzeile1") Is DBNull.Value Then
               m_sTitelzeile1 = SqlString.Null
            Else
               m_sTitelzeile1 = New SqlString(CType(tblTableOut.Rows(0)("Titelzeile1"), String))
            End If
            If tblTableOut.Rows(0)("Titelzeile2") Is DBNull.Value Then
               m_sTitelzeile2 = SqlString.Null
            Else
               m_sTitelzeile2 = New SqlString(CType(tblTableOut.Rows(0)("Titelzeile2"), String))
            End If
            If tblTableOut.Rows(0)("ParamPrint") Is DBNull.Value Then
               m_bParamPrint = SqlBoolean.Null
            Else
               m_bParamPrint = New SqlBoolean(CType(tblTableOut.Rows(0)("ParamPrint"), Boolean))
            End If
            If tblTableOut.Rows(0)("SQLWhere") Is DBNull.Value Then
               m_sSQLWhere = SqlString.Null
            Else
               m_sSQLWhere = New SqlString(CType(tblTableOut.Rows(0)("SQLWhere"), String))
            End If
         End If

         ' The returned table holds the same values that were just copied into the fields, still
         ' in their raw column form.
         Return tblTableOut
      Catch ex As Exception
         Throw New System.Exception("clsMitarbeiter_Auswertungsparameter::SelectOne::Error occured.", ex)
      Finally
         If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
         End If
         cmdToExecute.Dispose()
         ' The adapter is disposed together with the command because it was created around that
         ' command for this call only.
         adpDataAdapter.Dispose()
      End Try
   End Function

#End Region


#Region "Select All"


    ''' <summary>
    ''' Selects all Mitarbeiter_Auswertungsparameter in the database
    ''' </summary>
    ''' <remarks>
    ''' The ErrorCode is returned by the output parameter iErrorCode; a non-zero ErrorCode throws an exception.
    ''' For details look to the stored procedure.
    ''' </remarks>
    Public Overrides Function SelectAll() As DataTable

        ' Holds the SQL Command to execute
        Dim cmdToExecute As SqlCommand = New SqlCommand
        ' Unlike SelectOne, this method sends no input and leaves every field of the object
        ' unchanged; it only fills and returns the table.
        cmdToExecute.CommandText = "dbo.[pr_Mitarbeiter_Auswertungsparameter_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' The resulting table where the result of the query is stored
        Dim tblTableOut As DataTable = New DataTable("Mitarbeiter_Auswertungsparameter")

        'DataAdapter used to access the database
        Dim adpDataAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        'Set the Connectionobject to use
        cmdToExecute.Connection = m_scoMainConnection
        Try
            ' Setting the Parameters - values from the class are used
            ' No Input parameters

            ' Output parameters
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' Execute the Select
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending() Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' All rows returned by the procedure go into the table; with no rows, an empty table
            ' with the name Mitarbeiter_Auswertungsparameter is returned.
            adpDataAdapter.Fill(tblTableOut)

            m_iErrorCode = New SqlInt32(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))
            ' If an error occures throw an exception
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then Throw New System.Exception("Stored Procedure 'pr_Mitarbeiter_Auswertungsparameter_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)

            ' The caller receives the whole result and must read the columns from the table
            ' itself; there is no mapping to typed fields here.
            Return tblTableOut
        Catch ex As Exception
            Throw New System.Exception("clsMitarbeiter_Auswertungsparameter::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adpDataAdapter.Dispose()
        End Try
    End Function

#End Region


#Region "Properties"


    ''' <summary>
    ''' The only property with a check: the key can be changed but never set to Null, so Update,
    ''' Delete and SelectOne do not receive a Null key through this setter.
    ''' </summary>
    Public Property iMitarbeiter_AuswertungsparameterNr() As SqlTypes.SqlInt32
        Get
            Return m_iMitarbeiter_AuswertungsparameterNr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            ' A Null value throws ArgumentOutOfRangeException and leaves the existing key
            ' unchanged.
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iMitarbeiter_AuswertungsparameterNr", "iMitarbeiter_AuswertungsparameterNr can't be NULL")
            Else
                m_iMitarbeiter_AuswertungsparameterNr = Value
            End If
        End Set
    End Property


    ''' <summary>
    ''' This and the remaining setters accept Null without a check; a Null value is sent to the
    ''' procedures as a database NULL.
    ''' </summary>
    Public Property iMitarbeiternr() As SqlTypes.SqlInt32
        Get
            Return m_iMitarbeiternr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iMitarbeiternr = Value
        End Set
    End Property


    ''' <summary>
    ''' Sent as an Int parameter with precision 10; any SqlInt32 value, including Null, is accepted
    ''' here.
    ''' </summary>
    Public Property iAuswertungnr() As SqlTypes.SqlInt32
        Get
            Return m_iAuswertungnr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            m_iAuswertungnr = Value
        End Set
    End Property


    ''' <summary>
    ''' Sent as VarChar(255), the same width used for both title lines.
    ''' </summary>
    Public Property sBeschreibung() As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sBeschreibung = Value
        End Set
    End Property


    ''' <summary>
    ''' Sent as VarChar(1024); the content is stored and returned unchanged, and this class does not
    ''' parse it.
    ''' </summary>
    Public Property sParameterdaten() As SqlTypes.SqlString
        Get
            Return m_sParameterdaten
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sParameterdaten = Value
        End Set
    End Property


    ''' <summary>
    ''' Sent as VarChar(255) in Insert and Update and refilled by SelectOne from the Titelzeile1
    ''' column.
    ''' </summary>
    Public Property sTitelzeile1() As SqlTypes.SqlString
        Get
            Return m_sTitelzeile1
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sTitelzeile1 = Value
        End Set
    End Property


    ''' <summary>
    ''' Sent as VarChar(255) in Insert and Update and refilled by SelectOne from the Titelzeile2
    ''' column.
    ''' </summary>
    Public Property sTitelzeile2() As SqlTypes.SqlString
        Get
            Return m_sTitelzeile2
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sTitelzeile2 = Value
        End Set
    End Property


    ''' <summary>
    ''' Sent as a Bit parameter; SelectOne converts the column back to SqlBoolean or to
    ''' SqlBoolean.Null.
    ''' </summary>
    Public Property bParamPrint() As SqlTypes.SqlBoolean
        Get
            Return m_bParamPrint
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
            m_bParamPrint = Value
        End Set
    End Property


    ''' <summary>
    ''' Accepts any string or Null without checking it; the value reaches the procedures as
    ''' VarChar(1024).
    ''' </summary>
    Public Property sSQLWhere() As SqlTypes.SqlString
        Get
            Return m_sSQLWhere
        End Get
        Set(ByVal Value As SqlTypes.SqlString)
            m_sSQLWhere = Value
        End Set
    End Property

#End Region

End Class
End Namespace
