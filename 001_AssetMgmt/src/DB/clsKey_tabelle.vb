' Maps one row of the key_tabelle table to an object and moves it to and from SQL Server through
' five stored procedures: Insert, Update, Delete, SelectOne and SelectAll. Each method builds a
' SqlCommand from the private fields and runs it on the connection inherited from
' clsDBInteractionBase. It opens that connection only when it was created locally, and otherwise
' joins the provider's pending transaction. It then runs the procedure and checks the @iErrorCode
' output. A nonzero code or any other failure surfaces as a wrapped exception naming the method,
' so a call that returns gives True or a table. Insert and SelectOne write back into the fields,
' so a typical sequence is to set properties, call Insert, then call Update or Delete on the same
' key.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
' *
' * Here you can override the methods and have control of the class with the default attributes of
' * the corresponding sql table when you generate a class.
' * This class has attributes that corresponds to the columns of the related table columns.
' *
''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
Public Class clsKey_tabelle
    Inherits clsDBInteractionBase

    ''' <summary>
    ''' The fields mirror the table columns one to one. Each starts as the default of its Sql type,
    ''' which is that type's null value, until a setter, Insert (key only) or SelectOne fills it.
    ''' </summary>
    Private m_bAktiv As SqlBoolean 
    Private m_daErstellt_am As SqlDateTime 
    Private m_daMutiert_am As SqlDateTime 
    Private m_iMutierer As SqlInt32 
    ''' <summary>
    ''' m_iKeynr identifies the row for Update, Delete and SelectOne. Insert fills it from the
    ''' procedure's output parameter rather than sending it.
    ''' </summary>
    Private m_iKeynr As SqlInt32 
    Private m_iKey_wert As SqlInt32 
    Private m_iMandantnr As SqlInt32 
    Private m_sBeschreibung As SqlString 

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' * Override the DBInteractionBase.Insert method to use the default attributes.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Function Insert() As Boolean
        ' The command lives only for this call and is disposed in the Finally block whatever the
        ' outcome.
        Dim com As New SqlCommand
        com.CommandText = "dbo.[pr_key_tabelle_Insert]"
        com.CommandType = CommandType.StoredProcedure
        com.Connection = m_scoMainConnection

        ' Any exception inside this Try, including the error-code check below, is caught and
        ' rethrown wrapped, so callers see the original message as the InnerException.
        Try
            '' Add the stored proc parameters
            com.Parameters.Add(New SqlParameter("@sbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            ' The fifth constructor argument is isNullable. False here and for @sbeschreibung
            ' matches the property setters that reject NULL for these two values. The remaining
            ' inputs are declared nullable and may be sent as SqlInt32.Null and similar.
            com.Parameters.Add(New SqlParameter("@ikey_wert", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKey_wert))
            com.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            com.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            com.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            com.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            com.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' This parameter is declared as Output, so whatever m_iKeynr holds before the call is
            ' not sent as an input value; the procedure supplies it.
            com.Parameters.Add(New SqlParameter("@ikeynr", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iKeynr))
            ' Every procedure in this class reports its status through this output parameter, and
            ' 0 means success.
            com.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            '' Open the connection
            If m_bMainConnectionIsCreatedLocal = True Then
                'Open Connection if no open Transaction exists
                m_scoMainConnection.Open()
            Else
                ' With an external provider the connection is not opened here. The command joins
                ' the provider's transaction only while one is pending; otherwise it runs on the
                ' shared connection outside any transaction.
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    'Connection are open and Transaction exists!
                    com.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' The affected-row count is kept in the inherited m_iRowsAffected but not checked, so
            ' an insert that writes no row still succeeds if the error code is 0.
            m_iRowsAffected = com.ExecuteNonQuery()

            ' The procedure fills @ikeynr with the new row's key, and it is copied back here so
            ' that Update and Delete can use it next.
            m_iKeynr = CType(com.Parameters("@ikeynr").Value, SqlInt32) 
            ' Output parameter values are readable only after ExecuteNonQuery has finished, which
            ' is why this read follows the call.
            m_iErrorCode = com.Parameters("@iErrorCode").Value 
            ' For example, a returned code of 3 fails this test and throws "…reported the
            ' ErrorCode: 3". The Catch below then wraps it as the inner exception of
            ' "clsKey_tabelle::Insert::Error occured.".
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New System.Exception("Stored Procedure 'pr_key_tabelle_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' The method never returns False; every failure path throws instead.
            Return True

        Catch ex As Exception
            'Throw a new Exception
            Throw New System.Exception("clsKey_tabelle::Insert::Error occured.", ex)
        Finally
            ' This runs on success and failure alike. A locally created connection is therefore
            ' closed even after an exception, while a provider connection stays open for later
            ' calls in its transaction.
            If m_bMainConnectionIsCreatedLocal = True Then
                'Close only local created Connections!
                m_scoMainConnection.Close()
            End If

            '' Cleanup
            com.Dispose()
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' * Override the DBInteractionBase.Update method to use the default attributes.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Function Update() As Boolean
        ' Update follows the same open, execute, check and close sequence as Insert, but sends
        ' every field as input, including m_iKeynr.
        Dim com As New SqlCommand
        com.CommandText = "dbo.[pr_key_tabelle_Update]"
        com.CommandType = CommandType.StoredProcedure
        com.Connection = m_scoMainConnection

        Try
            '' Add the stored proc parameters
            com.Parameters.Add(New SqlParameter("@ikeynr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKeynr))
            ' Values longer than the declared 255 characters are truncated by SqlParameter when
            ' sent, not rejected.
            com.Parameters.Add(New SqlParameter("@sbeschreibung", SqlDbType.VarChar, 255, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            com.Parameters.Add(New SqlParameter("@ikey_wert", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKey_wert))
            com.Parameters.Add(New SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMandantnr))
            com.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            com.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            com.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            com.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            com.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            '' Open the connection
            If m_bMainConnectionIsCreatedLocal = True Then
                'Open Connection if no open Transaction exists
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    'Connection are open and Transaction exists!
                    com.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' m_iKeynr must already hold the target row's key, set by the iKeynr setter, Insert or
            ' SelectOne. The row count is not checked here, so a key that matches no row still
            ' returns True when the error code is 0.
            m_iRowsAffected = com.ExecuteNonQuery()

            m_iErrorCode = com.Parameters("@iErrorCode").Value 
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New System.Exception("Stored Procedure 'pr_key_tabelle_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True

        Catch ex As Exception
            'Throw a new Exception
            Throw New System.Exception("clsKey_tabelle::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                'Close only local created Connections!
                m_scoMainConnection.Close()
            End If

            '' Cleanup
            com.Dispose()
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' * Override the DBInteractionBase.Delete method to use the default attributes.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Function Delete() As Boolean
        ' Delete needs only the key and the status output. The other fields keep their values
        ' after the row is removed.
        Dim com As New SqlCommand
        com.CommandText = "dbo.[pr_key_tabelle_Delete]"
        com.CommandType = CommandType.StoredProcedure
        com.Connection = m_scoMainConnection

        Try
            '' Add the stored proc parameters
            com.Parameters.Add(New SqlParameter("@ikeynr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKeynr))
            com.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            '' Open the connection
            If m_bMainConnectionIsCreatedLocal = True Then
                'Open Connection if no open Transaction exists
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    'Connection are open and Transaction exists!
                    com.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            m_iRowsAffected = com.ExecuteNonQuery()

            m_iErrorCode = com.Parameters("@iErrorCode").Value 
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New System.Exception("Stored Procedure 'pr_key_tabelle_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' After a successful delete, m_iKeynr still holds the removed key. A further Update or
            ' SelectOne on this object therefore targets a row that no longer exists.
            Return True

        Catch ex As Exception
            'Throw a new Exception
            Throw New System.Exception("clsKey_tabelle::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                'Close only local created Connections!
                m_scoMainConnection.Close()
            End If

            '' Cleanup
            com.Dispose()
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' * Override the DBInteractionBase.SelectOne method to use the default attributes.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Function SelectOne() As DataTable
        ' SelectOne reads the row whose key is in m_iKeynr, returns it as a table and also copies
        ' that row into the fields.
        Dim com As New SqlCommand
        com.CommandText = "dbo.[pr_key_tabelle_SelectOne]"
        com.CommandType = CommandType.StoredProcedure

        ' The name only labels the returned DataTable; its columns come from the procedure's
        ' result set.
        Dim dt As New DataTable("key_tabelle")

        ' The adapter uses com as its SelectCommand, so the connection and transaction set on com
        ' below also apply to Fill.
        Dim da As New SqlDataAdapter(com)

        com.Connection = m_scoMainConnection

        Try
            '' Add the stored proc parameters
            com.Parameters.Add(New SqlParameter("@ikeynr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iKeynr))
            com.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            '' Open the connection
            If m_bMainConnectionIsCreatedLocal = True Then
                'Open Connection if no open Transaction exists
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    'Connection are open and Transaction exists!
                    com.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If

            ' Fill opens the connection itself if it is closed and closes it again afterwards. A
            ' locally created connection is already open here, so it stays open until the Finally
            ' block.
            da.Fill(dt)

            ' The output value is only available once Fill has finished reading the result set.
            m_iErrorCode = com.Parameters("@iErrorCode").Value 
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New System.Exception("Stored Procedure 'pr_key_tabelle_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If
            ' An empty result leaves all fields unchanged and returns an empty table without
            ' error. With several rows, only the first is copied.
            If dt.Rows.Count > 0 Then
                ' keynr, beschreibung and key_wert are cast without a DBNull check, in line with
                ' their non-nullable setters. A NULL in one of them would make the cast throw and
                ' surface as the wrapped SelectOne exception.
                m_iKeynr = CType(dt.Rows(0)("keynr"), Int32) 
                m_sBeschreibung = CType(dt.Rows(0)("beschreibung"), String) 
                m_iKey_wert = CType(dt.Rows(0)("key_wert"), Int32)
                ' Nullable columns become the Null value of their Sql type, so a later Update
                ' sends them back as NULL rather than failing.
                If dt.Rows(0)("mandantnr") Is DBNull.Value Then
                    m_iMandantnr = SqlInt32.Null
                Else 
                    m_iMandantnr = CType(dt.Rows(0)("mandantnr"), Int32)
                End If
                If dt.Rows(0)("aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else 
                    m_bAktiv = CType(dt.Rows(0)("aktiv"), Boolean)
                End If
                If dt.Rows(0)("erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else 
                    m_daErstellt_am = CType(dt.Rows(0)("erstellt_am"), Date) 
                End If
                If dt.Rows(0)("mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else 
                    m_daMutiert_am = CType(dt.Rows(0)("mutiert_am"), Date) 
                End If
                If dt.Rows(0)("mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else 
                    m_iMutierer = CType(dt.Rows(0)("mutierer"), Int32) 
                End If
            End If

            ' The same table goes back to the caller, so the row can be read from it directly as
            ' well as through the properties.
            Return dt

        Catch ex As Exception
            'Throw a new Exception
            Throw New System.Exception("clsKey_tabelle::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                'Close only local created Connections!
                m_scoMainConnection.Close()
            End If

            '' Cleanup
            com.Dispose()
            ' The adapter is disposed alongside the command; the returned DataTable stays usable.
            da.Dispose()
        End Try

    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Override the DBInteractionBase.SelectAll method to use the default attributes.
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public Overrides Function SelectAll() As DataTable
        ' SelectAll takes no key and changes no fields; it only returns the rows the procedure
        ' yields.
        Dim com As New SqlCommand
        com.CommandText = "dbo.[pr_key_tabelle_SelectAll]"
        com.CommandType = CommandType.StoredProcedure

        Dim dt As New DataTable("key_tabelle")

        Dim da As New SqlDataAdapter(com)

        com.Connection = m_scoMainConnection

        Try
            '' Add the stored proc parameters
            com.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            '' Open the connection
            If m_bMainConnectionIsCreatedLocal = True Then
                'Open Connection if no open Transaction exists
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    'Connection are open and Transaction exists!
                    com.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
                
            ' Fill appends to dt, which is created new for each call, so results never mix across
            ' calls.
            da.Fill(dt)

            m_iErrorCode = com.Parameters("@iErrorCode").Value 
            If (m_iErrorCode.Equals(New SqlInt32(0)) = False) Then
                Throw New System.Exception("Stored Procedure 'pr_key_tabelle_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' An empty table is a valid result and is returned as is.
            Return dt

        Catch ex As Exception
            'Throw a new Exception
            Throw New System.Exception("clsKey_tabelle::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                'Close only local created Connections!
                m_scoMainConnection.Close()
            End If

            '' Cleanup
            com.Dispose()
            da.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' The getter returns whatever the last Insert, SelectOne or setter stored.
    ''' </summary>
    Public Property iKeynr As SqlInt32
        Get
            Return m_iKeynr
        End Get
        Set(ByVal value As SqlInt32)
            ' SqlInt32.Null is rejected with ArgumentOutOfRangeException. Any non-null value is
            ' accepted, including 0 or a negative number.
            If (value.IsNull = True) Then
                Throw New ArgumentOutOfRangeException("iKeynr", "iKeynr can't be NULL")
            Else
                m_iKeynr = value
            End If
        End Set
    End Property

    Public Property sBeschreibung As SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(ByVal value As SqlString)
            ' An empty string is not Null and passes this check.
            If (value.IsNull = True) Then
                Throw New ArgumentOutOfRangeException("sBeschreibung", "sBeschreibung can't be NULL")
            Else
                m_sBeschreibung = value
            End If
        End Set
    End Property

    Public Property iKey_wert As SqlInt32
        Get
            Return m_iKey_wert
        End Get
        Set(ByVal value As SqlInt32)
            If (value.IsNull = True) Then
                Throw New ArgumentOutOfRangeException("iKey_wert", "iKey_wert can't be NULL")
            Else
                m_iKey_wert = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the following properties accept Null without checks, matching their nullable
    ''' parameters and the DBNull handling in SelectOne.
    ''' </summary>
    Public Property iMandantnr As SqlInt32
        Get
            Return m_iMandantnr
        End Get
        Set(ByVal value As SqlInt32)
            m_iMandantnr = value
        End Set
    End Property

    Public Property bAktiv As SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(ByVal value As SqlBoolean)
            m_bAktiv = value
        End Set
    End Property

    Public Property daErstellt_am As SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(ByVal value As SqlDateTime)
            m_daErstellt_am = value
        End Set
    End Property

    Public Property daMutiert_am As SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(ByVal value As SqlDateTime)
            m_daMutiert_am = value
        End Set
    End Property

    Public Property iMutierer As SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(ByVal value As SqlInt32)
            m_iMutierer = value
        End Set
    End Property

End Class

End Namespace 'AssetMgmt.DB
