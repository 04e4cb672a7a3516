' Maps one PruefSchrittStatus row to SqlTypes fields and moves it to and from SQL Server through
' five stored procedures. Insert, Update and Delete pass the fields as parameters and run with
' ExecuteNonQuery. SelectOne fills a DataTable and copies its first row back into the fields,
' while SelectAll returns every row and leaves the fields alone. Each method runs in the same
' order: build the command, add parameters, open the connection if this object owns it or else
' join the provider's pending transaction, execute, check the @iErrorCode output, then close an
' owned connection and dispose. Callers must set iPruefschrittStatusNr before SelectOne, Update or
' Delete, because it is the only key those procedures receive.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB

''' <summary>
''' Connection state (m_scoMainConnection, m_bMainConnectionIsCreatedLocal,
''' m_cpMainConnectionProvider), m_iErrorCode and m_iRowsAffected are inherited from
''' clsDBInteractionBase, and each override here reads or writes them.
''' </summary>
Public Class clsPruefSchrittStatus
    Inherits clsDBInteractionBase


	''' <summary>
	''' SqlTypes structures are used so that a database NULL can be held as a Null value rather than
	''' a default such as 0 or an empty string; a new instance holds Null in every field until a
	''' property or SelectOne sets it.
	''' </summary>
	Private m_bAktiv			As System.Data.SqlTypes.SqlBoolean
	Private m_daMutiert_am			As System.Data.SqlTypes.SqlDateTime
	Private m_daErstellt_am			As System.Data.SqlTypes.SqlDateTime
	Private m_iMutierer			As System.Data.SqlTypes.SqlInt32
	''' <summary>
	''' Key of the row; it is the only field sent by Delete and SelectOne, and its parameter is
	''' declared non-nullable in every command.
	''' </summary>
	Private m_iPruefschrittStatusNr			As System.Data.SqlTypes.SqlInt32
	Private m_sBezeichnung			As System.Data.SqlTypes.SqlString
	Private m_sBeschreibung			As System.Data.SqlTypes.SqlString

''' <summary>
''' Initializes a new instance of the <see cref="clsPruefSchrittStatus" /> class.
''' </summary>
Sub New()
    MyBase.New()
End Sub

''' <summary>
''' Inserts this instance.
''' </summary>
Public Overrides Function Insert() As Boolean
    ' The command is created before the Try so the Finally block can always dispose it, even when
    ' adding parameters fails.
    Dim scmInsertCommand As New SqlCommand
    scmInsertCommand.CommandText = "dbo.[pr_PruefSchrittStatus_Insert]"
    scmInsertCommand.CommandType = CommandType.StoredProcedure
    scmInsertCommand.Connection = m_scoMainConnection
    Try
		' Arguments are name, type, size, direction, nullable flag, precision 10, scale 0, empty
		' source column, row version and value; a Null SqlInt32 value is sent as DB NULL.
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iPruefschrittStatusNr", System.Data.SqlDbType.int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittStatusNr))
		' For varchar, Size 255 limits how many characters SqlClient sends, so a longer
		' Bezeichnung reaches the procedure cut to 255 characters.
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBezeichnung", System.Data.SqlDbType.varchar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBeschreibung", System.Data.SqlDbType.varchar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@baktiv", System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daErstellt_am", System.Data.SqlDbType.datetime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daMutiert_am", System.Data.SqlDbType.datetime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
		scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iMutierer", System.Data.SqlDbType.int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
        ' Output-only parameter: the current m_iErrorCode is not sent, and the procedure's value
        ' is read back after execution.
        scmInsertCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

        ' An owned connection is opened here and closed in Finally; a shared one is expected to be
        ' open already and is never opened or closed by this class.
        If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
        Else
            ' On a shared connection with a pending transaction, SqlClient refuses to execute a
            ' command that is not enlisted in that transaction, so it is attached here.
            If m_cpMainConnectionProvider.bIsTransactionPending Then
                scmInsertCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
        End If

        ' The row count is kept in the inherited field, but the return value does not depend on
        ' it; Insert returns True even if zero rows were affected.
        m_iRowsAffected = scmInsertCommand.ExecuteNonQuery()

        ' Output parameters are filled only after execution finishes, so this must follow
        ' ExecuteNonQuery.
        Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmInsertCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
        ' Zero means success; any other value, for example 5, throws with "reported the ErrorCode:
        ' 5", and a Null output also fails because SqlInt32.Equals treats Null as unequal to 0.
        If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
            ' This exception is thrown inside the Try, so the Catch below wraps it; callers find
            ' the error code in the InnerException message.
            Throw New Exception("Stored Procedure 'pr_PruefSchrittStatus_Insert' reported the ErrorCode: " & m_iErrorCode.ToString)
        End If

        Return True
    Catch ex As Exception
        ' Every failure, including SqlException and the error-code exception, reaches the caller
        ' as this generic Exception with the original kept as InnerException.
        Throw New Exception("clsPruefSchrittStatus::Insert::Error occured.", ex)
    Finally
        ' Runs on success and failure alike, so an owned connection does not stay open after an
        ' exception.
        If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
        End If
        scmInsertCommand.Dispose()
    End Try
End Function

''' <summary>
''' Updates this instance.
''' </summary>
Public Overrides Function Update() As Boolean
    ' Same flow as Insert, against the Update procedure.
    Dim scmUpdateCommand As New SqlCommand
    ' Stored Procedure
    scmUpdateCommand.CommandText = "dbo.[pr_PruefSchrittStatus_Update]"
    scmUpdateCommand.CommandType = CommandType.StoredProcedure
    scmUpdateCommand.Connection = m_scoMainConnection
    Try
		' The key picks the row; every other field is sent as it stands, so the procedure receives
		' Null for any field that was neither loaded by SelectOne nor set.
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iPruefschrittStatusNr", System.Data.SqlDbType.int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittStatusNr))
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBezeichnung", System.Data.SqlDbType.varchar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBezeichnung))
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@sBeschreibung", System.Data.SqlDbType.varchar, 255, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_sBeschreibung))
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@baktiv", System.Data.SqlDbType.Bit, 1, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_bAktiv))
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daErstellt_am", System.Data.SqlDbType.datetime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daErstellt_am))
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@daMutiert_am", System.Data.SqlDbType.datetime, 8, ParameterDirection.Input, True, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_daMutiert_am))
		scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iMutierer", System.Data.SqlDbType.int, 4, ParameterDirection.Input, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iMutierer))
        scmUpdateCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

        If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
        Else
            If m_cpMainConnectionProvider.bIsTransactionPending Then
                scmUpdateCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
        End If

        ' Success here does not show that a row with this key existed; a missing key can leave
        ' m_iRowsAffected at 0 while still returning True if the procedure reports error code 0.
        m_iRowsAffected = scmUpdateCommand.ExecuteNonQuery()

        Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmUpdateCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
        If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
            Throw New Exception("Stored Procedure 'pr_PruefSchrittStatus_Update' reported the ErrorCode: " & m_iErrorCode.ToString)
        End If

        Return True
    Catch ex As Exception
        Throw New Exception("clsPruefSchrittStatus::Update::Error occured.", ex)
    Finally
        If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
        End If
        scmUpdateCommand.Dispose()
    End Try
End Function                        'Update

''' <summary>
''' Deletes this instance.
''' </summary>
Public Overrides Function Delete() As Boolean
    ' Same flow as Insert, but only the key and the error-code output are passed.
    Dim scmDeleteCommand As New SqlCommand
    ' Stored Procedure
    scmDeleteCommand.CommandText = "dbo.[pr_PruefSchrittStatus_Delete]"
    scmDeleteCommand.CommandType = CommandType.StoredProcedure
    scmDeleteCommand.Connection = m_scoMainConnection
    Try
		scmDeleteCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iPruefschrittStatusNr", System.Data.SqlDbType.int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittStatusNr))
        scmDeleteCommand.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

        If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
        Else
            If m_cpMainConnectionProvider.bIsTransactionPending Then
                scmDeleteCommand.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
        End If

        ' The in-memory fields are left unchanged after the row is deleted.
        m_iRowsAffected = scmDeleteCommand.ExecuteNonQuery()

        Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmDeleteCommand.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
        If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
            Throw New Exception("Stored Procedure 'pr_PruefSchrittStatus_Delete' reported the ErrorCode: " & m_iErrorCode.ToString)
        End If


        Return True

    Catch ex As Exception
        Throw New Exception("clsPruefSchrittStatus::Delete::Error occured.", ex)
    Finally

        If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
        End If
        scmDeleteCommand.Dispose()
    End Try
End Function                        'Delete

''' <summary>
''' Selects the one.
''' </summary>
Public Overrides Function SelectOne() As DataTable

    ' The adapter wraps the command before CommandText and Connection are set; that is fine
    ' because Fill reads the command's settings only when it runs.
    Dim scmSelectOne As New SqlCommand
    Dim dtrResult As DataTable = New DataTable("PruefSchrittStatus")
    Dim sdaSelectAdapter As New SqlDataAdapter(scmSelectOne)

    ' Stored Procedure
    scmSelectOne.CommandText = "dbo.[pr_PruefSchrittStatus_SelectOne]"

    scmSelectOne.CommandType = CommandType.StoredProcedure
    scmSelectOne.Connection = m_scoMainConnection
    Try
		scmSelectOne.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iPruefschrittStatusNr", System.Data.SqlDbType.int, 4, ParameterDirection.Input, False, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iPruefschrittStatusNr))
        scmSelectOne.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

        If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
        Else
            If m_cpMainConnectionProvider.bIsTransactionPending Then
                scmSelectOne.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
        End If

        ' Fill leaves an already opened connection open, so the owned connection is still closed
        ' by the Finally block; the data reader is closed when Fill returns, which makes the
        ' output parameter readable next.
        sdaSelectAdapter.Fill(dtrResult)

        Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmSelectOne.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
        If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
            Throw New Exception("Stored Procedure 'pr_PruefSchrittStatus_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString)
        End If

		' With no matching row, the fields keep their previous values and an empty table is
		' returned, so callers check Rows.Count rather than the fields.
		If dtrResult.Rows.Count > 0 Then
			' The key column is converted without a DBNull check, so a NULL key in the result
			' would make CInt throw, and the error surfaces wrapped by the Catch.
			m_iPruefschrittStatusNr = New SqlTypes.SqlInt32(CInt(dtrResult.Rows(0)("PruefschrittStatusNr")))
			' Each nullable column follows the same pattern: DBNull becomes the SqlTypes Null
			' value and anything else is converted, for example an aktiv value of 1 becomes
			' SqlBoolean True.
			If dtrResult.Rows(0)("Bezeichnung") Is System.DBNull.Value Then
				m_sBezeichnung = System.Data.SqlTypes.SqlString.Null
			Else
				m_sBezeichnung = New SqlTypes.SqlString(CStr(dtrResult.Rows(0)("Bezeichnung")))
			End If
			If dtrResult.Rows(0)("Beschreibung") Is System.DBNull.Value Then
				m_sBeschreibung = System.Data.SqlTypes.SqlString.Null
			Else
				m_sBeschreibung = New SqlTypes.SqlString(CStr(dtrResult.Rows(0)("Beschreibung")))
			End If
			If dtrResult.Rows(0)("aktiv") Is System.DBNull.Value Then
				m_bAktiv = System.Data.SqlTypes.SqlBoolean.Null
			Else
				m_bAktiv = New SqlTypes.SqlBoolean(CBool(dtrResult.Rows(0)("aktiv")))
			End If
			If dtrResult.Rows(0)("Erstellt_am") Is System.DBNull.Value Then
				m_daErstellt_am = System.Data.SqlTypes.SqlDateTime.Null
			Else
				' The value comes from a datetime column, so it lies within the range SqlDateTime
				' accepts.
				m_daErstellt_am = New SqlTypes.SqlDateTime(CDate(dtrResult.Rows(0)("Erstellt_am")))
			End If
			If dtrResult.Rows(0)("Mutiert_am") Is System.DBNull.Value Then
				m_daMutiert_am = System.Data.SqlTypes.SqlDateTime.Null
			Else
				m_daMutiert_am = New SqlTypes.SqlDateTime(CDate(dtrResult.Rows(0)("Mutiert_am")))
			End If
			If dtrResult.Rows(0)("Mutierer") Is System.DBNull.Value Then
				m_iMutierer = System.Data.SqlTypes.SqlInt32.Null
			Else
				m_iMutierer = New SqlTypes.SqlInt32(CInt(dtrResult.Rows(0)("Mutierer")))
			End If
		End If
        ' The full table is returned as well, so callers can read columns the fields do not cover.
        Return dtrResult

    Catch ex As Exception
        Throw New Exception("clsPruefSchrittStatus::SelectOne::Error occured.", ex)
    Finally
        If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
        End If
        scmSelectOne.Dispose()
        sdaSelectAdapter.Dispose()
    End Try
End Function 'SelectOne

''' <summary>
''' Selects all.
''' </summary>
Public Overrides Function SelectAll() As DataTable

    ' Same flow as SelectOne, but with no input parameters, and the fields of this object are
    ' never changed.
    Dim scmSelectAll As New SqlCommand
    Dim dtrResult As DataTable = New DataTable("PruefSchrittStatus")
    Dim sdaSelectAdapter As New SqlDataAdapter(scmSelectAll)
    ' Stored Procedure
    scmSelectAll.CommandText = "dbo.[pr_PruefSchrittStatus_SelectAll]"
    scmSelectAll.CommandType = CommandType.StoredProcedure
    scmSelectAll.Connection = m_scoMainConnection

    Try
        scmSelectAll.Parameters.Add(New System.Data.SqlClient.SqlParameter("@iErrorCode", System.Data.SqlDbType.int, 4, ParameterDirection.Output, True, CType(10, Byte), CType(0, Byte), "", DataRowVersion.Proposed, m_iErrorCode))

        If m_bMainConnectionIsCreatedLocal = True Then
            m_scoMainConnection.Open()
        Else
            If m_cpMainConnectionProvider.bIsTransactionPending Then
                scmSelectAll.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If
        End If

        ' All rows produced by the procedure land in one table named PruefSchrittStatus; an empty
        ' result gives an empty table, not Nothing.
        sdaSelectAdapter.Fill(dtrResult)

        Me.m_iErrorCode = New SqlTypes.SqlInt32(CType(scmSelectAll.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32))
        If Not Me.m_iErrorCode.Equals(New SqlTypes.SqlInt32(0)) Then
            Throw New Exception("Stored Procedure 'pr_PruefSchrittStatus_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString)
        End If
        ' Rows are returned in whatever order the procedure delivers them.
        Return dtrResult

    Catch ex As Exception
        Throw New Exception("clsPruefSchrittStatus::SelectAll::Error occured.", ex)
    Finally
        If m_bMainConnectionIsCreatedLocal Then
            m_scoMainConnection.Close()
        End If
        scmSelectAll.Dispose()
        sdaSelectAdapter.Dispose()
    End Try
End Function 'SelectAll

	''' <summary>
	''' The key is the only property that validates its input.
	''' </summary>
	Public Property iPruefschrittStatusNr() As  System.Data.SqlTypes.SqlInt32
		Get
			iPruefschrittStatusNr = m_iPruefschrittStatusNr
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlInt32)
			' A Null key is refused, so once set through this property it can't be cleared back to
			' Null; a new instance still starts with a Null key until this setter or SelectOne
			' assigns one.
			If Value.IsNull Then
				Throw New ArgumentOutOfRangeException("iPruefschrittStatusNr", "iPruefschrittStatusNr can't be NULL")
			End If
			m_iPruefschrittStatusNr = Value
		End Set
	End Property

	''' <summary>
	''' Accepts Null, which Insert and Update pass to the procedure as DB NULL.
	''' </summary>
	Public Property sBezeichnung() As  System.Data.SqlTypes.SqlString
		Get
			sBezeichnung = m_sBezeichnung
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlString)
			m_sBezeichnung = Value
		End Set
	End Property

	Public Property sBeschreibung() As  System.Data.SqlTypes.SqlString
		Get
			sBeschreibung = m_sBeschreibung
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlString)
			m_sBeschreibung = Value
		End Set
	End Property

	''' <summary>
	''' Null, True and False are three distinct states here, and Null is sent as DB NULL, not as
	''' False.
	''' </summary>
	Public Property bAktiv() As  System.Data.SqlTypes.SqlBoolean
		Get
			bAktiv = m_bAktiv
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlBoolean)
			m_bAktiv = Value
		End Set
	End Property

	''' <summary>
	''' Not set automatically by Insert or Update; whatever value the caller assigns, including
	''' Null, is passed to the procedure.
	''' </summary>
	Public Property daErstellt_am() As  System.Data.SqlTypes.SqlDateTime
		Get
			daErstellt_am = m_daErstellt_am
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlDateTime)
			m_daErstellt_am = Value
		End Set
	End Property

	Public Property daMutiert_am() As  System.Data.SqlTypes.SqlDateTime
		Get
			daMutiert_am = m_daMutiert_am
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlDateTime)
			m_daMutiert_am = Value
		End Set
	End Property

	''' <summary>
	''' Stored and sent unchanged; it is not validated against any other table here.
	''' </summary>
	Public Property iMutierer() As  System.Data.SqlTypes.SqlInt32
		Get
			iMutierer = m_iMutierer
		End Get
		Set(ByVal Value As  System.Data.SqlTypes.SqlInt32)
			m_iMutierer = Value
		End Set
	End Property


End Class

End Namespace
