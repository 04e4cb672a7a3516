' Maps one row of the funktionsgruppe_rolle table onto an object that calls the
' dbo.[pr_funktionsgruppe_rolle_*] stored procedures to insert, update, delete and read records.
' Callers set the typed properties and then call Insert, Update or Delete, each of which copies
' the private fields into SqlParameters. SelectOne works the other way and copies the first
' returned row back into the same fields. All five data methods handle the inherited connection
' fields the same way: a locally created connection is opened and closed around the call, while a
' provider-owned connection is used as-is and joins its pending transaction. Each method treats a
' nonzero @iErrorCode output as a failure and rethrows every error wrapped with the class and
' method name.
Namespace DB
''' <summary>
''' Holds one record's column values as SqlTypes fields so that database NULL can be carried as a
''' value; only the key property refuses to be set to Null.
''' </summary>
Public Class clsFunktionsgruppe_rolle
    Inherits clsDBInteractionBase
#Region "Private members"
    Private m_bAktiv As SqlTypes.SqlBoolean
    Private m_daErstellt_am As SqlTypes.SqlDateTime
    Private m_daMutiert_am As SqlTypes.SqlDateTime
    Private m_iMutierer As SqlTypes.SqlInt32
    Private m_iFunktionsgruppenr As SqlTypes.SqlInt32
    ''' <summary>
    ''' Primary key of the row. Update, Delete and SelectOne send only this value to identify the
    ''' record, and its parameter is the only one declared non-nullable.
    ''' </summary>
    Private m_iFunktionsgrupperollenr As SqlTypes.SqlInt32
    Private m_iMandantnr As SqlTypes.SqlInt32
    Private m_iRollenr As SqlTypes.SqlInt32
#End Region
    ''' <summary>
    ''' Inserts a row from the current field values and returns True. Any failure, including a
    ''' nonzero error code from the procedure, surfaces as an exception, so this method never
    ''' returns False.
    ''' </summary>
    Public Overloads Overrides Function Insert() As Boolean
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        cmdToExecute.CommandText = "dbo.[pr_funktionsgruppe_rolle_Insert]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection


		Try
			' The key is passed as an input, so the caller must set iFunktionsgrupperollenr before
			' calling Insert. The constructor arguments are name, type, size, direction,
			' nullability, precision 10 and scale 0 for Int, an empty source column, the row
			' version, and then the value taken from the field.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iFunktionsgrupperollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iFunktionsgrupperollenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@ifunktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iFunktionsgruppenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iRollenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMandantnr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMutierer))
			' @iErrorCode is an output parameter. The procedure writes its status into it, and the
			' code below reads that status back after execution.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))

            ' A locally created connection is opened here and closed in Finally. A connection
            ' owned by the provider is not opened here, so it must already be open, and the
            ' command joins a transaction only when one is pending.
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                ' SqlClient rejects a command whose connection has a pending local transaction
                ' unless the command carries that transaction. Assigning it here makes the insert
                ' part of the caller's unit of work.
                If (Me.m_cpMainConnectionProvider.bIsTransactionPending) Then cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

			' The affected-row count is stored in the inherited field and is not checked, so an
			' insert that touches zero rows still succeeds when the error code is 0.
			Me.m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            ' Output values can only be read after execution finishes. The value is cast to
            ' SqlInt32 and converted through Integer, so a NULL error code cannot be converted,
            ' throws, and ends up in the Catch below.
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))

            ' For example, a returned code of 0 gives Return True. A code of 5 throws with message
            ' text ending in 5, and the Catch then wraps that exception.
            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_funktionsgruppe_rolle_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If

		Catch eApp As System.Exception
			' Every exception is wrapped here, including the error-code exception thrown just
			' above, so callers must inspect InnerException to see the original message.
			Throw New System.Exception("clsFunktionsgruppe_rolle::Insert::Error occured.", eApp)
		Finally
            ' Finally runs on success and on failure alike, so a locally opened connection is
            ' never left open, while a provider connection stays open for its owner.
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
		End Try
    End Function

    ''' <summary>
    ''' Updates the row identified by m_iFunktionsgrupperollenr and overwrites every column with the
    ''' current field values, Nulls included. Whatever the fields hold is sent, so load the row with
    ''' SelectOne first when only some columns should change.
    ''' </summary>
    Public Overloads Overrides Function Update() As Boolean
        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        cmdToExecute.CommandText = "dbo.[pr_funktionsgruppe_rolle_Update]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			' Uses the same parameter set as Insert. The procedure locates the row by this key,
			' and the other values replace that row's columns.
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iFunktionsgrupperollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iFunktionsgrupperollenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@ifunktionsgruppenr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iFunktionsgruppenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@irollenr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iRollenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@imandantnr", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMandantnr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_bAktiv))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daErstellt_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_daMutiert_am))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iMutierer))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                If (Me.m_cpMainConnectionProvider.bIsTransactionPending) Then cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

			' As in Insert, a key that matches no row is not treated as an error here; only the
			' error code decides success.
			Me.m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_funktionsgruppe_rolle_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If

		Catch eApp As System.Exception
			Throw New System.Exception("clsFunktionsgruppe_rolle::Update::Error occured.", eApp)
		Finally
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
		End Try
    End Function

    ''' <summary>
    ''' Deletes the row identified by the key field. No other field is read, so only
    ''' iFunktionsgrupperollenr needs to be set.
    ''' </summary>
    Public Overloads Overrides Function Delete() As Boolean

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        cmdToExecute.CommandText = "dbo.[pr_funktionsgruppe_rolle_Delete]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iFunktionsgrupperollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iFunktionsgrupperollenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                If (Me.m_cpMainConnectionProvider.bIsTransactionPending) Then cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

			Me.m_iRowsAffected = cmdToExecute.ExecuteNonQuery()
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_funktionsgruppe_rolle_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            Else
                Return True
            End If

		Catch eApp As System.Exception
			Throw New System.Exception("clsFunktionsgruppe_rolle::Delete::Error occured.", eApp)
		Finally
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
		End Try
    End Function

    ''' <summary>
    ''' Reads the row with the current key and returns the result table. When at least one row comes
    ''' back, the first row is also copied into the fields, so the properties reflect the database
    ''' afterwards.
    ''' </summary>
    Public Overloads Overrides Function SelectOne() As DataTable

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        cmdToExecute.CommandText = "dbo.[pr_funktionsgruppe_rolle_SelectOne]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("funktionsgruppe_rolle")
		' The adapter keeps a reference to this command, so the Connection assigned on the next
		' line still applies when Fill runs.
		Dim adapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iFunktionsgrupperollenr", SqlDbType.Int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iFunktionsgrupperollenr))
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                If (Me.m_cpMainConnectionProvider.bIsTransactionPending) Then cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

			' Fill reads the whole result and closes the reader, which is what makes the output
			' parameter readable on the next line.
			adapter.Fill(resultTable)
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_funktionsgruppe_rolle_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' With no rows, the fields keep their previous values and an empty table is returned,
            ' so check the row count rather than the fields to learn whether the key exists.
            If resultTable.Rows.Count > 0 Then
                ' The key column is cast without a DBNull check. Integer converts implicitly to
                ' SqlInt32.
                m_iFunktionsgrupperollenr = CType(resultTable.Rows(0)("Funktionsgrupperollenr"), Integer)
                ' Each nullable column maps DBNull to the typed Null of its SqlType. For example,
                ' a row with rollenr NULL and mandantnr 3 leaves iRollenr.IsNull True and
                ' iMandantnr.Value equal to 3, and a later Update sends rollenr back as NULL.
                If resultTable.Rows(0)("funktionsgruppenr") Is DBNull.Value Then
                    m_iFunktionsgruppenr = SqlTypes.SqlInt32.Null
                Else
                    m_iFunktionsgruppenr = CType(resultTable.Rows(0)("funktionsgruppenr"), Integer)
                End If
                If resultTable.Rows(0)("rollenr") Is DBNull.Value Then
                    m_iRollenr = SqlTypes.SqlInt32.Null
                Else
                    m_iRollenr = CType(resultTable.Rows(0)("rollenr"), Integer)
                End If
                If resultTable.Rows(0)("mandantnr") Is DBNull.Value Then
                    m_iMandantnr = SqlTypes.SqlInt32.Null
                Else
                    m_iMandantnr = CType(resultTable.Rows(0)("mandantnr"), Integer)
                End If
                If resultTable.Rows(0)("aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlTypes.SqlBoolean.Null
                Else
                    m_bAktiv = CType(resultTable.Rows(0)("aktiv"), Boolean)
                End If
                If resultTable.Rows(0)("erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daErstellt_am = CType(resultTable.Rows(0)("erstellt_am"), DateTime)
                End If
                If resultTable.Rows(0)("mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlTypes.SqlDateTime.Null
                Else
                    m_daMutiert_am = CType(resultTable.Rows(0)("mutiert_am"), DateTime)
                End If
                If resultTable.Rows(0)("mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlTypes.SqlInt32.Null
                Else
                    m_iMutierer = CType(resultTable.Rows(0)("mutierer"), Integer)
                End If
            End If
            ' The result is returned as a table as well as copied into the fields, so callers can
            ' use either form.
            Return resultTable

        Catch eApp As System.Exception
            Throw New System.Exception("clsFunktionsgruppe_rolle::SelectOne::Error occured.", eApp)
        Finally
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adapter.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Returns every row the procedure yields, in a new table named funktionsgruppe_rolle. Unlike
    ''' SelectOne, it leaves all fields untouched and sends only the error-code parameter.
    ''' </summary>
    Public Overloads Overrides Function SelectAll() As DataTable

        Dim cmdToExecute As SqlClient.SqlCommand = New SqlClient.SqlCommand()
        cmdToExecute.CommandText = "dbo.[pr_funktionsgruppe_rolle_SelectAll]"
		cmdToExecute.CommandType = CommandType.StoredProcedure
		Dim resultTable As DataTable = New DataTable("funktionsgruppe_rolle")
		Dim adapter As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmdToExecute)
		cmdToExecute.Connection = m_scoMainConnection

		Try
			cmdToExecute.Parameters.Add(New SqlClient.SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, Me.m_iErrorCode))

            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Open()
            Else
                If (Me.m_cpMainConnectionProvider.bIsTransactionPending) Then cmdToExecute.Transaction = Me.m_cpMainConnectionProvider.stCurrentTransaction
            End If

			' The connection handling and the error-code read follow the same order as in
			' SelectOne.
			adapter.Fill(resultTable)
            m_iErrorCode = New SqlTypes.SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))

            If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
                Throw New System.Exception("Stored Procedure 'pr_funktionsgruppe_rolle_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If
            ' An empty table with error code 0 is returned normally, not treated as a failure.
            Return resultTable

		Catch eApp As System.Exception
			Throw New System.Exception("clsFunktionsgruppe_rolle::SelectAll::Error occured.", eApp)
		Finally
            If Me.m_bMainConnectionIsCreatedLocal = True Then
                Me.m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adapter.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' The key property rejects Null, matching the non-nullable key parameter and the unchecked
    ''' cast of the key column in SelectOne.
    ''' </summary>
    Public Property iFunktionsgrupperollenr() As SqlTypes.SqlInt32
        Get
            Return Me.m_iFunktionsgrupperollenr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
            If Value.IsNull = True Then
				Throw New ArgumentOutOfRangeException("iFunktionsgrupperollenr", "iFunktionsgrupperollenr can't be NULL")
            End If
            Me.m_iFunktionsgrupperollenr = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the key, this property and the remaining ones accept Null, which Insert and Update
    ''' pass to the procedure as database NULL.
    ''' </summary>
    Public Property iFunktionsgruppenr() As SqlTypes.SqlInt32
        Get
            Return Me.m_iFunktionsgruppenr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
			Me.m_iFunktionsgruppenr = Value
        End Set
    End Property

    Public Property iRollenr() As SqlTypes.SqlInt32
        Get
            Return Me.m_iRollenr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
			Me.m_iRollenr = Value
        End Set
    End Property

    Public Property iMandantnr() As SqlTypes.SqlInt32
        Get
            Return Me.m_iMandantnr
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
			Me.m_iMandantnr = Value
        End Set
    End Property

    ''' <summary>
    ''' SqlBoolean lets the aktiv flag be true, false or Null; SelectOne sets it to Null when the
    ''' column is DBNull.
    ''' </summary>
    Public Property bAktiv() As SqlTypes.SqlBoolean
        Get
            Return Me.m_bAktiv
        End Get
        Set(ByVal Value As SqlTypes.SqlBoolean)
			Me.m_bAktiv = Value
        End Set
    End Property

    ''' <summary>
    ''' The timestamp properties are plain pass-throughs. Nothing in this class fills them in, so
    ''' Insert and Update store whatever the caller set.
    ''' </summary>
    Public Property daErstellt_am() As SqlTypes.SqlDateTime
        Get
            Return Me.m_daErstellt_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
			Me.m_daErstellt_am = Value
        End Set
    End Property

    Public Property daMutiert_am() As SqlTypes.SqlDateTime
        Get
            Return Me.m_daMutiert_am
        End Get
        Set(ByVal Value As SqlTypes.SqlDateTime)
			Me.m_daMutiert_am = Value
        End Set
    End Property

    Public Property iMutierer() As SqlTypes.SqlInt32
        Get
            Return Me.m_iMutierer
        End Get
        Set(ByVal Value As SqlTypes.SqlInt32)
			Me.m_iMutierer = Value
        End Set
    End Property

End Class
End Namespace
