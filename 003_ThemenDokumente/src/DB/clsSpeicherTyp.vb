' Maps one SpeicherTyp record to fields and moves it to and from SQL Server through the stored
' procedures dbo.pr_SpeicherTyp_Insert, _Update, _Delete, _SelectOne and _SelectAll. Callers set
' the properties and then call Insert, Update or Delete, which send the fields as parameters.
' SelectOne takes iSpeicherTypNr, fills a DataTable and copies its first row back into the fields,
' while SelectAll just returns every row. Every call follows the same path: build the command,
' then either open the inherited connection (when it was created locally) or join the provider's
' pending transaction, run the procedure, check the @iErrorCode output, and close and dispose in
' Finally. Any failure, including a non-zero error code, reaches the caller wrapped in a new
' Exception that names the class and method.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Namespace DB
''' <summary>
''' Keeps column values in Sql* types so that a database NULL can be held and sent back unchanged.
''' The connection, provider, error code and row count fields it uses come from
''' clsDBInteractionBase.
''' </summary>
Public Class clsSpeicherTyp
    Inherits clsDBInteractionBase


#Region "Class Member Declarations"
    ''' <summary>
    ''' Each field mirrors one column and is sent as the matching parameter. SelectOne overwrites
    ''' the fields from the first returned row and sets the Null of the field's Sql type wherever
    ''' the column is DBNull.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daMutiert_am, m_daErstellt_am As SqlDateTime
    ''' <summary>
    ''' m_iSpeicherTypNr is the only input that Delete and SelectOne send. m_iMutierer is sent only
    ''' by Insert and Update.
    ''' </summary>
    Private m_iMutierer, m_iSpeicherTypNr As SqlInt32
    Private m_sBezeichnung, m_sBeschreibung As SqlString

#End Region

#Region "CRUD-Functions"

    ' Procedure:    Insert
    ' Description:  Performs an Insert on SpeicherTyp
    Public Overrides Function Insert() As Boolean

        ' A fresh command is built on every call and disposed in Finally on every path, while the
        ' connection it uses is shared through the base class.
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_SpeicherTyp_Insert]"
        ' With StoredProcedure the CommandText is taken as a procedure name and parameters are
        ' bound by name, so the @ names below must match those the procedure declares.
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' The SqlParameter arguments are name, type, size, direction, nullable flag,
            ' precision, scale, source column, row version and value. Source column and row
            ' version only matter when a data adapter updates a DataSet, so they have no effect
            ' here. iSpeicherTypNr is the only parameter flagged not nullable.
            cmdToExecute.Parameters.Add(New SqlParameter("@iSpeicherTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSpeicherTypNr))
            ' Size 255 caps what is transmitted for this VarChar, so a longer string is cut to 255
            ' characters rather than rejected; sBeschreibung is capped at 1024 in the same way. A
            ' Null SqlString is sent as a database NULL.
            cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            ' The value passed in for this output parameter is only a starting value. The
            ' procedure's result is read back into m_iErrorCode after execution.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' *************************
            ' pending transaction case
            ' *************************
            If m_bMainConnectionIsCreatedLocal Then
                ' A connection this object created itself is opened here and closed again in
                ' Finally, so each call is a self-contained round trip without a transaction of
                ' its own.
                m_scoMainConnection.Open()
            Else
                ' A provider connection is neither opened nor closed here, so it must already be
                ' open for ExecuteNonQuery. When the provider has a transaction running, the
                ' command must be given that transaction, because SqlClient rejects a command on
                ' such a connection unless its Transaction is set.
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' *************************
            ' pending transaction case
            ' *************************

            ' Execute the command
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            ' get values of OutputParameters
            m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' Zero means success. For example, if the procedure sets @iErrorCode to 5, this line
            ' throws, and the Catch below wraps that exception. The caller then sees
            ' "clsSpeicherTyp::Insert::Error occured." with the ErrorCode message as its
            ' InnerException.
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw (New Exception("Stored Procedure 'pr_SpeicherTyp_Insert' reported the ErrorCode: " & m_iErrorCode.ToString()))
            End If

            ' True is the only value ever returned, and failure is signalled only by an exception.
            ' The row count from ExecuteNonQuery stays in m_iRowsAffected.
            Return True

        Catch ex As Exception
            ' some error occured. Bubble it to caller and encapsulate Exception object
            Throw (New Exception("clsSpeicherTyp::Insert::Error occured.", ex))
        Finally
            ' Close connection.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            ' Finally runs after both the Return and the rethrow, so a local connection is closed
            ' and the command disposed on every path. A provider connection stays open.
            cmdToExecute.Dispose()
        End Try

    End Function

    ' Procedure:    Update
    ' Description:  Performs an Update on a SpeicherTyp
    Public Overrides Function Update() As Boolean

        ' Runs the same sequence as Insert against pr_SpeicherTyp_Update with the same eight
        ' parameters, so every field is sent as it currently stands, Null ones included.
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_SpeicherTyp_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try

            cmdToExecute.Parameters.Add(New SqlParameter("@iSpeicherTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSpeicherTypNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 1024, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@baktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daerstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@damutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@imutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' *************************
            ' pending transaction case
            ' *************************
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' *************************
            ' pending transaction case
            ' *************************

            ' Execute the command
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            ' get values of OutputParameters
            m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' As in Insert, a non-zero code is thrown here and immediately wrapped by the Catch
            ' below, so the caller sees "clsSpeicherTyp::Update::Error occured." as the outer
            ' message.
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw (New Exception("Stored Procedure 'pr_SpeicherTyp_Update' reported the ErrorCode: " & m_iErrorCode.ToString()))
            End If

            Return True

        Catch ex As Exception
            ' some error occured. Bubble it to caller and encapsulate Exception object
            Throw (New Exception("clsSpeicherTyp::Update::Error occured.", ex))
        Finally
            ' Close connection.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try

    End Function

    ' Procedure:    Delete
    ' Description:  Performs a Delete on a SpeicherTyp
    Public Overrides Function Delete() As Boolean

        ' Runs the same sequence with only the number and the error code as parameters. The other
        ' fields are neither sent nor cleared, so the object still holds the removed row's values
        ' afterwards.
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_SpeicherTyp_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        cmdToExecute.Connection = m_scoMainConnection

        Try

            cmdToExecute.Parameters.Add(New SqlParameter("@iSpeicherTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSpeicherTypNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' *************************
            ' pending transaction case
            ' *************************
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' *************************
            ' pending transaction case
            ' *************************

            ' Execute the command
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery

            ' get values of OutputParameters
            m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' Success depends only on @iErrorCode, not on how many rows were removed.
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                Throw (New Exception("Stored Procedure 'pr_SpeicherTyp_Delete' reported the ErrorCode: " & m_iErrorCode.ToString()))
            End If

            Return True

        Catch ex As Exception
            ' some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsSpeicherTyp::Delete::Error occured.", ex)
        Finally
            ' Close connection.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
        End Try

    End Function

    ' Procedure:    SelectOne
    ' Description:  Selects a single record from the SpeicherTyp table.
    Public Overrides Function SelectOne() As DataTable

        ' Reads one row by iSpeicherTypNr and also returns the whole DataTable, so callers can use
        ' either the table or the refreshed properties.
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_SpeicherTyp_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' Create Instance of Connection and Command Object
        Dim dtResult As DataTable = New DataTable("SpeicherTyp")
        ' The adapter runs cmdToExecute when Fill is called. It is declared before the Try so that
        ' Finally can dispose it.
        Dim myAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' Add Parameters to SPROC
            cmdToExecute.Parameters.Add(New SqlParameter("@iSpeicherTypNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iSpeicherTypNr))
            ' Output parameter values become available only after Fill has read and closed the
            ' result set, which is why the error code is read after Fill.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))


            ' *************************
            ' pending transaction case
            ' *************************
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                ' On a provider connection the read joins the pending transaction, so it is not
                ' rejected by SqlClient and it sees that transaction's uncommitted changes.
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' *************************
            ' pending transaction case
            ' *************************

            ' Execute the command and save results in DataTable
            myAdapter.Fill(dtResult)

            ' get values of OutputParameters
            m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' Throw Exception, if errorCode is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                ' This throw happens before any field is touched, so a failed lookup leaves the
                ' properties as they were.
                Throw (New Exception("Stored Procedure 'pr_SpeicherTyp_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString()))
            End If

            ' Ok all right, everthings done well.
            ' Write results from procedure directly into the properties
            If dtResult.Rows.Count > 0 Then

                ' now set values to class member properties
                m_iSpeicherTypNr = CInt(dtResult.Rows(0).Item("SpeicherTypNr"))

                ' Only the first row is copied. With zero rows every field keeps its previous
                ' value and an empty table is returned without error. For example, a NULL
                ' Bezeichnung gives sBezeichnung.IsNull = True, while SpeicherTypNr is converted
                ' directly with CInt.
                If dtResult.Rows(0).Item("Bezeichnung") Is System.DBNull.Value Then
                    m_sBezeichnung = SqlString.Null
                Else
                    m_sBezeichnung = CStr(dtResult.Rows(0).Item("Bezeichnung"))
                End If

                If dtResult.Rows(0).Item("Beschreibung") Is System.DBNull.Value Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = CStr(dtResult.Rows(0).Item("Beschreibung"))
                End If

                If dtResult.Rows(0).Item("aktiv") Is System.DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    ' CBool yields a Boolean that converts implicitly to SqlBoolean, and CDate
                    ' likewise yields a Date that converts to SqlDateTime.
                    m_bAktiv = CBool(dtResult.Rows(0).Item("aktiv"))
                End If

                If dtResult.Rows(0).Item("erstellt_am") Is System.DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = CDate(dtResult.Rows(0).Item("erstellt_am"))
                End If

                If dtResult.Rows(0).Item("mutiert_am") Is System.DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = CDate(dtResult.Rows(0).Item("mutiert_am"))
                End If

                If dtResult.Rows(0).Item("mutierer") Is System.DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = CInt(dtResult.Rows(0).Item("mutierer"))
                End If

            End If

            ' Return the datatable to the caller
            Return dtResult


        Catch ex As Exception
            ' some error occured. Bubble it to caller and encapsulate Exception object
            Throw New Exception("clsSpeicherTyp::SelectOne::Error occured.", ex)
        Finally
            ' Close connection.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            ' The command and the adapter that wraps it are both disposed on every path, including
            ' when Fill throws.
            cmdToExecute.Dispose()
            myAdapter.Dispose()

        End Try

    End Function


    ' Procedure:    SelectAll
    ' Description:  Selects all records from the SpeicherTyp table.
    Public Overrides Function SelectAll() As DataTable

        ' Returns every row the procedure yields. It sends no input besides the error code output
        ' and leaves all fields of this object untouched.
        Dim cmdToExecute As SqlCommand = New SqlCommand

        cmdToExecute.CommandText = "dbo.[pr_SpeicherTyp_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        ' Create Instance of Connection and Command Object
        Dim dtResult As DataTable = New DataTable("SpeicherTyp")
        Dim myAdapter As SqlDataAdapter = New SqlDataAdapter(cmdToExecute)
        cmdToExecute.Connection = m_scoMainConnection

        Try

            ' Add Parameters to SPROC
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' *************************
            ' pending transaction case
            ' *************************
            If m_bMainConnectionIsCreatedLocal Then
                m_scoMainConnection.Open()
            Else
                If m_cpMainConnectionProvider.bIsTransactionPending = True Then
                    cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
                End If
            End If
            ' *************************
            ' pending transaction case
            ' *************************

            ' Execute the command and save results in DataTable
            myAdapter.Fill(dtResult)

            ' get values of OutputParameters
            m_iErrorCode = CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlInt32))

            ' Throw Exception, if errorCode is not 0
            If Not m_iErrorCode.Equals(New SqlInt32(0)) Then
                ' The non-zero code is rethrown wrapped, as elsewhere, so a table filled during a
                ' failed call is never returned.
                Throw (New Exception("Stored Procedure 'pr_SpeicherTyp_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString()))
            End If

            ' Return the datatable to the caller
            Return dtResult


        Catch ex As Exception
            ' some error occured. Bubble it to caller and encapsulate Exception object
            Throw (New Exception("clsSpeicherTyp::SelectAll::Error occured.", ex))
        Finally
            ' Close connection.
            If m_bMainConnectionIsCreatedLocal Then m_scoMainConnection.Close()
            cmdToExecute.Dispose()
            myAdapter.Dispose()

        End Try

    End Function

#End Region

#Region "Class Property Declarations"

    ''' <summary>
    ''' This is the only property that validates its input. Assigning SqlInt32.Null throws
    ''' ArgumentOutOfRangeException, which keeps Null out of the sole input of SelectOne and Delete
    ''' by this route. The field itself is still Null until it is set or loaded.
    ''' </summary>
    Public Property iSpeicherTypNr() As SqlInt32
        Get
            Return m_iSpeicherTypNr
        End Get
        Set(ByVal Value As SqlInt32)
            If Value.IsNull = True Then
                Throw New ArgumentOutOfRangeException("iSpeicherTypNr", "iSpeicherTypNr can't be NULL")
            End If
            m_iSpeicherTypNr = Value
        End Set
    End Property

    ''' <summary>
    ''' The setters from here on accept Null and strings of any length. The 255 and 1024 limits
    ''' apply only when the value is sent.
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

    ''' <summary>
    ''' daErstellt_am and daMutiert_am are sent exactly as set. Nothing in this class fills them
    ''' with the current time.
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


    ''' <summary>
    ''' Sent by Insert and Update only, and filled from the mutierer column by SelectOne.
    ''' </summary>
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
