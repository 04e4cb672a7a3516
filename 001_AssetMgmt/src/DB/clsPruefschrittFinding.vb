' Maps one row of the PruefschrittFinding table to typed fields and moves it to and from SQL
' Server through five stored procedures. Callers set the properties and then call Insert, Update
' or Delete, which pass the field values as parameters. SelectOne takes the key field and, if a
' row comes back, copies its columns into the fields; SelectAll returns all rows as a DataTable
' and leaves the fields alone. Each method uses the connection, transaction provider and
' error-code state inherited from clsDBInteractionBase. A locally created connection is opened and
' closed by the method itself; otherwise, if the provider has a pending transaction, the command
' joins it. Every procedure reports through an @iErrorCode output parameter, and a nonzero value,
' like any other failure, reaches the caller as an exception wrapping the cause.
Option Strict On
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Namespace DB
Public Class clsPruefschrittFinding
    Inherits clsDBInteractionBase

#Region " Class Member Declarations "
    ''' <summary>
    ''' Sql types let each column hold NULL apart from any real value; SelectOne turns DBNull
    ''' columns into the matching .Null, and the parameters send .Null back as NULL.
    ''' </summary>
    Private m_bAktiv As SqlBoolean
    Private m_daMutiert_am, m_daErstellt_am As SqlDateTime
    ''' <summary>
    ''' m_iPruefschrittfindingNr is the row key: every method sends it as a non-nullable parameter,
    ''' and its property setter is the only one that rejects Null.
    ''' </summary>
    Private m_iMutierer, m_iWichtigkeitnr, m_iAuswirkungnr, m_iKritikalitaetnr, m_iPruefschrittresultatnr, m_iPruefschrittfindingNr As SqlInt32
    Private m_sBeschreibung, m_sBezeichnung As SqlString
#End Region

    ''' <summary>
    ''' Does no work, so every field starts as the default of its Sql type, which is Null; any
    ''' property a caller never sets reaches the procedures as NULL.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sends all eleven fields, key included, so the caller must supply the key before inserting.
    ''' The method returns True or throws; it never returns False.
    ''' </summary>
    Public Overrides Function Insert() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_PruefschrittFinding_Insert]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try
            ' Only the name, type, size, direction and value matter for a direct procedure call;
            ' precision, scale, source column and row version are used only by data-adapter
            ' updates.
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittfindingNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittfindingNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittresultatnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittresultatnr))
            ' With an explicit size of 255, SqlClient cuts a longer input string to 255 characters
            ' before sending it, so no error is raised for oversize text.
            cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            ' Same truncation rule as Bezeichnung, at 2048 characters.
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@iWichtigkeitnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iWichtigkeitnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iKritikalitaetnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iKritikalitaetnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iAuswirkungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswirkungnr))

            ' For an output parameter the value passed in is ignored; the procedure's value is
            ' read back after execution.
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            ' A connection created by this object is opened here and closed in Finally. A
            ' provider-owned connection is neither opened nor closed here and is expected to be
            ' usable already, and the command joins the provider's transaction only when one is
            ' pending.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' The affected-row count is stored but not checked, so zero rows still counts as
            ' success unless the procedure sets an error code.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery
            ' The output value is cast to SqlInt32 and then to Integer; if the procedure left it
            ' NULL, that conversion throws and the catch below wraps it.
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            ' Any nonzero code, positive or negative, counts as failure; this exception is caught
            ' at once by the handler below, so callers find the procedure message in
            ' InnerException.
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_PruefschrittFinding_Insert' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            ' Every failure, including a failed Open or a SQL error, is wrapped in this one
            ' message, with the real cause kept as InnerException.
            Throw New Exception("clsPruefschrittFinding::Insert::Error occured.", ex)
        Finally
            ' Only a locally created connection is closed, so a provider-owned connection stays
            ' open for later calls in the same transaction.
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try
    End Function

    Public Overrides Function Update() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_PruefschrittFinding_Update]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittfindingNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittfindingNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittresultatnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittresultatnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBezeichnung", SqlDbType.VarChar, 255, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBezeichnung))
            cmdToExecute.Parameters.Add(New SqlParameter("@sBeschreibung", SqlDbType.VarChar, 2048, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_sBeschreibung))
            cmdToExecute.Parameters.Add(New SqlParameter("@bAktiv", SqlDbType.Bit, 1, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_bAktiv))
            cmdToExecute.Parameters.Add(New SqlParameter("@daErstellt_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daErstellt_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@daMutiert_am", SqlDbType.DateTime, 8, ParameterDirection.Input, True, 0, 0, "", DataRowVersion.Proposed, m_daMutiert_am))
            cmdToExecute.Parameters.Add(New SqlParameter("@iMutierer", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iMutierer))
            cmdToExecute.Parameters.Add(New SqlParameter("@iWichtigkeitnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iWichtigkeitnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iKritikalitaetnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iKritikalitaetnr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iAuswirkungnr", SqlDbType.Int, 4, ParameterDirection.Input, True, 10, 0, "", DataRowVersion.Proposed, m_iAuswirkungnr))

            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' As in Insert, a key that matches no row does not fail here unless the procedure sets
            ' an error code.
            m_iRowsAffected = cmdToExecute.ExecuteNonQuery
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_PruefschrittFinding_Update' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsPruefschrittFinding::Update::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sends only the key; the object's fields keep their values after the row is removed.
    ''' </summary>
    Public Overrides Function Delete() As Boolean
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_PruefschrittFinding_Delete]"
        cmdToExecute.CommandType = CommandType.StoredProcedure

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittfindingNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittfindingNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            m_iRowsAffected = cmdToExecute.ExecuteNonQuery
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_PruefschrittFinding_Delete' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("clsPruefschrittFinding::Delete::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Loads one row by m_iPruefschrittfindingNr into the fields and also returns the table the
    ''' adapter filled.
    ''' </summary>
    Public Overrides Function SelectOne() As DataTable
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_PruefschrittFinding_SelectOne]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        Dim dt As DataTable
        dt = New DataTable("PruefschrittFinding")

        ' The adapter keeps this command as its SelectCommand, so the connection, parameters and
        ' transaction set below all apply when Fill runs.
        Dim adapter As New SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iPruefschrittfindingNr", SqlDbType.Int, 4, ParameterDirection.Input, False, 10, 0, "", DataRowVersion.Proposed, m_iPruefschrittfindingNr))
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' Fill leaves an already open connection open; the Finally block closes it when it was
            ' created locally.
            adapter.Fill(dt)
            ' Output parameters are only available once the result reader is closed, which Fill
            ' does before returning, so this read must come after Fill.
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_PruefschrittFinding_SelectOne' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            ' With no matching row the fields stay as they were and an empty table is returned
            ' without an exception; with several rows only the first is copied.
            If dt.Rows.Count > 0 Then
                ' The key column is read without a DBNull check, unlike every other column,
                ' because the key is treated as never NULL.
                m_iPruefschrittfindingNr = New SqlInt32(CInt(dt.Rows(0)("PruefschrittfindingNr")))
                ' Each nullable column follows the same pattern. For example, a NULL Aktiv makes
                ' m_bAktiv SqlBoolean.Null, so bAktiv.IsNull is True and bAktiv.Value throws,
                ' rather than reading as False.
                If dt.Rows(0)("Pruefschrittresultatnr") Is DBNull.Value Then
                    m_iPruefschrittresultatnr = SqlInt32.Null
                Else
                    m_iPruefschrittresultatnr = New SqlInt32(CInt(dt.Rows(0)("Pruefschrittresultatnr")))
                End If
                If dt.Rows(0)("Bezeichnung") Is DBNull.Value Then
                    m_sBezeichnung = SqlString.Null
                Else
                    m_sBezeichnung = New SqlString(CStr(dt.Rows(0)("Bezeichnung")))
                End If
                If dt.Rows(0)("Beschreibung") Is DBNull.Value Then
                    m_sBeschreibung = SqlString.Null
                Else
                    m_sBeschreibung = New SqlString(CStr(dt.Rows(0)("Beschreibung")))
                End If
                If dt.Rows(0)("Aktiv") Is DBNull.Value Then
                    m_bAktiv = SqlBoolean.Null
                Else
                    m_bAktiv = New SqlBoolean(CBool(dt.Rows(0)("Aktiv")))
                End If
                If dt.Rows(0)("Erstellt_am") Is DBNull.Value Then
                    m_daErstellt_am = SqlDateTime.Null
                Else
                    m_daErstellt_am = New SqlDateTime(CDate(dt.Rows(0)("Erstellt_am")))
                End If
                If dt.Rows(0)("Mutiert_am") Is DBNull.Value Then
                    m_daMutiert_am = SqlDateTime.Null
                Else
                    m_daMutiert_am = New SqlDateTime(CDate(dt.Rows(0)("Mutiert_am")))
                End If
                If dt.Rows(0)("Mutierer") Is DBNull.Value Then
                    m_iMutierer = SqlInt32.Null
                Else
                    m_iMutierer = New SqlInt32(CInt(dt.Rows(0)("Mutierer")))
                End If
                If dt.Rows(0)("Wichtigkeitnr") Is DBNull.Value Then
                    m_iWichtigkeitnr = SqlInt32.Null
                Else
                    m_iWichtigkeitnr = New SqlInt32(CInt(dt.Rows(0)("Wichtigkeitnr")))
                End If
                If dt.Rows(0)("Kritikalitaetnr") Is DBNull.Value Then
                    m_iKritikalitaetnr = SqlInt32.Null
                Else
                    m_iKritikalitaetnr = New SqlInt32(CInt(dt.Rows(0)("Kritikalitaetnr")))
                End If
                If dt.Rows(0)("Auswirkungnr") Is DBNull.Value Then
                    m_iAuswirkungnr = SqlInt32.Null
                Else
                    m_iAuswirkungnr = New SqlInt32(CInt(dt.Rows(0)("Auswirkungnr")))
                End If

            End If

            ' The table is returned even though its first row has already been copied into the
            ' fields, so callers can use either.
            Return dt
        Catch ex As Exception
            Throw New Exception("clsPruefschrittFinding::SelectOne::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adapter.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Takes no input and does not touch the fields; the procedure alone decides which rows and
    ''' columns come back.
    ''' </summary>
    Public Overrides Function SelectAll() As DataTable
        Dim cmdToExecute As SqlCommand = New SqlCommand
        cmdToExecute.CommandText = "dbo.[pr_PruefschrittFinding_SelectAll]"
        cmdToExecute.CommandType = CommandType.StoredProcedure
        Dim dt As DataTable
        dt = New DataTable("PruefschrittFinding")

        Dim adapter As New SqlDataAdapter(cmdToExecute)

        cmdToExecute.Connection = m_scoMainConnection

        Try
            cmdToExecute.Parameters.Add(New SqlParameter("@iErrorCode", SqlDbType.Int, 4, ParameterDirection.Output, True, 10, 0, "", DataRowVersion.Proposed, m_iErrorCode))

            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Open()
            ElseIf m_cpMainConnectionProvider.bIsTransactionPending Then
                cmdToExecute.Transaction = m_cpMainConnectionProvider.stCurrentTransaction
            End If

            ' As in SelectOne, the error code is read only after Fill has closed its reader.
            adapter.Fill(dt)
            m_iErrorCode = New SqlInt32(CInt(CType(cmdToExecute.Parameters("@iErrorCode").Value, SqlTypes.SqlInt32)))
            If m_iErrorCode.Equals(New SqlInt32(0)) = False Then
                Throw New Exception("Stored Procedure 'pr_PruefschrittFinding_SelectAll' reported the ErrorCode: " & m_iErrorCode.ToString())
            End If

            Return dt
        Catch ex As Exception
            Throw New Exception("clsPruefschrittFinding::SelectAll::Error occured.", ex)
        Finally
            If m_bMainConnectionIsCreatedLocal = True Then
                m_scoMainConnection.Close()
            End If
            cmdToExecute.Dispose()
            adapter.Dispose()
        End Try
    End Function

#Region " Public Properties "
    ''' <summary>
    ''' The setter rejects Null with ArgumentOutOfRangeException to match the non-nullable key
    ''' parameter; SelectOne writes the field directly and so skips this check.
    ''' </summary>
    Public Property iPruefschrittfindingNr As SqlTypes.SqlInt32
        Get
            Return m_iPruefschrittfindingNr
        End Get
        Set(Value As SqlTypes.SqlInt32)
            If Value.IsNull Then
                Throw New ArgumentOutOfRangeException("iPruefschrittfindingNr", "iPruefschrittfindingNr can't be NULL")
            Else
                m_iPruefschrittfindingNr = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This setter and the others below accept any value, Null included, without checks; text
    ''' length is limited only by the parameter sizes in the procedure calls.
    ''' </summary>
    Public Property iPruefschrittresultatnr As SqlTypes.SqlInt32
        Get
            Return m_iPruefschrittresultatnr
        End Get
        Set(Value As SqlTypes.SqlInt32)
            m_iPruefschrittresultatnr = Value
        End Set
    End Property
    Public Property sBezeichnung As SqlTypes.SqlString
        Get
            Return m_sBezeichnung
        End Get
        Set(Value As SqlTypes.SqlString)
            m_sBezeichnung = Value
        End Set
    End Property
    Public Property sBeschreibung As SqlTypes.SqlString
        Get
            Return m_sBeschreibung
        End Get
        Set(Value As SqlTypes.SqlString)
            m_sBeschreibung = Value
        End Set
    End Property
    Public Property bAktiv As SqlTypes.SqlBoolean
        Get
            Return m_bAktiv
        End Get
        Set(Value As SqlTypes.SqlBoolean)
            m_bAktiv = Value
        End Set
    End Property
    ''' <summary>
    ''' Update sends this value back as well, so it is kept only if the field was loaded or set
    ''' before the call.
    ''' </summary>
    Public Property daErstellt_am As SqlTypes.SqlDateTime
        Get
            Return m_daErstellt_am
        End Get
        Set(Value As SqlTypes.SqlDateTime)
            m_daErstellt_am = Value
        End Set
    End Property
    Public Property daMutiert_am As SqlTypes.SqlDateTime
        Get
            Return m_daMutiert_am
        End Get
        Set(Value As SqlTypes.SqlDateTime)
            m_daMutiert_am = Value
        End Set
    End Property
    ''' <summary>
    ''' Insert and Update send this value and daMutiert_am as they stand; neither method fills them
    ''' in itself.
    ''' </summary>
    Public Property iMutierer As SqlTypes.SqlInt32
        Get
            Return m_iMutierer
        End Get
        Set(Value As SqlTypes.SqlInt32)
            m_iMutierer = Value
        End Set
    End Property
    Public Property iWichtigkeitnr As SqlTypes.SqlInt32
        Get
            Return m_iWichtigkeitnr
        End Get
        Set(Value As SqlTypes.SqlInt32)
            m_iWichtigkeitnr = Value
        End Set
    End Property
    Public Property iKritikalitaetnr As SqlTypes.SqlInt32
        Get
            Return m_iKritikalitaetnr
        End Get
        Set(Value As SqlTypes.SqlInt32)
            m_iKritikalitaetnr = Value
        End Set
    End Property
    Public Property iAuswirkungnr As SqlTypes.SqlInt32
        Get
            Return m_iAuswirkungnr
        End Get
        Set(Value As SqlTypes.SqlInt32)
            m_iAuswirkungnr = Value
        End Set
    End Property
#End Region
End Class
End Namespace
